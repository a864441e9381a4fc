Partial Public Class TestFacility
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Page.IsPostBack Then
            ' A default is stored only on first load, so later postbacks keep whatever the
            ' callback stored.
            Session("AA") = "MMM"
        End If

    End Sub

    Protected Sub ASPxCallbackPanel1_Callback(ByVal source As Object, ByVal e As DevExpress.Web.ASPxClasses.CallbackEventArgsBase) Handles ASPxCallbackPanel1.Callback
        ' The callback parameter replaces the stored value. The loop below only checks the client
        ' connection 100 times and does no other work.
        Session("AA") = e.Parameter
        For index As Integer = 1 To 100
            If Response.IsClientConnected Then
                ' Long-time executing course of action
            End If
        Next
    End Sub


    Protected Sub ASPxButton3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ASPxButton3.Click
        ' HtmlEncode makes the stored value display as text, and Convert.ToString turns a missing
        ' Session entry into an empty string.
        Response.Write(Server.HtmlEncode(Convert.ToString(Session("AA"))))
    End Sub
End Class
