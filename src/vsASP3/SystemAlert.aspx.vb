Imports System.Web.Profile

Partial Public Class SystemAlert
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' An empty handler, so loading this page runs no server-side code.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    End Sub

End Class
