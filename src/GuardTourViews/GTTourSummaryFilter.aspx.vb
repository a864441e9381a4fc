' Filter form for the tour summary report. On first load it sets the date to today and fills the
' route list from GTRoute. ASPxButton1 then redirects to GTTSReport.aspx with the chosen date and
' route. Errors in LoadRoute are rethrown to Page_Load, which stores the message in
' Session("Error") and writes it to the response.
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Web.UI

Public Class GuardTour_GTTourSummaryFilter
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            If Not Page.IsPostBack Then
                Me.cboDateFrom.Value = Date.Today
                LoadRoute()
            End If
        Catch ex As Exception
            Session("Error") = ex.Message.ToString
            Response.Write(ex.Message.ToString)
        End Try
    End Sub

    Protected Sub LoadRoute()
        Me.cboRoute.Items.Clear()
        Dim r1 As SqlDataReader = Nothing
        Dim mycon As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Try
            mycon.Open()

            Dim mycmd As New SqlCommand("Select * from GTRoute ", mycon)
            r1 = mycmd.ExecuteReader()
            While r1.Read
                ' For example, RouteID 7 with description Gate is shown as "0007", a tab, then
                ' "Gate", and the item value stays "7".
                cboRoute.Items.Add(Format(Val(r1("RouteID")), "0000").ToString + vbTab + r1("RouteDesc").ToString, r1("RouteID").ToString)
            End While

            r1.Close()
            mycon.Close()
        Catch ex As Exception
            Throw
        Finally
            If r1 IsNot Nothing Then r1.Close()
            mycon.Close()
        End Try
    End Sub

    Protected Sub ASPxButton1_Click(sender As Object, e As EventArgs) Handles ASPxButton1.Click
        ' The date is sent as yyyy/MM/dd. When chkignoreroute is checked, the query string ends in
        ' an empty "&RouteID=".
        Response.Redirect("GTTSReport.aspx?aDate=" & Format(Me.cboDateFrom.Value, "yyyy/MM/dd") & "&RouteID=" & IIf(Me.chkignoreroute.Checked, "", Me.cboRoute.Value))
    End Sub

    Protected Sub ASPxButton2_Click(sender As Object, e As EventArgs) Handles ASPxButton2.Click
        Response.Redirect("GTTransactionList.aspx")
    End Sub
End Class
