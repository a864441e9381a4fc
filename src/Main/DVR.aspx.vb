Partial Public Class DVR
    Inherits System.Web.UI.Page

End Class
