Imports DevExpress.Web.ASPxEditors
Imports DevExpress.Web.ASPxMenu
Imports DevExpress.Web.ASPxTreeView
Partial Public Class Logout
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Dim u As New Utility
            ' A missing username makes ToString throw. The Catch absorbs this, and any audit
            ' failure, so logout still completes.
            u.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "System Logout", "Logout", "Logout")
            u = Nothing
        Catch ex As Exception

        Finally
            ' The Finally block clears the session keys whether or not the audit succeeded.
            Session("Username") = ""
            Session("DAction") = ""
        End Try

        ' The redirect sits outside the Try, so its response-ending abort is not caught.
        Response.Redirect("Login.aspx")
    End Sub

End Class
