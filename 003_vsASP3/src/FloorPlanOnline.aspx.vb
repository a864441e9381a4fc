' The floor plan monitor window (FloorPlanOnline.aspx): LiveMonitorTool opens it with
' ?emap=<plan tag> of the newest alarm, the control panel without one. It shows that plan's image
' (GetEMap.aspx) and lets the user pick another plan. The page stood in no file.
Imports System.Data.SqlClient
Imports System.Configuration

Partial Public Class FloorPlanOnline
    Inherits System.Web.UI.Page

    Protected WithEvents cboPlan As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents imgPlan As Global.System.Web.UI.WebControls.Image
    Protected WithEvents lblPlan As Global.System.Web.UI.WebControls.Label

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Page.IsPostBack Then
            Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            conn.Open()
            Dim dr As SqlDataReader = New SqlCommand("Select PlanTag from MAP", conn).ExecuteReader
            While dr.Read
                cboPlan.Items.Add(dr("PlanTag").ToString)
            End While
            dr.Close()
            conn.Close()
            If Request.Params("emap") & "" <> "" Then
                cboPlan.SelectedValue = Request.Params("emap")
            End If
            ShowPlan()
        End If
    End Sub

    Protected Sub cboPlan_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPlan.SelectedIndexChanged
        ShowPlan()
    End Sub

    Private Sub ShowPlan()
        lblPlan.Text = cboPlan.SelectedValue
        imgPlan.Visible = cboPlan.SelectedValue <> ""
        imgPlan.ImageUrl = "~/GetEMap.aspx?TagPlan=" & HttpUtility.UrlEncode(cboPlan.SelectedValue)
    End Sub
End Class
