''' <summary>
''' Web Forms page class that adds no members, relying on inherited System.Web.UI.Page behavior.
''' </summary>
Public Class DVRCAM
    Inherits System.Web.UI.Page

End Class
