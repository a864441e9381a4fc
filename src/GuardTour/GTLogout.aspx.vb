Imports System.Web.UI

Partial Public Class GuardTour_GTLogout
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Writes a "Log Out" transaction stamped with the current date and time, the user name, and
    ''' the user name with access level, then blanks the session and redirects to the login page.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim u As New Utility

        u.InsertGTTransaction(Format(System.DateTime.Now, "yyyy/MM/dd"), Format(System.DateTime.Now, "HH:mm:ss"), Session("GTUsername"), Session("GTUsername") & " - " & Session("GTAccessLevel"), "", "", "Log Out", "", "")
        u = Nothing

        ' After these blank values, the master page's Admin check fails, so its restricted menu
        ' items are disabled.
        Session("GTUsername") = ""
        Session("GTAccessLevel") = ""

        Response.Redirect("GTLogin.aspx")
    End Sub

End Class
