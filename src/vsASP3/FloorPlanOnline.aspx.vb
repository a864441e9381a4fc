Imports System.Data.SqlClient
Imports System.Configuration
Imports DevExpress.Web.ASPxPopupControl

''' <summary>
''' The floor plan monitor window: the chosen plan (?emap= from LiveMonitorTool) with the markers
''' FloorPlanEdit placed on it, at their saved positions and read-only.
''' </summary>
Partial Public Class FloorPlanOnline
    Inherits System.Web.UI.Page

    Protected WithEvents cboPlan As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents MapPanel As Global.DevExpress.Web.ASPxCallbackPanel.ASPxCallbackPanel
    Protected WithEvents lblPlan As Global.System.Web.UI.WebControls.Label

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The plan list is filled only on the first load; view state carries its items across
        ' postbacks.
        If Not Page.IsPostBack Then
            Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            conn.Open()
            ' Each row of MAP adds one item, with PlanTag as both text and value, in the order the
            ' query returns them.
            Dim dr As SqlDataReader = New SqlCommand("Select PlanTag from MAP", conn).ExecuteReader
            While dr.Read
                cboPlan.Items.Add(dr("PlanTag").ToString)
            End While
            dr.Close()
            conn.Close()
            ' Appending "" makes a missing emap parameter empty, so only a given plan name is
            ' preselected.
            If Request.Params("emap") & "" <> "" Then
                cboPlan.SelectedValue = Request.Params("emap")
            End If
        End If
    End Sub

    ''' <summary>
    ''' The markers are not kept in view state, so each request places them for the plan shown.
    ''' </summary>
    Protected Sub Page_PreRender(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PreRender
        ' PreRender runs after the postback events, so a plan just picked in cboPlan is the one
        ' drawn. An empty selection, as when MAP has no rows, leaves the label empty and draws no
        ' image and no markers.
        Dim plan As String = cboPlan.SelectedValue
        lblPlan.Text = plan
        If plan = "" Then Exit Sub
        ' The plan name is URL-encoded, so names with spaces or ampersands still reach
        ' GetEMap.aspx intact.
        MapPanel.BackgroundImage.ImageUrl = "~/GetEMap.aspx?TagPlan=" & HttpUtility.UrlEncode(plan)
        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        ' One connection serves all five queries. Each ShowMarkers call closes its reader before
        ' returning, which leaves the connection free for the next command.
        conn.Open()
        ' Door markers are 47 by 65 and use door.gif; the other four kinds are 25 by 30.
        ShowMarkers(conn, plan, "Select ID, TagName, DoorX, DoorY from FloorPlan Where PlanTag=@PlanTag", "DOOR", "~/WebImage/door.gif", 47, 65)
        ShowMarkers(conn, plan, "Select ID, TagName, zoneX, zoneY from ZonePlan Where PlanTag=@PlanTag", "ZONE", "~/WebImage/f13.gif", 25, 30)
        ShowMarkers(conn, plan, "Select ID, CamName, zoneX, zoneY from CamPlan Where PlanTag=@PlanTag", "CAM", "~/WebImage/cctv.jpg", 25, 30)
        ShowMarkers(conn, plan, "Select ID, OutputName, zoneX, zoneY from OutputPlan Where PlanTag=@PlanTag", "OUTPUT", "~/WebImage/blueO.png", 25, 30)
        ' Outputs and inputs share blueO.png, so only their text and their ID prefix tell them
        ' apart.
        ShowMarkers(conn, plan, "Select ID, InputName, zoneX, zoneY from InputPlan Where PlanTag=@PlanTag", "INPUT", "~/WebImage/blueO.png", 25, 30)
        conn.Close()
    End Sub

    ''' <summary>
    ''' One marker a row, with FloorPlanEdit's image and size; X holds Top and Y holds Left there.
    ''' </summary>
    Private Sub ShowMarkers(ByVal conn As SqlConnection, ByVal plan As String, ByVal sql As String, ByVal kind As String, ByVal image As String, ByVal width As Integer, ByVal height As Integer)
        ' The query must return id, name, X and Y in that order and take @PlanTag, because the
        ' columns are read by position.
        Dim cmd As New SqlCommand(sql, conn)
        cmd.Parameters.AddWithValue("@PlanTag", plan)
        Dim dr As SqlDataReader = cmd.ExecuteReader
        While dr.Read
            Dim marker As New ASPxPopupControl
            ' The ID prefix keeps rows with the same number in different tables apart within
            ' MapPanel; for example, door 12 becomes "DOOR12" and camera 12 becomes "CAM12".
            marker.ID = kind & dr(0).ToString
            marker.Text = dr(1).ToString
            marker.Font.Bold = True
            marker.ShowOnPageLoad = True
            marker.ShowHeader = False
            marker.ShowShadow = False
            ' View state is off because every request rebuilds the markers.
            marker.EnableViewState = False
            marker.BackColor = System.Drawing.Color.Transparent
            marker.Border.BorderWidth = 0
            marker.Width = width
            marker.Height = height
            marker.BackgroundImage.ImageUrl = image
            marker.BackgroundImage.Repeat = DevExpress.Web.ASPxClasses.BackgroundImageRepeat.NoRepeat
            MapPanel.Controls.Add(marker)
            ' CInt converts the column text; for example "12.6" becomes 13, while a null column
            ' gives "" and makes CInt throw.
            marker.Top = CInt(dr(2).ToString)
            marker.Left = CInt(dr(3).ToString)
        End While
        dr.Close()
    End Sub
End Class
