' Applies the session's chosen language to the page and thread before rendering, shows the error
' text stored in the session, and returns the user to Main.aspx from either button.
Imports System.Globalization
Imports System.Threading

Partial Public Class Info
    Inherits System.Web.UI.Page
    Protected Overrides Sub InitializeCulture()
        Dim loc As String
        ' A missing or empty "DL" value compares equal to "" here, so the page falls back to
        ' en-US.
        If Not Session("DL") = "" Then
            loc = Session("DL").ToString
        Else
            loc = "en-US"
        End If
        UICulture = loc
        Culture = loc
        ' CreateSpecificCulture turns a neutral name such as "fr" into a specific culture for
        ' number and date formatting.
        Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(loc)
        Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo(loc)
        MyBase.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Shows error text that an earlier page stored under "Error".
        lblError.Text = Session("Error")
    End Sub

    Protected Sub ASPxButton1_Click(sender As Object, e As EventArgs) Handles ASPxButton1.Click
        Response.Redirect("~/Main.aspx")
    End Sub

    Protected Sub ASPxButton2_Click(sender As Object, e As EventArgs) Handles ASPxButton2.Click
        Response.Redirect("~/Main.aspx")
    End Sub
End Class
