Imports System.Web
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Web.UI
Imports System.Threading
Imports System.Globalization
Imports System.Web.UI.WebControls
Imports System.Web.HttpServerUtility
Imports DevExpress.Web.ASPxEditors
Imports DevExpress.Web.ASPxPopupControl
Imports DevExpress.Web.ASPxClasses

''' <summary>
''' Page for placing door, alarm zone, camera, input and output markers over a plan image. The plan
''' is chosen by Session("PlanTag"), and each marker stands for one row in FloorPlan, ZonePlan,
''' CamPlan, InputPlan or OutputPlan.
''' </summary>
Public Class FloorPlanEdit
    Inherits Page

    ''' <summary>
    ''' Holds every marker. SavePlan reads positions only from the controls in this panel's Controls
    ''' collection, so a marker added to any other container would still be shown but would never be
    ''' saved.
    ''' </summary>
    Protected WithEvents MapPanel As Global.DevExpress.Web.ASPxCallbackPanel.ASPxCallbackPanel
    Protected WithEvents BtnAddZone As Global.DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents BtnDeleteZone As Global.DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents btnAddDoor As Global.DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents btnDelDoor As Global.DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents btnAddCam As Global.DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents btnDelCam As Global.DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents btnAddInput As Global.DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents btnDelInput As Global.DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents btnAddOutput As Global.DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents btnDelOutput As Global.DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents BtnSave As Global.DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents btnBack As Global.DevExpress.Web.ASPxEditors.ASPxButton
    ''' <summary>
    ''' Shows the duplicate message set in btnOkObject_Click. ResetMSGBOx empties it each time a
    ''' selection popup is opened.
    ''' </summary>
    Protected WithEvents lblError As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblObject As Global.System.Web.UI.WebControls.Label
    ''' <summary>
    ''' One combo box serves all ten add and delete actions. Each opening handler clears and refills
    ''' it. btnOkObject_Click reads its Text, and for cameras also its Value.
    ''' </summary>
    Protected WithEvents cboObject As Global.DevExpress.Web.ASPxEditors.ASPxComboBox
    Protected WithEvents btnOkObject As Global.DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents BtnCancelObject As Global.DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents Panel1 As Global.System.Web.UI.WebControls.Panel
    ''' <summary>
    ''' The selection dialog. Every add and delete handler sets ShowOnPageLoad to True so the dialog
    ''' appears when that postback's response renders.
    ''' </summary>
    Protected WithEvents Popup As Global.DevExpress.Web.ASPxPopupControl.ASPxPopupControl
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    ''' <summary>
    ''' Kept in view state so the action chosen when the popup opened is still known on the later OK
    ''' postback. It holds one of the ten strings from "AddDoor" to "DelInput". If it was never set
    ''' it reads as Nothing, no Case in btnOkObject_Click matches, and OK does nothing.
    ''' </summary>
    Protected Property PlanAction As String
        Get
            Return CStr(ViewState("PlanAction"))
        End Get
        Set(ByVal value As String)
            ViewState("PlanAction") = value
        End Set
    End Property
    ''' <summary>
    ''' Runs before any control is created, so the culture chosen from Session("DL") applies to
    ''' captions and formats for the whole request.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim sSelectedLanguage As String
        ' A missing session value compares equal to an empty string in Visual Basic, so it also
        ' falls back to en-US.
        If Session("DL") <> "" Then
            sSelectedLanguage = Session("DL").ToString()
        Else
            sSelectedLanguage = "en-US"
        End If
        ' Culture is set on the page here and on the thread below, so resource lookup and date and
        ' number formatting follow the same language for the rest of the request.
        UICulture = sSelectedLanguage
        Culture = sSelectedLanguage

        'Change local culture for date format
        Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture(sSelectedLanguage)
        ' CultureInfo throws for a name it does not recognise, so Session("DL") must hold a valid
        ' culture name such as "es-ES". The UI culture takes the name as given, while the line
        ' above turns it into a specific culture for formatting.
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(sSelectedLanguage)
        ' The base call comes after the culture properties are set, so it runs with the chosen
        ' language already in place.
        MyBase.InitializeCulture()
    End Sub
    ''' <summary>
    ''' Markers are rebuilt on every request, postbacks included, during Init and with the same IDs.
    ''' This lets the positions dragged in the browser be matched to them and read by SavePlan in
    ''' the click handlers. Creating them later, or with other IDs, would lose those positions.
    ''' </summary>
    Protected Sub Page_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Init
        ' ShowData only sets the background image. The Show calls that follow add markers in this
        ' order, which is also the order SavePlan meets them in MapPanel.Controls. Each call opens
        ' and closes its own database connection.
        Call ShowData()
        Call ShowDoor()
        Call ShowZone()
        Call ShowCam()
        Call ShowOutput()
        Call ShowInput()

    End Sub
    ''' <summary>
    ''' Localises the button and popup captions for pt-BR and es-ES. Any other language keeps the
    ''' captions from the markup.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Captions are set only on the first request, and postbacks keep them through view state.
        ' Any language other than these two keeps the captions from the markup.
        If Not Page.IsPostBack Then
            ' The browser title shows the tag of the plan being edited, the same session value
            ' every query on this page filters by.
            Me.Title = Session("PlanTag")
            ' When DL is missing it equals neither string, so the markup captions stay. This
            ' agrees with the en-US fallback chosen in InitializeCulture.
            If Session("DL") = "pt-BR" Then
                Me.BtnAddZone.Text = "Adic.Alarme"
                Me.BtnDeleteZone.Text = "Apag.Alarme"
                Me.btnAddDoor.Text = "Adic.Porta"
                Me.btnDelDoor.Text = "Apag.Porta"
                Me.btnAddCam.Text = "Adic.Cam"
                Me.btnDelCam.Text = "Apag.Cam"
                Me.btnAddInput.Text = "Adic.Ent I/O"
                Me.btnDelInput.Text = "Apag.Ent I/O"
                Me.btnAddOutput.Text = "Adic.Sai I/O"
                Me.btnDelOutput.Text = "Apag.Sai I/O"
                Me.BtnSave.Text = "Salvar"
                Me.btnBack.Text = "Voltar"
                ' In both languages the popup header stays "Floor Plan"; only the buttons are
                ' translated.
                Popup.HeaderText = "Floor Plan"
                Me.btnOkObject.Text = "OK"
                Me.BtnCancelObject.Text = "Cancelar"
            ElseIf Session("DL") = "es-ES" Then
                Me.BtnAddZone.Text = "Agregar Alarma"
                Me.BtnDeleteZone.Text = "Eliminar Alarma"
                Me.btnAddDoor.Text = "Agregar Puerta"
                Me.btnDelDoor.Text = "Eliminar Puerta"
                Me.btnAddCam.Text = "Agregar Cam"
                Me.btnDelCam.Text = "Eliminar Cam"
                Me.btnAddInput.Text = "Agregar Ent I/O"
                Me.btnDelInput.Text = "Eliminar Ent I/O"
                Me.btnAddOutput.Text = "Agragar Sai I/O"
                Me.btnDelOutput.Text = "Eliminar Sai I/O"
                Me.BtnSave.Text = "Grabar"
                Me.btnBack.Text = "Volver"
                Popup.HeaderText = "Floor Plan"
                Me.btnOkObject.Text = "OK"
                Me.BtnCancelObject.Text = "Cancelar"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sets the plan image behind the markers. With no MAP row the image stays as set in markup,
    ''' and an empty MAP_02 shows the no-photo image.
    ''' </summary>
    Protected Sub ShowData()
        Dim iLen As Int32
        Dim cmd As SqlCommand
        Dim blobData() As Byte
        ' The connection string is read from appSettings under the key ConnStr.
        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        ' ShowData has its own connection, opened here and closed at the end. No other method
        ' shares it.
        conn.Open()
        ' Select * returns every column, but only MAP_02 is read from the row.
        cmd = New SqlCommand("Select * from MAP WHere PlanTag=@PlanTag", conn)
        ' Concatenating with "" turns a missing session value into an empty string, so the query
        ' then matches only rows whose PlanTag is empty.
        cmd.Parameters.AddWithValue("@PlanTag", "" & Session("PlanTag"))
        Dim myData As SqlDataReader = cmd.ExecuteReader()
        ' If several MAP rows share the tag, only the first one returned is used.
        If myData.Read Then
            ' MAP_02 is read as a byte array, and only its length is checked here. The image bytes
            ' themselves are served to the browser by GetEMap.aspx through the URL set below.
            blobData = CType(myData("MAP_02"), Byte())
        End If
        If Not blobData Is Nothing Then
            iLen = blobData.Length
            If iLen < 1 Then
                Me.MapPanel.BackgroundImage.ImageUrl = "~/webimage/nophoto.jpg"
            Else
                ' The tag is URL-encoded; spaces become "+" so a tag such as "Main Hall" reaches
                ' GetEMap.aspx as "Main+Hall" and is read back with the space.
                Me.MapPanel.BackgroundImage.ImageUrl = "~/GetEMap.aspx?TagPlan=" & HttpUtility.UrlEncode(Session("PlanTag").ToString())
            End If
        End If
        ' The reader is closed before its connection, the same order every data method in this
        ' page follows.
        myData.Close()
        conn.Close()
    End Sub
    ''' <summary>
    ''' Adds one draggable door marker for each FloorPlan row of the current plan, placed from DoorX
    ''' and DoorY.
    ''' </summary>
    Protected Sub ShowDoor()
        Dim cmd As SqlCommand
        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        ' The connection stays open while the loop reads rows and closes only after the reader
        ' does.
        conn.Open()
        cmd = New SqlCommand("Select * from FloorPlan WHere PlanTag=@PlanTag", conn)
        cmd.Parameters.AddWithValue("@PlanTag", "" & Session("PlanTag"))
        Dim myData As SqlDataReader = cmd.ExecuteReader()
        ' Each row read adds one marker. A plan with zero FloorPlan rows adds no doors, and the
        ' loop simply ends.
        Do While myData.Read

            ' A new popup control is made for each row, so each door becomes its own draggable
            ' element in the browser.
            Dim CtlPopupDoor As New ASPxPopupControl

            ' The label is the door's tag name. btnDelDoor_Click lists the same value and
            ' DeleteDoor matches on it.
            CtlPopupDoor.Text = myData("TagName").ToString
            CtlPopupDoor.Font.Bold = True
            ' With ShowOnPageLoad every marker is visible as soon as the page renders, rather than
            ' waiting for a click to open it.
            CtlPopupDoor.ShowOnPageLoad = True
            ' Dragging by the window is set a few lines below, which lets the user move the marker
            ' by its body, since its header is hidden.
            CtlPopupDoor.AllowDragging = True
            CtlPopupDoor.BackColor = System.Drawing.Color.Transparent
            CtlPopupDoor.CloseAction = CloseAction.OuterMouseClick
            CtlPopupDoor.DragElement = DragElement.Window
            ' Marker state is not kept in view state, so each request sets it up again from the
            ' database.
            CtlPopupDoor.EnableViewState = False
            ' SavePlan tells marker types apart by FooterText, so this text decides which table
            ' the position is saved to. Changing it here without changing SavePlan leaves the
            ' marker unsaved.
            CtlPopupDoor.FooterText = "DOOR"
            CtlPopupDoor.HeaderText = ""
            CtlPopupDoor.PopupAction = PopupAction.LeftMouseClick
            CtlPopupDoor.ShowShadow = False
            ' Doors are 47 by 65 pixels; the other markers are 25 by 30.
            CtlPopupDoor.Width = 47
            CtlPopupDoor.Height = 65
            CtlPopupDoor.ShowCloseButton = False
            ' With no header, close button, border or shadow, only the background icon and the
            ' label text are shown.
            CtlPopupDoor.ShowHeader = False
            CtlPopupDoor.PopupHorizontalAlign = PopupHorizontalAlign.RightSides
            CtlPopupDoor.PopupVerticalAlign = PopupVerticalAlign.Middle
            CtlPopupDoor.EnableHierarchyRecreation = True
            CtlPopupDoor.Border.BorderWidth = 0
            CtlPopupDoor.HeaderStyle.Font.Bold = False
            CtlPopupDoor.HeaderStyle.Font.Italic = False
            CtlPopupDoor.HeaderStyle.BackColor = System.Drawing.Color.Transparent
            CtlPopupDoor.BorderBottom.BorderWidth = 0
            CtlPopupDoor.Border.BorderWidth = 0
            CtlPopupDoor.BackgroundImage.HorizontalPosition = "left"
            ' door.gif is drawn once from the top left corner, with no repeat, as the door icon.
            CtlPopupDoor.BackgroundImage.ImageUrl = "~/WebImage/door.gif"
            CtlPopupDoor.BackgroundImage.Repeat = BackgroundImageRepeat.NoRepeat
            CtlPopupDoor.BackgroundImage.VerticalPosition = "top"
            ' The ID is the type prefix followed by the row ID, so "DOOR" and 17 give "DOOR17".
            ' UpdateDoor strips the prefix to get 17 back for its WHERE clause, so the prefix here
            ' and the Replace text there must stay the same.
            CtlPopupDoor.ID = "DOOR" & myData("ID").ToString
            ' The marker is added to MapPanel before Top and Left are set. Being a child of
            ' MapPanel is what lets SavePlan find it later.
            Me.MapPanel.Controls.Add(CtlPopupDoor)
            ' DoorX holds Top and DoorY holds Left, and UpdateDoor writes them in the same
            ' pairing. Both places must change together, or markers move on reload. A NULL column
            ' gives an empty string here, and CInt then throws.
            CtlPopupDoor.Top = CInt(myData("DoorX").ToString)
            CtlPopupDoor.Left = CInt(myData("DoorY").ToString)
        Loop
        myData.Close()
        conn.Close()
    End Sub
    ''' <summary>
    ''' Adds one zone marker for each ZonePlan row of the current plan, placed from zoneX and zoneY.
    ''' </summary>
    Protected Sub ShowZone()
        Dim cmd As SqlCommand
        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()
        cmd = New SqlCommand("Select * from ZonePlan WHere PlanTag=@PlanTag", conn)
        cmd.Parameters.AddWithValue("@PlanTag", "" & Session("PlanTag"))
        Dim myData As SqlDataReader = cmd.ExecuteReader()
        ' Zone markers follow the same setup as doors. Only the table, the prefix, the icon and
        ' the 25 by 30 size differ.
        Do While myData.Read

            Dim CtlPopupZone As New ASPxPopupControl

            ' TagName is the alarm point name that BtnAddZone_Click offered from AlarmPoints when
            ' the zone was added.
            CtlPopupZone.Text = myData("TagName").ToString
            CtlPopupZone.Font.Bold = True
            CtlPopupZone.ShowOnPageLoad = True
            CtlPopupZone.AllowDragging = True
            CtlPopupZone.BackColor = System.Drawing.Color.Transparent
            CtlPopupZone.CloseAction = CloseAction.OuterMouseClick
            CtlPopupZone.DragElement = DragElement.Window
            CtlPopupZone.EnableViewState = False
            ' "ZONE" sends this marker's position to UpdateZone when SavePlan runs.
            CtlPopupZone.FooterText = "ZONE"
            CtlPopupZone.HeaderText = ""
            CtlPopupZone.PopupAction = PopupAction.LeftMouseClick
            CtlPopupZone.ShowShadow = False
            CtlPopupZone.Width = 25
            CtlPopupZone.Height = 30
            CtlPopupZone.ShowCloseButton = False
            CtlPopupZone.ShowHeader = False
            CtlPopupZone.PopupHorizontalAlign = PopupHorizontalAlign.RightSides
            CtlPopupZone.PopupVerticalAlign = PopupVerticalAlign.Middle
            CtlPopupZone.EnableHierarchyRecreation = True
            CtlPopupZone.Border.BorderWidth = 0
            CtlPopupZone.HeaderStyle.Font.Bold = False
            CtlPopupZone.HeaderStyle.Font.Italic = False
            CtlPopupZone.HeaderStyle.BackColor = System.Drawing.Color.Transparent
            CtlPopupZone.BorderBottom.BorderWidth = 0
            CtlPopupZone.Border.BorderWidth = 0
            CtlPopupZone.BackgroundImage.HorizontalPosition = "left"
            ' f13.gif is the zone icon, drawn once from the top left corner.
            CtlPopupZone.BackgroundImage.ImageUrl = "~/WebImage/f13.gif"
            CtlPopupZone.BackgroundImage.Repeat = BackgroundImageRepeat.NoRepeat
            CtlPopupZone.BackgroundImage.VerticalPosition = "top"
            ' For example, ZonePlan row 5 gives the ID "ZONE5". UpdateZone removes "ZONE" and
            ' updates row 5.
            CtlPopupZone.ID = "ZONE" & myData("ID").ToString
            Me.MapPanel.Controls.Add(CtlPopupZone)
            ' zoneX goes to Top and zoneY to Left, the same pairing UpdateZone writes back. As
            ' with doors, a NULL column makes CInt throw.
            CtlPopupZone.Top = CInt(myData("zoneX").ToString)
            CtlPopupZone.Left = CInt(myData("zoneY").ToString)
        Loop
        myData.Close()
        conn.Close()
    End Sub
    ''' <summary>
    ''' Adds one camera marker for each CamPlan row of the current plan, labelled with CamName and
    ''' placed from zoneX and zoneY.
    ''' </summary>
    Protected Sub ShowCam()
        Dim cmd As SqlCommand
        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()
        cmd = New SqlCommand("Select * from CamPlan WHere PlanTag=@PlanTag", conn)
        cmd.Parameters.AddWithValue("@PlanTag", "" & Session("PlanTag"))
        Dim myData As SqlDataReader = cmd.ExecuteReader()
        Do While myData.Read

            Dim CtlPopupCam As New ASPxPopupControl

            ' The label comes from CamName, the column CheckCam and DeleteCam match against,
            ' rather than from a TagName column.
            CtlPopupCam.Text = myData("CamName").ToString
            CtlPopupCam.Font.Bold = True
            CtlPopupCam.ShowOnPageLoad = True
            CtlPopupCam.AllowDragging = True
            CtlPopupCam.BackColor = System.Drawing.Color.Transparent
            CtlPopupCam.CloseAction = CloseAction.OuterMouseClick
            CtlPopupCam.DragElement = DragElement.Window
            CtlPopupCam.EnableViewState = False
            ' "CAM" sends this marker's position to UpdateCam when SavePlan runs.
            CtlPopupCam.FooterText = "CAM"
            CtlPopupCam.HeaderText = ""
            CtlPopupCam.PopupAction = PopupAction.LeftMouseClick
            CtlPopupCam.ShowShadow = False
            CtlPopupCam.Width = 25
            CtlPopupCam.Height = 30
            CtlPopupCam.ShowCloseButton = False
            CtlPopupCam.ShowHeader = False
            CtlPopupCam.PopupHorizontalAlign = PopupHorizontalAlign.RightSides
            CtlPopupCam.PopupVerticalAlign = PopupVerticalAlign.Middle
            CtlPopupCam.EnableHierarchyRecreation = True
            CtlPopupCam.Border.BorderWidth = 0
            CtlPopupCam.HeaderStyle.Font.Bold = False
            CtlPopupCam.HeaderStyle.Font.Italic = False
            CtlPopupCam.HeaderStyle.BackColor = System.Drawing.Color.Transparent
            CtlPopupCam.BorderBottom.BorderWidth = 0
            CtlPopupCam.Border.BorderWidth = 0
            CtlPopupCam.BackgroundImage.HorizontalPosition = "left"
            ' cctv.jpg is the camera icon, drawn once from the top left corner.
            CtlPopupCam.BackgroundImage.ImageUrl = "~/WebImage/cctv.jpg"
            CtlPopupCam.BackgroundImage.Repeat = BackgroundImageRepeat.NoRepeat
            CtlPopupCam.BackgroundImage.VerticalPosition = "top"
            ' For example, CamPlan row 3 gives the ID "CAM3". UpdateCam removes "CAM" and updates
            ' row 3.
            CtlPopupCam.ID = "CAM" & myData("ID").ToString
            Me.MapPanel.Controls.Add(CtlPopupCam)
            ' Cameras, outputs and inputs keep their positions in zoneX and zoneY, with the same
            ' Top and Left pairing as doors.
            CtlPopupCam.Top = CInt(myData("zoneX").ToString)
            CtlPopupCam.Left = CInt(myData("zoneY").ToString)
        Loop
        myData.Close()
        conn.Close()
    End Sub
    ''' <summary>
    ''' Adds one output marker for each OutputPlan row of the current plan, labelled with OutputName
    ''' and placed from zoneX and zoneY.
    ''' </summary>
    Protected Sub ShowOutput()
        Dim cmd As SqlCommand
        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()
        cmd = New SqlCommand("Select * from OutputPlan WHere PlanTag=@PlanTag", conn)
        cmd.Parameters.AddWithValue("@PlanTag", "" & Session("PlanTag"))
        Dim myData As SqlDataReader = cmd.ExecuteReader()
        Do While myData.Read

            Dim CtlPopupOutput As New ASPxPopupControl

            ' OutputName is also the value DeleteOutput and CheckOutput match on.
            CtlPopupOutput.Text = myData("OutputName").ToString
            CtlPopupOutput.Font.Bold = True
            CtlPopupOutput.ShowOnPageLoad = True
            CtlPopupOutput.AllowDragging = True
            CtlPopupOutput.BackColor = System.Drawing.Color.Transparent
            CtlPopupOutput.CloseAction = CloseAction.OuterMouseClick
            CtlPopupOutput.DragElement = DragElement.Window
            CtlPopupOutput.EnableViewState = False
            ' "OUTPUT" sends this marker's position to UpdateOutput when SavePlan runs.
            CtlPopupOutput.FooterText = "OUTPUT"
            CtlPopupOutput.HeaderText = ""
            CtlPopupOutput.PopupAction = PopupAction.LeftMouseClick
            CtlPopupOutput.ShowShadow = False
            CtlPopupOutput.Width = 25
            CtlPopupOutput.Height = 30
            CtlPopupOutput.ShowCloseButton = False
            CtlPopupOutput.ShowHeader = False
            CtlPopupOutput.PopupHorizontalAlign = PopupHorizontalAlign.RightSides
            CtlPopupOutput.PopupVerticalAlign = PopupVerticalAlign.Middle
            CtlPopupOutput.EnableHierarchyRecreation = True
            CtlPopupOutput.Border.BorderWidth = 0
            CtlPopupOutput.HeaderStyle.Font.Bold = False
            CtlPopupOutput.HeaderStyle.Font.Italic = False
            CtlPopupOutput.HeaderStyle.BackColor = System.Drawing.Color.Transparent
            CtlPopupOutput.BorderBottom.BorderWidth = 0
            CtlPopupOutput.Border.BorderWidth = 0
            CtlPopupOutput.BackgroundImage.HorizontalPosition = "left"
            CtlPopupOutput.BackgroundImage.ImageUrl = "~/WebImage/blueO.png"
            CtlPopupOutput.BackgroundImage.Repeat = BackgroundImageRepeat.NoRepeat
            CtlPopupOutput.BackgroundImage.VerticalPosition = "top"
            ' For example, OutputPlan row 8 gives "OUTPUT8". UpdateOutput removes "OUTPUT" and
            ' updates row 8.
            CtlPopupOutput.ID = "OUTPUT" & myData("ID").ToString
            Me.MapPanel.Controls.Add(CtlPopupOutput)
            CtlPopupOutput.Top = CInt(myData("zoneX").ToString)
            CtlPopupOutput.Left = CInt(myData("zoneY").ToString)
        Loop
        myData.Close()
        conn.Close()
    End Sub
    ''' <summary>
    ''' Adds one input marker for each InputPlan row of the current plan, labelled with InputName
    ''' and placed from zoneX and zoneY like outputs.
    ''' </summary>
    Protected Sub ShowInput()
        Dim cmd As SqlCommand
        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()
        cmd = New SqlCommand("Select * from InputPlan WHere PlanTag=@PlanTag", conn)
        cmd.Parameters.AddWithValue("@PlanTag", "" & Session("PlanTag"))
        Dim myData As SqlDataReader = cmd.ExecuteReader()
        Do While myData.Read

            Dim CtlPopupInput As New ASPxPopupControl

            ' The input name is preceded by a carriage return.
            CtlPopupInput.Text = vbCr & myData("InputName").ToString
            CtlPopupInput.Font.Bold = True
            CtlPopupInput.ShowOnPageLoad = True
            CtlPopupInput.AllowDragging = True
            CtlPopupInput.BackColor = System.Drawing.Color.Transparent
            CtlPopupInput.CloseAction = CloseAction.OuterMouseClick
            CtlPopupInput.DragElement = DragElement.Window
            CtlPopupInput.EnableViewState = False
            ' "INPUT" sends this marker's position to UpdateInput when SavePlan runs.
            CtlPopupInput.FooterText = "INPUT"
            CtlPopupInput.HeaderText = ""
            CtlPopupInput.PopupAction = PopupAction.LeftMouseClick
            CtlPopupInput.ShowShadow = False
            CtlPopupInput.Width = 25
            CtlPopupInput.Height = 30
            CtlPopupInput.ShowCloseButton = False
            CtlPopupInput.ShowHeader = False
            CtlPopupInput.PopupHorizontalAlign = PopupHorizontalAlign.RightSides
            CtlPopupInput.PopupVerticalAlign = PopupVerticalAlign.Middle
            CtlPopupInput.EnableHierarchyRecreation = True
            CtlPopupInput.Border.BorderWidth = 0
            CtlPopupInput.HeaderStyle.Font.Bold = False
            CtlPopupInput.HeaderStyle.Font.Italic = False
            CtlPopupInput.HeaderStyle.BackColor = System.Drawing.Color.Transparent
            CtlPopupInput.BorderBottom.BorderWidth = 0
            CtlPopupInput.Border.BorderWidth = 0
            CtlPopupInput.BackgroundImage.HorizontalPosition = "left"
            ' Inputs use the same image as outputs, so only FooterText tells them apart when
            ' saving.
            CtlPopupInput.BackgroundImage.ImageUrl = "~/WebImage/blueO.png"
            CtlPopupInput.BackgroundImage.Repeat = BackgroundImageRepeat.NoRepeat
            CtlPopupInput.BackgroundImage.VerticalPosition = "top"
            ' For example, InputPlan row 4 gives "INPUT4". UpdateInput removes "INPUT" and updates
            ' row 4.
            CtlPopupInput.ID = "INPUT" & myData("ID").ToString
            Me.MapPanel.Controls.Add(CtlPopupInput)
            CtlPopupInput.Top = CInt(myData("zoneX").ToString)
            CtlPopupInput.Left = CInt(myData("zoneY").ToString)
        Loop
        myData.Close()
        conn.Close()
    End Sub
    Protected Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' Leaves the page without saving any marker moves.
        Response.Redirect("FloorPlan.aspx")
    End Sub
    ''' <summary>
    ''' Opens the selection popup listing every controller tag name; the choice is handled by
    ''' btnOkObject_Click.
    ''' </summary>
    Protected Sub btnAddDoor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddDoor.Click
        ' Clears any error left by an earlier OK, so the new popup opens without an old message.
        Me.ResetMSGBOx()
        ' On the next postback, btnOkObject_Click reads this value to decide what to do with the
        ' chosen name.
        PlanAction = "AddDoor"
        Popup.ShowOnPageLoad = True
        Me.lblObject.Text = "Door :"
        ' The list is cleared before it is refilled; otherwise the items from an earlier popup
        ' would remain.
        Me.cboObject.Items.Clear()
        Dim cmd As SqlCommand
        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()
        ' Every controller is offered, including ones already on this plan. A duplicate is refused
        ' only later, when CheckDoor runs on OK.
        cmd = New SqlCommand("Select TagName from Controller", conn)
        Dim myData As SqlDataReader = cmd.ExecuteReader()
        Do While myData.Read
            ' Only the text is added. From here on the door is identified by this tag name.
            Me.cboObject.Items.Add(myData("TagName").ToString)
        Loop
        myData.Close()
        conn.Close()
    End Sub
    ''' <summary>
    ''' Opens the selection popup listing every alarm point tag name. When OK is pressed, InsertZone
    ''' copies that point's controller and point number into ZonePlan.
    ''' </summary>
    Protected Sub BtnAddZone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAddZone.Click
        Me.ResetMSGBOx()
        PlanAction = "AddZone"
        Popup.ShowOnPageLoad = True
        Me.lblObject.Text = "Alarm Zone :"
        Me.cboObject.Items.Clear()
        Dim cmd As SqlCommand
        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()
        ' All alarm points are offered, and CheckZone refuses a duplicate when OK is pressed.
        cmd = New SqlCommand("Select TagName from AlarmPoints", conn)
        Dim myData As SqlDataReader = cmd.ExecuteReader()
        Do While myData.Read
            Me.cboObject.Items.Add(myData("TagName").ToString)
        Loop
        myData.Close()
        conn.Close()
    End Sub
    ''' <summary>
    ''' Lists only the zones already placed on this plan, for removal.
    ''' </summary>
    Protected Sub BtnDeleteZone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDeleteZone.Click
        Me.ResetMSGBOx()
        PlanAction = "DelZone"
        Popup.ShowOnPageLoad = True
        Me.lblObject.Text = "Alarm Zone :"
        Me.cboObject.Items.Clear()
        Dim cmd As SqlCommand
        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()
        ' The list is filtered by PlanTag, so it shows just the zones stored for the current plan.
        cmd = New SqlCommand("Select TagName from ZonePlan Where PlanTag=@PlanTag", conn)
        cmd.Parameters.AddWithValue("@PlanTag", "" & Session("PlanTag"))
        Dim myData As SqlDataReader = cmd.ExecuteReader()
        Do While myData.Read
            Me.cboObject.Items.Add(myData("TagName").ToString)
        Loop
        myData.Close()
        conn.Close()
    End Sub
    ''' <summary>
    ''' Lists only the doors already placed on this plan, for removal.
    ''' </summary>
    Protected Sub btnDelDoor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelDoor.Click
        Me.ResetMSGBOx()
        PlanAction = "DelDoor"
        Popup.ShowOnPageLoad = True
        Me.lblObject.Text = "Door :"
        Me.cboObject.Items.Clear()
        Dim cmd As SqlCommand
        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()
        ' The list is filtered by PlanTag, so it shows just the doors stored for the current plan.
        cmd = New SqlCommand("Select TagName from FloorPlan Where PlanTag=@PlanTag", conn)
        cmd.Parameters.AddWithValue("@PlanTag", "" & Session("PlanTag"))
        Dim myData As SqlDataReader = cmd.ExecuteReader()
        Do While myData.Read
            Me.cboObject.Items.Add(myData("TagName").ToString)
        Loop
        myData.Close()
        conn.Close()
    End Sub
    ''' <summary>
    ''' Carries out the action chosen by the last add or delete button, using the name picked in the
    ''' combo box. When the item is already on the plan, the error is shown, the page stays, and
    ''' nothing is saved.
    ''' </summary>
    Protected Sub btnOkObject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOkObject.Click
        ' Each branch either stops with a message in lblError or saves, changes a table and
        ' redirects. Response.Redirect ends the request, so nothing after it in the branch runs.
        Select Case PlanAction
            Case "AddDoor"
                ' Session("PlanTag") is converted to a String for the PlanName argument; a missing
                ' value arrives as Nothing and is matched as empty.
                If CheckDoor(Me.cboObject.Text, Session("PlanTag")) = True Then
                    ' The door message comes from the page's local resources as String1, while the
                    ' other types use fixed English text.
                    Me.lblError.Text = GetLocalResourceObject("String1").ToString
                    ' Exit Sub comes before any save, so positions dragged since the last save are
                    ' not written on this path.
                    Exit Sub
                Else
                    ' Positions are saved before the insert because the redirect rebuilds all
                    ' markers from the database, and any drag not yet saved would be lost.
                    Call Me.SavePlan()
                    Call Me.InsertDoor(Me.cboObject.Text)
                    ' Page_Init ran before this insert, so the page is reloaded to build the
                    ' marker set again with the new one included.
                    Response.Redirect("~/FloorPlanEdit.aspx")
                End If
            Case "DelDoor"
                ' Deletes have no duplicate check. A name with no matching row deletes nothing,
                ' and the page still saves and reloads.
                Call Me.SavePlan()
                Call Me.DeleteDoor(Me.cboObject.Text)
                Response.Redirect("~/FloorPlanEdit.aspx")
            Case "AddZone"
                ' CheckZone is given the combo text, the alarm point tag chosen in the popup.
                If CheckZone(Me.cboObject.Text, Session("PlanTag")) = True Then
                    Me.lblError.Text = "This alarm zone already exist in the floor plan."
                    Exit Sub
                Else
                    Call Me.SavePlan()
                    Call Me.InsertZone(Me.cboObject.Text)
                    Response.Redirect("~/FloorPlanEdit.aspx")
                End If
            Case "DelZone"
                Call Me.SavePlan()
                Call Me.DeleteZone(Me.cboObject.Text)
                Response.Redirect("~/FloorPlanEdit.aspx")
            Case "AddCam"
                ' The combo text is passed as both the name and the server argument.
                If CheckCam(Me.cboObject.Text, Me.cboObject.Text, Session("PlanTag")) = True Then
                    Me.lblError.Text = "This camera already exist in the floor plan."
                    Exit Sub
                Else
                    Call Me.SavePlan()
                    ' The combo's Value is stored as the camera server.
                    Call Me.InsertCam(Me.cboObject.Text, Me.cboObject.Value)
                    Response.Redirect("~/FloorPlanEdit.aspx")
                End If
            Case "DelCam"
                Call Me.SavePlan()
                ' DeleteCam needs both the combo's text and its Value to equal the stored name and
                ' server.
                Call Me.DeleteCam(Me.cboObject.Text, Me.cboObject.Value)
                Response.Redirect("~/FloorPlanEdit.aspx")
            Case "AddOutput"
                ' CheckOutput is given the chosen output name.
                If CheckOutput(Me.cboObject.Text, Session("PlanTag")) = True Then
                    Me.lblError.Text = "This output zone already exist in the floor plan."
                    Exit Sub
                Else
                    Call Me.SavePlan()
                    Call Me.InsertOutput(Me.cboObject.Text)
                    Response.Redirect("~/FloorPlanEdit.aspx")
                End If
            Case "DelOutput"
                Call Me.SavePlan()
                Call Me.DeleteOutput(Me.cboObject.Text)
                Response.Redirect("~/FloorPlanEdit.aspx")
            Case "AddInput"
                ' CheckInput is given the chosen input name.
                If CheckInput(Me.cboObject.Text, Session("PlanTag")) = True Then
                    Me.lblError.Text = "This input zone already exist in the floor plan."
                    Exit Sub
                Else
                    Call Me.SavePlan()
                    Call Me.InsertInput(Me.cboObject.Text)
                    Response.Redirect("~/FloorPlanEdit.aspx")
                End If
            Case "DelInput"
                Call Me.SavePlan()
                Call Me.DeleteInput(Me.cboObject.Text)
                Response.Redirect("~/FloorPlanEdit.aspx")
        End Select
    End Sub
    ''' <summary>
    ''' Returns True when the given plan already has a CamPlan row with this camera name. A missing
    ''' name or plan is matched as an empty string.
    ''' </summary>
    Protected Function CheckCam(ByVal camname As String, ByVal camserver As String, ByVal PlanName As String) As Boolean
        Dim bStatus As Boolean = False
        Dim cmd As SqlCommand
        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()
        cmd = New SqlCommand("Select CamName from CamPlan Where PlanTag=@PlanTag And CamName=@CamName", conn)
        ' If() turns a Nothing argument into an empty string before it is used as a parameter
        ' value.
        cmd.Parameters.AddWithValue("@PlanTag", If(PlanName, ""))
        cmd.Parameters.AddWithValue("@CamName", If(camname, ""))
        Dim myData As SqlDataReader = cmd.ExecuteReader()
        ' One row is enough to answer, so the reader is closed without reading any further rows.
        If myData.Read Then
            bStatus = True
        End If
        myData.Close()
        conn.Close()
        Return bStatus
    End Function
    ''' <summary>
    ''' True when the door tag is already on the given plan. A missing name or plan is matched as an
    ''' empty string.
    ''' </summary>
    Protected Function CheckDoor(ByVal doorname As String, ByVal PlanName As String) As Boolean
        Dim bStatus As Boolean = False
        Dim cmd As SqlCommand
        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()
        ' Select * is used only to test whether any row exists; no column is read.
        cmd = New SqlCommand("Select * from FloorPlan Where PlanTag=@PlanTag And TagName=@TagName", conn)
        cmd.Parameters.AddWithValue("@PlanTag", If(PlanName, ""))
        cmd.Parameters.AddWithValue("@TagName", If(doorname, ""))
        Dim myData As SqlDataReader = cmd.ExecuteReader()
        If myData.Read Then
            bStatus = True
        End If
        myData.Close()
        conn.Close()
        Return bStatus
    End Function
    ''' <summary>
    ''' Returns True when the query finds a ZonePlan row with this tag name. A missing name is
    ''' matched as an empty string.
    ''' </summary>
    Protected Function CheckZone(ByVal zonename As String, ByVal PlanName As String) As Boolean
        Dim bStatus As Boolean = False
        Dim cmd As SqlCommand
        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()
        cmd = New SqlCommand("Select * from ZonePlan Where TagName=@TagName", conn)
        cmd.Parameters.AddWithValue("@TagName", If(zonename, ""))
        Dim myData As SqlDataReader = cmd.ExecuteReader()
        If myData.Read Then
            bStatus = True
        End If
        myData.Close()
        conn.Close()
        Return bStatus
    End Function
    ''' <summary>
    ''' Returns True when the query finds an OutputPlan row with this output name. A missing name is
    ''' matched as an empty string.
    ''' </summary>
    Protected Function CheckOutput(ByVal zonename As String, ByVal PlanName As String) As Boolean
        Dim bStatus As Boolean = False
        Dim cmd As SqlCommand
        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()
        cmd = New SqlCommand("Select * from OutputPlan Where OutputName=@OutputName", conn)
        cmd.Parameters.AddWithValue("@OutputName", If(zonename, ""))
        Dim myData As SqlDataReader = cmd.ExecuteReader()
        If myData.Read Then
            bStatus = True
        End If
        myData.Close()
        conn.Close()
        Return bStatus
    End Function
    ''' <summary>
    ''' Returns True when the query finds an InputPlan row with this input name. A missing name is
    ''' matched as an empty string.
    ''' </summary>
    Protected Function CheckInput(ByVal zonename As String, ByVal PlanName As String) As Boolean
        Dim bStatus As Boolean = False
        Dim cmd As SqlCommand
        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()
        cmd = New SqlCommand("Select * from InputPlan Where InputName=@InputName", conn)
        cmd.Parameters.AddWithValue("@InputName", If(zonename, ""))
        Dim myData As SqlDataReader = cmd.ExecuteReader()
        If myData.Read Then
            bStatus = True
        End If
        myData.Close()
        conn.Close()
        Return bStatus
    End Function
    ''' <summary>
    ''' Clears the previous error before a new popup opens.
    ''' </summary>
    Protected Sub ResetMSGBOx()
        Me.lblError.Text = ""
    End Sub
    ''' <summary>
    ''' Writes the current Top and Left of every marker back to its row. Controls that are not
    ''' popups, or whose FooterText is none of the five types, are skipped.
    ''' </summary>
    Protected Sub SavePlan()
        Dim sControl As Control
        Dim sTemp As String = ""
        ' Only the direct children of MapPanel are visited, which is where the five Show methods
        ' put every marker.
        For Each sControl In MapPanel.Controls
            ' The TypeOf test skips any other control MapPanel holds, so only popup markers are
            ' cast and read.
            If TypeOf sControl Is ASPxPopupControl Then
                sTemp = CType(sControl, ASPxPopupControl).ID
                ' FooterText picks the update method, and each update method strips its own prefix
                ' from the ID, so the text and the prefix must agree for each type.
                If CType(sControl, ASPxPopupControl).FooterText = "DOOR" Then
                    ' Each update opens a separate connection. A plan with 20 markers runs 20
                    ' separate UPDATE statements, with no shared transaction between them.
                    Call UpdateDoor(CType(sControl, ASPxPopupControl).ID, CType(sControl, ASPxPopupControl).Top, CType(sControl, ASPxPopupControl).Left)
                ElseIf CType(sControl, ASPxPopupControl).FooterText = "ZONE" Then
                    Call UpdateZone(CType(sControl, ASPxPopupControl).ID, CType(sControl, ASPxPopupControl).Top, CType(sControl, ASPxPopupControl).Left)
                ElseIf CType(sControl, ASPxPopupControl).FooterText = "CAM" Then
                    Call UpdateCam(CType(sControl, ASPxPopupControl).ID, CType(sControl, ASPxPopupControl).Top, CType(sControl, ASPxPopupControl).Left)
                ElseIf CType(sControl, ASPxPopupControl).FooterText = "OUTPUT" Then
                    Call UpdateOutput(CType(sControl, ASPxPopupControl).ID, CType(sControl, ASPxPopupControl).Top, CType(sControl, ASPxPopupControl).Left)
                ElseIf CType(sControl, ASPxPopupControl).FooterText = "INPUT" Then
                    Call UpdateInput(CType(sControl, ASPxPopupControl).ID, CType(sControl, ASPxPopupControl).Top, CType(sControl, ASPxPopupControl).Left)
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Writes a door marker's position to its FloorPlan row. tagname arrives as the control ID,
    ''' such as "DOOR17".
    ''' </summary>
    Private Function UpdateDoor(ByVal tagname As String, ByVal top As Integer, ByVal left As Integer) As Boolean
        ' "DOOR17" becomes "17", the row ID passed to the WHERE clause.
        tagname = tagname.Replace("DOOR", "")
        Dim StrSQL As String = ""
        StrSQL = "Update FloorPlan Set "
        ' Top is written to DoorX and Left to DoorY, the same pairing ShowDoor reads back.
        StrSQL &= "DoorX = @Top,"
        StrSQL &= "DoorY = @Left"
        ' Only the row with this ID changes. If the row was deleted in the meantime, no row is
        ' updated and no error is raised.
        StrSQL &= " Where ID = @ID"
        Dim sqlCmd As SqlCommand
        Dim sql As SqlConnection
        sql = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        sql.Open()
        sqlCmd = New SqlCommand(StrSQL, sql)
        ' Positions are passed as integer parameters; only the fixed column names are joined into
        ' the SQL text.
        sqlCmd.Parameters.AddWithValue("@Top", top)
        sqlCmd.Parameters.AddWithValue("@Left", left)
        sqlCmd.Parameters.AddWithValue("@ID", tagname)
        sqlCmd.ExecuteNonQuery()
        ' The command and connection are disposed after every single update, so no connection is
        ' held across calls from SavePlan.
        sqlCmd.Dispose()
        sql.Close()
        sql.Dispose()
    End Function
    ''' <summary>
    ''' Writes a zone marker's position to its ZonePlan row, with Top in zoneX and Left in zoneY.
    ''' </summary>
    Private Function UpdateZone(ByVal tagname As String, ByVal top As Integer, ByVal left As Integer) As Boolean
        ' Same prefix rule as UpdateDoor, here with "ZONE"; the prefix must match the one given in
        ' ShowZone.
        tagname = tagname.Replace("ZONE", "")
        Dim StrSQL As String = ""
        StrSQL = "Update ZonePlan Set "
        StrSQL &= "zoneX = @Top,"
        StrSQL &= "zoneY = @Left"
        StrSQL &= " Where ID = @ID"
        Dim sqlCmd As SqlCommand
        Dim sql As SqlConnection
        sql = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        sql.Open()
        sqlCmd = New SqlCommand(StrSQL, sql)
        sqlCmd.Parameters.AddWithValue("@Top", top)
        sqlCmd.Parameters.AddWithValue("@Left", left)
        sqlCmd.Parameters.AddWithValue("@ID", tagname)
        sqlCmd.ExecuteNonQuery()
        sqlCmd.Dispose()
        sql.Close()
        sql.Dispose()
    End Function
    ''' <summary>
    ''' Writes an output marker's position to its OutputPlan row; for example, "OUTPUT8" updates row
    ''' 8.
    ''' </summary>
    Private Function UpdateOutput(ByVal tagname As String, ByVal top As Integer, ByVal left As Integer) As Boolean
        tagname = tagname.Replace("OUTPUT", "")
        Dim StrSQL As String = ""
        StrSQL = "Update OutputPlan Set "
        StrSQL &= "zoneX = @Top,"
        StrSQL &= "zoneY = @Left"
        StrSQL &= " Where ID = @ID"
        Dim sqlCmd As SqlCommand
        Dim sql As SqlConnection
        sql = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        sql.Open()
        sqlCmd = New SqlCommand(StrSQL, sql)
        sqlCmd.Parameters.AddWithValue("@Top", top)
        sqlCmd.Parameters.AddWithValue("@Left", left)
        sqlCmd.Parameters.AddWithValue("@ID", tagname)
        sqlCmd.ExecuteNonQuery()
        sqlCmd.Dispose()
        sql.Close()
        sql.Dispose()
    End Function
    ''' <summary>
    ''' Writes an input marker's position to its InputPlan row; for example, "INPUT4" updates row 4.
    ''' </summary>
    Private Function UpdateInput(ByVal tagname As String, ByVal top As Integer, ByVal left As Integer) As Boolean
        tagname = tagname.Replace("INPUT", "")
        Dim StrSQL As String = ""
        StrSQL = "Update InputPlan Set "
        StrSQL &= "zoneX = @Top,"
        StrSQL &= "zoneY = @Left"
        StrSQL &= " Where ID = @ID"
        Dim sqlCmd As SqlCommand
        Dim sql As SqlConnection
        sql = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        sql.Open()
        sqlCmd = New SqlCommand(StrSQL, sql)
        sqlCmd.Parameters.AddWithValue("@Top", top)
        sqlCmd.Parameters.AddWithValue("@Left", left)
        sqlCmd.Parameters.AddWithValue("@ID", tagname)
        sqlCmd.ExecuteNonQuery()
        sqlCmd.Dispose()
        sql.Close()
        sql.Dispose()
    End Function
    ''' <summary>
    ''' Writes a camera marker's position to its CamPlan row; for example, "CAM3" updates row 3.
    ''' </summary>
    Private Function UpdateCam(ByVal tagname As String, ByVal top As Integer, ByVal left As Integer) As Boolean
        tagname = tagname.Replace("CAM", "")
        Dim StrSQL As String = ""
        StrSQL = "Update CamPlan Set "
        StrSQL &= "zoneX = @Top,"
        StrSQL &= "zoneY = @Left"
        StrSQL &= " Where ID = @ID"
        Dim sqlCmd As SqlCommand
        Dim sql As SqlConnection
        sql = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        sql.Open()
        sqlCmd = New SqlCommand(StrSQL, sql)
        sqlCmd.Parameters.AddWithValue("@Top", top)
        sqlCmd.Parameters.AddWithValue("@Left", left)
        sqlCmd.Parameters.AddWithValue("@ID", tagname)
        sqlCmd.ExecuteNonQuery()
        sqlCmd.Dispose()
        sql.Close()
        sql.Dispose()
    End Function
    'Door
    Private Sub InsertDoor(ByVal tagname As String)
        Dim StrSQL As String = ""
        ' Adds a FloorPlan row for the chosen controller tag on the current plan. Type is given 0
        ' along with the two position columns.
        StrSQL = "Insert into FloorPlan(TagName,DoorX,DoorY,Type,Workstation,PlanTag) "
        StrSQL &= "VALUES (@TagName,"
        ' New doors start at 0,0, the top left of the plan, until they are moved and saved.
        StrSQL &= "" & 0 & ","
        StrSQL &= "" & 0 & ","
        StrSQL &= "" & 0 & ","
        ' Workstation gets the text '0', while the other columns get the number 0.
        StrSQL &= "'" & 0 & "',"
        ' Only the tag name and the plan tag are parameters. The zeros are literal text joined
        ' into the statement.
        StrSQL &= "@PlanTag)"
        Dim sqlCmd As SqlCommand
        Dim sql As SqlConnection
        sql = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        sql.Open()
        sqlCmd = New SqlCommand(StrSQL, sql)
        ' If() stores an empty string when no tag name was chosen.
        sqlCmd.Parameters.AddWithValue("@TagName", If(tagname, ""))
        ' Concatenating with "" turns a missing PlanTag into an empty string, the same rule every
        ' query on this page uses.
        sqlCmd.Parameters.AddWithValue("@PlanTag", "" & Session("PlanTag"))
        sqlCmd.ExecuteNonQuery()
        sqlCmd.Dispose()
        sql.Close()
        sql.Dispose()
    End Sub
    ''' <summary>
    ''' Removes the FloorPlan rows on the current plan whose TagName equals the chosen name. Rows
    ''' with that tag on other plans stay.
    ''' </summary>
    Private Sub DeleteDoor(ByVal tagname As String)
        Dim StrSQL As String = ""
        StrSQL = "Delete From FloorPlan Where TagName = @TagName And PlanTag = @PlanTag"
        Dim sqlCmd As SqlCommand
        Dim sql As SqlConnection
        sql = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        sql.Open()
        sqlCmd = New SqlCommand(StrSQL, sql)
        sqlCmd.Parameters.AddWithValue("@TagName", If(tagname, ""))
        sqlCmd.Parameters.AddWithValue("@PlanTag", "" & Session("PlanTag"))
        sqlCmd.ExecuteNonQuery()
        sqlCmd.Dispose()
        sql.Close()
        sql.Dispose()
    End Sub
    'CAM
    Private Sub InsertCam(ByVal camname As String, ByVal camserver As String)
        Dim StrSQL As String = ""
        ' New cameras are placed at 0,0 like the other types.
        StrSQL = "Insert into CamPlan(CamName,CamServer,ZoneX,ZoneY,PlanTag) "
        ' The camera name and server are parameters. The two zero positions are literal text in
        ' the statement.
        StrSQL &= "VALUES (@CamName,"
        StrSQL &= "@CamServer,"
        StrSQL &= "" & 0 & ","
        StrSQL &= "" & 0 & ","
        StrSQL &= "@PlanTag)"
        Dim sqlCmd As SqlCommand
        Dim sql As SqlConnection
        sql = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        sql.Open()
        sqlCmd = New SqlCommand(StrSQL, sql)
        sqlCmd.Parameters.AddWithValue("@CamName", If(camname, ""))
        sqlCmd.Parameters.AddWithValue("@CamServer", If(camserver, ""))
        sqlCmd.Parameters.AddWithValue("@PlanTag", "" & Session("PlanTag"))
        sqlCmd.ExecuteNonQuery()
        sqlCmd.Dispose()
        sql.Close()
        sql.Dispose()
    End Sub
    ''' <summary>
    ''' Removes a camera from the current plan. If the server argument does not equal the stored
    ''' CamServer, no row is deleted.
    ''' </summary>
    Private Sub DeleteCam(ByVal camname As String, ByVal camserver As String)
        Dim StrSQL As String = ""
        ' A camera row is removed from this plan only when both name and server match.
        StrSQL = "Delete From CamPlan Where CamName = @CamName AND CamServer = @CamServer AND PlanTag = @PlanTag"
        Dim sqlCmd As SqlCommand
        Dim sql As SqlConnection
        sql = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        sql.Open()
        sqlCmd = New SqlCommand(StrSQL, sql)
        sqlCmd.Parameters.AddWithValue("@CamName", If(camname, ""))
        sqlCmd.Parameters.AddWithValue("@CamServer", If(camserver, ""))
        sqlCmd.Parameters.AddWithValue("@PlanTag", "" & Session("PlanTag"))
        sqlCmd.ExecuteNonQuery()
        sqlCmd.Dispose()
        sql.Close()
        sql.Dispose()
    End Sub
    'ZONE
    Private Sub InsertZone(ByVal tagname As String)
        Dim StrSQL As String = ""
        ' A new zone is stored with the alarm point's controller and point number and placed at
        ' 0,0 on the current plan.
        StrSQL = "Insert into ZonePlan(TagName,Controller,PointNo,ZoneX,ZoneY,PlanTag) "
        StrSQL &= "VALUES (@TagName,"
        StrSQL &= "@Controller,"
        StrSQL &= "@PointNo,"
        StrSQL &= "" & 0 & ","
        StrSQL &= "" & 0 & ","
        StrSQL &= "@PlanTag)"
        Dim sqlCmd As SqlCommand
        Dim sql As SqlConnection
        sql = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        sql.Open()
        sqlCmd = New SqlCommand(StrSQL, sql)
        sqlCmd.Parameters.AddWithValue("@TagName", If(tagname, ""))
        ' Controller and point number are copied from the AlarmPoints row of the same name at the
        ' moment the zone is added.
        sqlCmd.Parameters.AddWithValue("@Controller", Me.GetController(tagname))
        ' GetPoint returns an empty string when no AlarmPoints row has this name, and that empty
        ' string is what gets stored.
        sqlCmd.Parameters.AddWithValue("@PointNo", Me.GetPoint(tagname))
        sqlCmd.Parameters.AddWithValue("@PlanTag", "" & Session("PlanTag"))
        sqlCmd.ExecuteNonQuery()
        sqlCmd.Dispose()
        sql.Close()
        sql.Dispose()
    End Sub
    ''' <summary>
    ''' Adds an OutputPlan row at 0,0. The controller comes from the TagName column and the point
    ''' number from OutputPoint, both from the tblIOOutput row with this name.
    ''' </summary>
    Private Sub InsertOutput(ByVal tagname As String)
        Dim StrSQL As String = ""
        StrSQL = "Insert into OutputPlan(OutputName,Controller,PointNo,ZoneX,ZoneY,PlanTag) "
        StrSQL &= "VALUES (@OutputName,"
        StrSQL &= "@Controller,"
        StrSQL &= "@PointNo,"
        StrSQL &= "" & 0 & ","
        StrSQL &= "" & 0 & ","
        StrSQL &= "@PlanTag)"
        Dim sqlCmd As SqlCommand
        Dim sql As SqlConnection
        sql = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        sql.Open()
        sqlCmd = New SqlCommand(StrSQL, sql)
        sqlCmd.Parameters.AddWithValue("@OutputName", If(tagname, ""))
        ' GetControllerOutput returns an empty string when no tblIOOutput row matches, and that
        ' empty string is stored.
        sqlCmd.Parameters.AddWithValue("@Controller", Me.GetControllerOutput(tagname))
        sqlCmd.Parameters.AddWithValue("@PointNo", Me.GetOutputPoint(tagname))
        sqlCmd.Parameters.AddWithValue("@PlanTag", "" & Session("PlanTag"))
        sqlCmd.ExecuteNonQuery()
        sqlCmd.Dispose()
        sql.Close()
        sql.Dispose()
    End Sub
    ''' <summary>
    ''' Adds an InputPlan row at 0,0. The controller comes from the TagName column and the point
    ''' number from InputPoint, both from the tblIOInput row with this name.
    ''' </summary>
    Private Sub InsertInput(ByVal tagname As String)
        Dim StrSQL As String = ""
        StrSQL = "Insert into InputPlan(InputName,Controller,PointNo,ZoneX,ZoneY,PlanTag) "
        StrSQL &= "VALUES (@InputName,"
        StrSQL &= "@Controller,"
        StrSQL &= "@PointNo,"
        StrSQL &= "" & 0 & ","
        StrSQL &= "" & 0 & ","
        StrSQL &= "@PlanTag)"
        Dim sqlCmd As SqlCommand
        Dim sql As SqlConnection
        sql = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        sql.Open()
        sqlCmd = New SqlCommand(StrSQL, sql)
        sqlCmd.Parameters.AddWithValue("@InputName", If(tagname, ""))
        ' GetControllerInput returns an empty string when no tblIOInput row matches, and that
        ' empty string is stored.
        sqlCmd.Parameters.AddWithValue("@Controller", Me.GetControllerInput(tagname))
        sqlCmd.Parameters.AddWithValue("@PointNo", Me.GetInputPoint(tagname))
        sqlCmd.Parameters.AddWithValue("@PlanTag", "" & Session("PlanTag"))
        sqlCmd.ExecuteNonQuery()
        sqlCmd.Dispose()
        sql.Close()
        sql.Dispose()
    End Sub
    ''' <summary>
    ''' Returns the PointNo of the named alarm point, or an empty string when none is found, and the
    ''' insert then stores that empty string.
    ''' </summary>
    Private Function GetPoint(ByVal tagname As String) As String
        Dim cmd As SqlCommand
        Dim conn As SqlConnection
        Dim result As String = ""
        conn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()
        ' The alarm point is looked up by tag name, the same text the user chose in the popup.
        cmd = New SqlCommand("Select * from AlarmPoints Where TagName=@TagName", conn)
        cmd.Parameters.AddWithValue("@TagName", If(tagname, ""))
        Dim myData As SqlDataReader = cmd.ExecuteReader()
        ' When several AlarmPoints rows share the name, only the first one returned is used.
        If myData.Read Then
            result = myData("PointNo").ToString
        End If
        myData.Close()
        conn.Close()
        Return result
    End Function
    ''' <summary>
    ''' Returns the Controller column of the first AlarmPoints row with this tag name, or an empty
    ''' string when none is found.
    ''' </summary>
    Private Function GetController(ByVal tagname As String) As String
        Dim cmd As SqlCommand
        Dim conn As SqlConnection
        Dim result As String = ""
        conn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()
        cmd = New SqlCommand("Select * from AlarmPoints Where TagName=@TagName", conn)
        cmd.Parameters.AddWithValue("@TagName", If(tagname, ""))
        Dim myData As SqlDataReader = cmd.ExecuteReader()
        If myData.Read Then
            result = myData("Controller").ToString
        End If
        myData.Close()
        conn.Close()
        Return result
    End Function
    ''' <summary>
    ''' Returns the OutputPoint column of the first tblIOOutput row with this output name, or an
    ''' empty string when none is found.
    ''' </summary>
    Private Function GetOutputPoint(ByVal tagname As String) As String
        Dim cmd As SqlCommand
        Dim conn As SqlConnection
        Dim result As String = ""
        conn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()
        cmd = New SqlCommand("Select * from tblIOOutput Where OutputName=@OutputName", conn)
        cmd.Parameters.AddWithValue("@OutputName", If(tagname, ""))
        Dim myData As SqlDataReader = cmd.ExecuteReader()
        If myData.Read Then
            result = myData("OutputPoint").ToString
        End If
        myData.Close()
        conn.Close()
        Return result
    End Function
    ''' <summary>
    ''' The controller of an output is the TagName column of its tblIOOutput row, or an empty string
    ''' when the name is not found.
    ''' </summary>
    Private Function GetControllerOutput(ByVal tagname As String) As String
        Dim cmd As SqlCommand
        Dim conn As SqlConnection
        Dim result As String = ""
        conn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()
        cmd = New SqlCommand("Select * from tblIOOutput Where OutputName=@OutputName", conn)
        cmd.Parameters.AddWithValue("@OutputName", If(tagname, ""))
        Dim myData As SqlDataReader = cmd.ExecuteReader()
        If myData.Read Then
            result = myData("TagName").ToString
        End If
        myData.Close()
        conn.Close()
        Return result
    End Function
    ''' <summary>
    ''' Returns the InputPoint column of the first tblIOInput row with this input name, or an empty
    ''' string when none is found.
    ''' </summary>
    Private Function GetInputPoint(ByVal tagname As String) As String
        Dim cmd As SqlCommand
        Dim conn As SqlConnection
        Dim result As String = ""
        conn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()
        cmd = New SqlCommand("Select * from tblIOInput Where InputName=@InputName", conn)
        cmd.Parameters.AddWithValue("@InputName", If(tagname, ""))
        Dim myData As SqlDataReader = cmd.ExecuteReader()
        If myData.Read Then
            result = myData("InputPoint").ToString
        End If
        myData.Close()
        conn.Close()
        Return result
    End Function
    ''' <summary>
    ''' The controller of an input is the TagName column of its tblIOInput row, or an empty string
    ''' when the name is not found.
    ''' </summary>
    Private Function GetControllerInput(ByVal tagname As String) As String
        Dim cmd As SqlCommand
        Dim conn As SqlConnection
        Dim result As String = ""
        conn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()
        cmd = New SqlCommand("Select * from tblIOInput Where InputName=@InputName", conn)
        cmd.Parameters.AddWithValue("@InputName", If(tagname, ""))
        Dim myData As SqlDataReader = cmd.ExecuteReader()
        If myData.Read Then
            result = myData("TagName").ToString
        End If
        myData.Close()
        conn.Close()
        Return result
    End Function
    ''' <summary>
    ''' Removes the ZonePlan rows whose TagName equals the chosen name. A missing name is matched as
    ''' an empty string.
    ''' </summary>
    Private Sub DeleteZone(ByVal tagname As String)
        Dim StrSQL As String = ""
        StrSQL = "Delete From ZonePlan Where TagName = @TagName"
        Dim sqlCmd As SqlCommand
        Dim sql As SqlConnection
        sql = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        sql.Open()
        sqlCmd = New SqlCommand(StrSQL, sql)
        sqlCmd.Parameters.AddWithValue("@TagName", If(tagname, ""))
        sqlCmd.ExecuteNonQuery()
        sqlCmd.Dispose()
        sql.Close()
        sql.Dispose()
    End Sub
    ''' <summary>
    ''' Removes the OutputPlan rows whose OutputName equals the chosen name.
    ''' </summary>
    Private Sub DeleteOutput(ByVal tagname As String)
        Dim StrSQL As String = ""
        StrSQL = "Delete From OutputPlan Where OutputName = @OutputName"
        Dim sqlCmd As SqlCommand
        Dim sql As SqlConnection
        sql = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        sql.Open()
        sqlCmd = New SqlCommand(StrSQL, sql)
        sqlCmd.Parameters.AddWithValue("@OutputName", If(tagname, ""))
        sqlCmd.ExecuteNonQuery()
        sqlCmd.Dispose()
        sql.Close()
        sql.Dispose()
    End Sub
    ''' <summary>
    ''' Removes the InputPlan rows whose InputName equals the chosen name.
    ''' </summary>
    Private Sub DeleteInput(ByVal tagname As String)
        Dim StrSQL As String = ""
        StrSQL = "Delete From InputPlan Where InputName = @InputName"
        Dim sqlCmd As SqlCommand
        Dim sql As SqlConnection
        sql = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        sql.Open()
        sqlCmd = New SqlCommand(StrSQL, sql)
        sqlCmd.Parameters.AddWithValue("@InputName", If(tagname, ""))
        sqlCmd.ExecuteNonQuery()
        sqlCmd.Dispose()
        sql.Close()
        sql.Dispose()
    End Sub
    ''' <summary>
    ''' Saves all marker positions, then reloads so they are shown as stored.
    ''' </summary>
    Protected Sub BtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSave.Click
        Call Me.SavePlan()
        ' Redirecting to the same page turns the next request into a plain first request.
        ' Page_Load then sets the captions again, and Page_Init rebuilds every marker from the
        ' saved rows.
        Response.Redirect("~/FloorPlanEdit.aspx")
    End Sub
    ''' <summary>
    ''' Opens the selection popup listing every camera in Table16. CheckCam refuses a camera already
    ''' on this plan when OK is pressed.
    ''' </summary>
    Protected Sub btnAddCam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddCam.Click
        Me.ResetMSGBOx()
        PlanAction = "AddCam"
        Popup.ShowOnPageLoad = True
        Me.lblObject.Text = "Camera :"
        Me.cboObject.Items.Clear()
        Dim cmd As SqlCommand
        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()
        cmd = New SqlCommand("Select Table16_01,Table16_02 from Table16", conn)
        Dim myData As SqlDataReader = cmd.ExecuteReader()
        Do While myData.Read
            ' Table16_02 becomes the item text, which is later stored and matched as CamName.
            Me.cboObject.Items.Add(myData("Table16_02").ToString)
        Loop
        myData.Close()
        conn.Close()
    End Sub
    ''' <summary>
    ''' Lists every camera in Table16, not only those placed on this plan.
    ''' </summary>
    Protected Sub btnDelCam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelCam.Click
        Me.ResetMSGBOx()
        PlanAction = "DelCam"
        Popup.ShowOnPageLoad = True
        Me.lblObject.Text = "Camera :"
        Me.cboObject.Items.Clear()
        Dim cmd As SqlCommand
        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()
        cmd = New SqlCommand("Select Table16_01,Table16_02 from Table16", conn)
        Dim myData As SqlDataReader = cmd.ExecuteReader()
        Do While myData.Read
            ' The item text has to equal the CamName stored in CamPlan; otherwise DeleteCam
            ' matches no row.
            Me.cboObject.Items.Add(myData("Table16_02").ToString)
        Loop
        myData.Close()
        conn.Close()
    End Sub
    ''' <summary>
    ''' Opens the selection popup listing output names from tblIOOutput. CheckOutput refuses a
    ''' duplicate when OK is pressed.
    ''' </summary>
    Protected Sub btnAddOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddOutput.Click
        Me.ResetMSGBOx()
        PlanAction = "AddOutput"
        Popup.ShowOnPageLoad = True
        Me.lblObject.Text = "Output Point :"
        Me.cboObject.Items.Clear()
        Dim cmd As SqlCommand
        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()
        ' Rows with an empty OutputName are left out of the list.
        cmd = New SqlCommand("Select OutputName,OutputPoint from tblIOOutput where OutputName <> '' ", conn)
        Dim myData As SqlDataReader = cmd.ExecuteReader()
        Do While myData.Read
            Me.cboObject.Items.Add(myData("OutputName").ToString)
        Loop
        myData.Close()
        conn.Close()
    End Sub
    ''' <summary>
    ''' Opens the selection popup listing the outputs stored for the current plan, for removal.
    ''' </summary>
    Protected Sub btnDelOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelOutput.Click
        Me.ResetMSGBOx()
        PlanAction = "DelOutput"
        Popup.ShowOnPageLoad = True
        Me.lblObject.Text = "Output :"
        Me.cboObject.Items.Clear()
        Dim cmd As SqlCommand
        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()
        cmd = New SqlCommand("Select OutputName from OutputPlan Where PlanTag=@PlanTag", conn)
        cmd.Parameters.AddWithValue("@PlanTag", "" & Session("PlanTag"))
        Dim myData As SqlDataReader = cmd.ExecuteReader()
        Do While myData.Read
            Me.cboObject.Items.Add(myData("OutputName").ToString)
        Loop
        myData.Close()
        conn.Close()
    End Sub
    ''' <summary>
    ''' Opens the selection popup listing input names from tblIOInput. CheckInput refuses a
    ''' duplicate when OK is pressed.
    ''' </summary>
    Protected Sub btnAddInput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddInput.Click
        Me.ResetMSGBOx()
        PlanAction = "AddInput"
        Popup.ShowOnPageLoad = True
        Me.lblObject.Text = "Input Point :"
        Me.cboObject.Items.Clear()
        Dim cmd As SqlCommand
        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()
        ' Rows with an empty InputName are left out of the list.
        cmd = New SqlCommand("Select InputName,InputPoint from tblIOInput where InputName <> '' ", conn)
        Dim myData As SqlDataReader = cmd.ExecuteReader()
        Do While myData.Read
            Me.cboObject.Items.Add(myData("InputName").ToString)
        Loop
        myData.Close()
        conn.Close()
    End Sub
    ''' <summary>
    ''' Opens the selection popup listing the inputs stored for the current plan, for removal.
    ''' </summary>
    Protected Sub btnDelInput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelInput.Click
        Me.ResetMSGBOx()
        PlanAction = "DelInput"
        Popup.ShowOnPageLoad = True
        Me.lblObject.Text = "Input :"
        Me.cboObject.Items.Clear()
        Dim cmd As SqlCommand
        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()
        cmd = New SqlCommand("Select InputName from InputPlan Where PlanTag=@PlanTag", conn)
        cmd.Parameters.AddWithValue("@PlanTag", "" & Session("PlanTag"))
        Dim myData As SqlDataReader = cmd.ExecuteReader()
        Do While myData.Read
            Me.cboObject.Items.Add(myData("InputName").ToString)
        Loop
        myData.Close()
        conn.Close()
    End Sub
End Class
