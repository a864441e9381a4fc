''' <summary>
''' Code-behind for the guard-tour report page, with no server-side logic of its own.
''' </summary>
Public Class GuardTour_GTReport
    Inherits System.Web.UI.Page

End Class
