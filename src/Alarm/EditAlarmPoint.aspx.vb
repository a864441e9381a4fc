' Adds or edits one row of the AlarmPoints table, choosing the mode from Session("APAction"):
' "Edit" or "Add", with any other value redirecting home. On the first request the controller list
' is filled from AlarmParameters. Then either the row named by Session("TagName") is shown, or a
' next point number is proposed. The selected controller's unit number and description are looked
' up in the Controller table, and the callback panel repeats that lookup when the controller
' changes. Saving rejects a duplicate tag name or a duplicate point number on the same controller,
' then runs an UPDATE or INSERT, clears both session values and writes a script offering the
' download page.
#Region "Imports"

Imports System
Imports System.Configuration
Imports System.Web
Imports System.Web.Profile
Imports DevExpress.Web.ASPxEditors
Imports DevExpress.Web.ASPxClasses
Imports DevExpress.Web.ASPxGridView
Imports DevExpress.Web.Data
Imports System.Data.SqlClient
#End Region ' Imports

Partial Public Class EditAlarmPoint
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

#Region "Utility Methods & Properties"

    ''' <summary>
    ''' Typed access to the request's profile, cast to DefaultProfile.
    ''' </summary>
    Protected ReadOnly Property Profile() As DefaultProfile
        Get
            Return CType(Context.Profile, DefaultProfile)
        End Get
    End Property

    Protected ReadOnly Property ApplicationInstance() As HttpApplication
        Get
            Return Context.ApplicationInstance
        End Get
    End Property

    ''' <summary>
    ''' The culture comes from Session("DL"). A missing value compares equal to "" in VB, so a
    ''' missing or empty value both fall back to en-US. The UI culture set here decides which local
    ''' resource strings GetLocalResourceObject returns in BtnEdit_Click.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim Language As String
        If Not Session("DL") = "" Then
            Language = Session("DL").ToString
        Else
            Language = "en-US"
        End If
        Me.UICulture = Language
        Me.Culture = Language
        ' CreateSpecificCulture turns a neutral name such as "en" into a specific one such as
        ' "en-US", which the formatting culture needs; the UI culture can stay neutral.
        System.Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.CreateSpecificCulture(Language)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(Language)
        MyBase.InitializeCulture()
    End Sub
#End Region

    Protected Sub Page_Load(ByVal sender As Object, _
                            ByVal e As System.EventArgs) Handles Me.Load
        If IsCallback Then

        End If
        ' Controls are filled from the database only on the first request, not on postbacks.
        If Not Page.IsPostBack Then
            '---Load Controller
            LoadController()

            ' The parameterless LoadController must run first: ShowData sets cboController.Text to
            ' one of the listed controllers, and GetPointNo uses the first entry that
            ' LoadController selects.
            Select Case Session("APAction")
                Case "Edit"
                    ShowData()
                    ' While editing, the point number box is disabled, yet CheckPoint and the
                    ' UPDATE still read its value.
                    txtAlarmPointNo.Enabled = False

                Case "Add"
                    ' In Add mode the number is proposed for the first controller in the list, and
                    ' then that controller's unit and description are shown.
                    GetPointNo()
                    '---Load Controller
                    LoadController(cboController.Text)

                Case Else
                    ' Any other value, including the empty string left after a save, sends the
                    ' user to Default.aspx.
                    Response.Redirect("~/Default.aspx")
            End Select
        End If
    End Sub

    ''' <summary>
    ''' The client passes the chosen controller's tag name as the callback parameter. Only the unit
    ''' number and description are refreshed; the point number is not recomputed.
    ''' </summary>
    Protected Sub ASPxCallbackPanel1_Callback(ByVal source As Object, ByVal e As CallbackEventArgsBase) Handles ASPxCallbackPanel1.Callback
        LoadController(e.Parameter)

    End Sub

    ''' <summary>
    ''' Looks up one Controller row by TagName and fills the unit number and description. If no row
    ''' matches, or any exception occurs, both boxes keep their previous text.
    ''' </summary>
    Protected Sub LoadController(ByVal ID As String)
        Try
            Dim _SqlCmd As SqlCommand
            Dim _sqlConnection As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            _sqlConnection.Open()
            _SqlCmd = New SqlCommand("Select * from Controller WHere TagName=@TagName", _sqlConnection)
            ' Appending "" turns a Nothing argument into an empty string, so the parameter always
            ' has a value.
            _SqlCmd.Parameters.AddWithValue("@TagName", ID & "")
            Dim _Dr As SqlDataReader
            _Dr = _SqlCmd.ExecuteReader
            If _Dr.Read Then
                ' Val reads the leading digits and Format pads them to two places: "3" gives "03",
                ' "12" stays "12", and text without leading digits gives "00".
                txtUnitNo.Text = Format(Val(_Dr("UnitNo").ToString), "00")
                txtDesc.Text = _Dr("Desc").ToString
            End If
            _Dr.Close()
            _sqlConnection.Close()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Lists every Controller value from AlarmParameters in query order and selects the first, so a
    ''' controller is chosen by default.
    ''' </summary>
    Protected Sub LoadController()
        Try
            cboController.Items.Clear()
            Dim _SqlCmd As SqlCommand
            Dim _sqlConnection As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            _sqlConnection.Open()
            _SqlCmd = New SqlCommand("Select Controller from AlarmParameters", _sqlConnection)
            Dim _Dr As SqlDataReader
            _Dr = _SqlCmd.ExecuteReader
            cboController.Items.Clear()
            While _Dr.Read
                cboController.Items.Add(_Dr("Controller").ToString)
            End While
            _Dr.Close()
            _sqlConnection.Close()
            If cboController.Items.Count > 0 Then
                cboController.SelectedIndex = 0
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Loads the row named by Session("TagName") into the form. ActiveLow true maps to index 1 of
    ''' cboActiveLogic and false to index 0, the same mapping BtnEdit_Click writes back. The
    ''' controller details are refreshed only after the reader and connection are closed.
    ''' </summary>
    Protected Sub ShowData()
        Dim _SqlCmd As SqlCommand
        Dim _sqlConnection As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        _sqlConnection.Open()
        _SqlCmd = New SqlCommand("Select * from AlarmPoints WHere TagName=@TagName", _sqlConnection)
        _SqlCmd.Parameters.AddWithValue("@TagName", Session("TagName") & "")
        Dim _Dr As SqlDataReader
        _Dr = _SqlCmd.ExecuteReader
        If _Dr.Read Then
            cboController.Text = _Dr("Controller").ToString
            txtTagName.Text = _Dr("TagName").ToString
            txtTagDesc.Text = _Dr("Desc").ToString
            ' Val drops leading zeros, so a stored "007" is shown as 7.
            txtAlarmPointNo.Text = Val(_Dr("PointNo").ToString)
            chkActive.Checked = _Dr("Active")
            chkActive24.Checked = _Dr("Active24hours")
            If _Dr("ActiveLow") Then
                cboActiveLogic.SelectedIndex = 1
            Else
                cboActiveLogic.SelectedIndex = 0
            End If
            chkTriggerOutput.Checked = _Dr("TriggerOutput")

        End If
        _Dr.Close()
        _sqlConnection.Close()
        '---Load Controller
        LoadController(cboController.Text)

    End Sub

    ''' <summary>
    ''' Proposes the highest point number on the selected controller plus one. Any exception, for
    ''' instance a PointNo that cannot be cast to int, sets the box to 0.
    ''' </summary>
    Protected Sub GetPointNo()
        Try
            Dim _SqlCmd As SqlCommand
            Dim _sqlConnection As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            _sqlConnection.Open()
            ' PointNo is cast to int, so "10" ranks above "9". With no rows for the controller MAX
            ' returns NULL, which reads as "", Val makes that 0 and the proposal is 1; with a
            ' highest point of 15 the proposal is 16.
            _SqlCmd = New SqlCommand("Select max(Cast(PointNo as Int)) from AlarmPoints Where Controller=@Controller", _sqlConnection)
            _SqlCmd.Parameters.AddWithValue("@Controller", cboController.Text & "")
            Dim _Dr As SqlDataReader
            _Dr = _SqlCmd.ExecuteReader
            If _Dr.Read Then
                txtAlarmPointNo.Text = Val(_Dr(0).ToString) + 1
            End If
            _Dr.Close()
            _sqlConnection.Close()
        Catch ex As Exception
            '---Error
            txtAlarmPointNo.Text = 0
        End Try
    End Sub

#Region " Update Functions "

#End Region

    Protected Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Response.Redirect("AlarmPointView.aspx")

    End Sub

    ''' <summary>
    ''' The checks run in order: a controller is chosen, the tag name is free, the point number is
    ''' free. The first failure shows a message from the page's local resources and stops without
    ''' saving; both duplicate cases use key String2.
    ''' </summary>
    Protected Sub BtnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEdit.Click

        If cboController.Text = "" Then
            lblMessage.Text = Me.GetLocalResourceObject("String1").ToString
            Me.SetFocus(cboController)
            Exit Sub
        End If

        If CheckTag() Then
            lblMessage.Text = Me.GetLocalResourceObject("String2").ToString
            Me.SetFocus(cboController)
            Exit Sub
        End If

        If CheckPoint() Then
            lblMessage.Text = Me.GetLocalResourceObject("String2").ToString
            Me.SetFocus(cboController)
            Exit Sub
        End If

        ' The three check boxes become 0 or 1 because these values are written into the SQL text
        ' as literals rather than passed as parameters.
        Dim _Active As Integer
        Dim _Active24 As Integer
        Dim _TriggerOutput As Integer

        If chkActive.Checked Then
            _Active = 1
        Else
            _Active = 0
        End If

        If chkActive24.Checked Then
            _Active24 = 1
        Else
            _Active24 = 0
        End If

        If chkTriggerOutput.Checked Then
            _TriggerOutput = 1
        Else
            _TriggerOutput = 0
        End If

        Dim _SqlCmd As SqlCommand
        Dim _sqlConnection As SqlConnection
        Dim _SqlStr As String
        ' Edit updates the row found by the tag name as first loaded (@OldTagName), so the tag
        ' itself may be renamed. Add inserts a new row with Type fixed to 'Input'.
        If Session("APAction") = "Edit" Then
            _SqlStr = "UPDATE AlarmPoints set "
            _SqlStr = _SqlStr & "Controller = @Controller,"
            _SqlStr = _SqlStr & "TagName = @TagName,"
            _SqlStr = _SqlStr & "PointNo = @PointNo,"
            _SqlStr = _SqlStr & "Active = " & _Active & ","
            _SqlStr = _SqlStr & "Active24hours = " & _Active24 & ","
            ' cboActiveLogic index 0 stores ActiveLow 0 and index 1 stores 1, matching how
            ' ShowData reads the column.
            If cboActiveLogic.SelectedIndex = 0 Then
                _SqlStr = _SqlStr & "ActiveLow = " & 0 & ","
            Else
                _SqlStr = _SqlStr & "ActiveLow = " & 1 & ","
            End If
            _SqlStr = _SqlStr & "TriggerOutput = " & _TriggerOutput & ","
            _SqlStr = _SqlStr & "[Desc] = @Desc"

            _SqlStr = _SqlStr & " Where TagName=@OldTagName"

        Else
            _SqlStr = "INSERT INTO AlarmPoints(Controller,TagName,PointNo,Active,Active24hours,ActiveLow,TriggerOutput,[Desc],Type)"
            _SqlStr = _SqlStr & "VALUES (@Controller,"
            _SqlStr = _SqlStr & "@TagName,"
            _SqlStr = _SqlStr & "@PointNo,"
            _SqlStr = _SqlStr & "" & _Active & ","
            _SqlStr = _SqlStr & "" & _Active24 & ","
            If cboActiveLogic.SelectedIndex = 0 Then
                _SqlStr = _SqlStr & "0,"
            Else
                _SqlStr = _SqlStr & "1,"
            End If

            _SqlStr = _SqlStr & "" & _TriggerOutput & ","
            _SqlStr = _SqlStr & "@Desc,"
            _SqlStr = _SqlStr & "'Input')"
        End If
        _sqlConnection = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        _sqlConnection.Open()
        _SqlCmd = New SqlCommand(_SqlStr, _sqlConnection)
        _SqlCmd.Parameters.AddWithValue("@Controller", cboController.Text & "")
        _SqlCmd.Parameters.AddWithValue("@TagName", txtTagName.Text)
        _SqlCmd.Parameters.AddWithValue("@PointNo", txtAlarmPointNo.Text & "")
        _SqlCmd.Parameters.AddWithValue("@Desc", txtTagDesc.Text)
        ' @OldTagName is added in both modes, but only the UPDATE text refers to it.
        _SqlCmd.Parameters.AddWithValue("@OldTagName", Session("TagName") & "")
        ' Finally closes the connection even when the statement throws. The exception still
        ' propagates, so the session values stay set and no script is written.
        Try
            _SqlCmd.ExecuteNonQuery()
        Finally
            _sqlConnection.Close()
        End Try
        ' With both values cleared, reloading this page without setting APAction again redirects
        ' to Default.aspx.
        Session("APAction") = ""
        Session("TagName") = ""

        Dim msg As String = ""

        ' The script is written into the response. OK in the confirm box goes to the download page
        ' with DA=AOAP; Cancel returns to AlarmPointView.aspx.
        msg = "<script>"
        msg += "var answer = confirm('Download Alarm Parameter To Contoller ?');"
        msg += " if (answer){"
        msg += "   window.location = '../Download/Download.aspx?DA=AOAP';"
        msg += " }"
        msg += " else{"
        msg += "   window.location = 'AlarmPointView.aspx';"
        msg += " }"
        msg += "</script>"

        Response.Write(msg)

    End Sub

    ''' <summary>
    ''' Returns True when the entered tag name already belongs to a row; in Edit mode the row's own
    ''' loaded name doesn't count. An unchanged name in Edit mode returns False without a query,
    ''' which leaves _Dr as Nothing, hence the Nothing check before closing it.
    ''' </summary>
    Protected Function CheckTag() As Boolean
        Dim _Result As Boolean = True

        Dim _SqlCmd As SqlCommand
        Dim _Dr As SqlDataReader
        Dim _sqlConnection As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        _sqlConnection.Open()
        If Session("APAction") = "Edit" Then
            If Not Session("TagName") = txtTagName.Text Then
                _SqlCmd = New SqlCommand("Select TagName from AlarmPoints WHERE TagName = @TagName", _sqlConnection)
                _SqlCmd.Parameters.AddWithValue("@TagName", txtTagName.Text)
                _Dr = _SqlCmd.ExecuteReader
                If _Dr.Read Then
                    _Result = True
                Else
                    _Result = False
                End If
            Else
                _Result = False
            End If
        Else
            _SqlCmd = New SqlCommand("Select TagName from AlarmPoints WHERE TagName = @TagName", _sqlConnection)
            _SqlCmd.Parameters.AddWithValue("@TagName", txtTagName.Text)
            _Dr = _SqlCmd.ExecuteReader
            If _Dr.Read Then
                _Result = True
            Else
                _Result = False
            End If
        End If
        If Not _Dr Is Nothing Then _Dr.Close()

        _sqlConnection.Close()

        Return _Result
    End Function

    ''' <summary>
    ''' Returns True when another point on the same controller already has the entered point number.
    ''' In Add mode any matching row counts, and the PointNo match uses the box text as entered.
    ''' </summary>
    Protected Function CheckPoint() As Boolean
        Dim _Result As Boolean = True

        Dim _SqlCmd As SqlCommand
        Dim _Dr As SqlDataReader
        Dim _sqlConnection As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        _sqlConnection.Open()
        If Session("APAction") = "Edit" Then
            _SqlCmd = New SqlCommand("Select Count(*) from AlarmPoints WHERE Controller = @Controller AND PointNo = @PointNo AND TagName <> @TagName", _sqlConnection)
            _SqlCmd.Parameters.AddWithValue("@Controller", cboController.Text & "")
            _SqlCmd.Parameters.AddWithValue("@PointNo", txtAlarmPointNo.Text & "")
            _SqlCmd.Parameters.AddWithValue("@TagName", Session("TagName") & "")
            _Dr = _SqlCmd.ExecuteReader
            If _Dr.Read Then
                ' In Edit mode the row being edited (its tag name as loaded) is left out, so any
                ' count means another point on this controller holds the same number.
                If _Dr(0) < 1 Then
                    _Result = False
                ElseIf _Dr(0) >= 1 Then
                    _Result = True
                End If
            Else
                _Result = False
            End If
        Else
            ' In Add mode no row is excluded, because the new tag name doesn't exist yet.
            _SqlCmd = New SqlCommand("Select TagName from AlarmPoints WHERE Controller = @Controller AND PointNo = @PointNo", _sqlConnection)
            _SqlCmd.Parameters.AddWithValue("@Controller", cboController.Text & "")
            _SqlCmd.Parameters.AddWithValue("@PointNo", txtAlarmPointNo.Text & "")
            _Dr = _SqlCmd.ExecuteReader
            If _Dr.Read Then
                _Result = True
            Else
                _Result = False
            End If
        End If


        If Not _Dr Is Nothing Then _Dr.Close()

        _sqlConnection.Close()

        Return _Result
    End Function


End Class
