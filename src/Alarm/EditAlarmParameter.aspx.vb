' Lets a user add or edit the alarm parameter row of one controller in the AlarmParameters table.
' On first load the page fills the time-zone and controller lists. Then, depending on the APAction
' session value, it either loads the row of the session's Controller into the form or only looks
' up the chosen controller's description and unit number. Saving packs the three mode checkboxes
' into one number, and the ten PINs and ten time zones into fixed-width strings that ShowData
' later slices back apart. The Controller session value names the row being edited and keys the
' UPDATE, so it must stay set until the save finishes.
Imports System.Data.SqlClient
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Globalization
Imports System.Threading
Imports System.Configuration

Partial Public Class EditAlarmParameter
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Sets the page and thread cultures from the DL session value before any control reads
    ''' localized resources such as String4 to String6.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim dl As String
        ' An unset or empty DL compares equal to "" here, so the page falls back to en-US.
        If Not Session("DL") = "" Then
            dl = Session("DL").ToString
        Else
            dl = "en-US"
        End If
        MyBase.UICulture = dl
        MyBase.Culture = dl
        ' CreateSpecificCulture is used for formatting because a neutral name such as "fr" is
        ' turned into a full culture like "fr-FR", while the UI culture keeps the name as given.
        Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture(dl)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(dl)

        MyBase.InitializeCulture()
    End Sub


    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Runs only on the first request; on postbacks the lists and fields keep their posted
        ' state, so a user's edits are not overwritten.
        If Not Page.IsPostBack Then
            ' Both lists are filled before any value is assigned to them, so the controller and
            ' time zones set by ShowData can be matched against their items.
            LoadTz()
            LoadController()
            ' APAction is expected to be set by the page that links here; any other value,
            ' including the empty string written after a save, sends the user back to the home
            ' page.
            Select Case Session("APAction")
                Case "Edit"
                    cboController.Text = Session("Controller").ToString
                    ShowData()
                Case "Add"
                    Call GetUnitNo()
                Case Else
                    Response.Redirect("~/Default.aspx")
            End Select

        End If
    End Sub
    ''' <summary>
    ''' Fills the arming-time list and the ten per-PIN time-zone lists with the same set of distinct
    ''' TZNO values. Each list is cleared first so a repeated call does not duplicate items.
    ''' </summary>
    Protected Sub LoadTz()
        Dim cnn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        cnn.Open()
        Dim cmd As SqlCommand
        Dim rd As SqlDataReader
        cboArmingTime.Items.Clear()
        cboTz1.Items.Clear()
        cboTz2.Items.Clear()
        cboTz3.Items.Clear()
        cboTz4.Items.Clear()
        cboTz5.Items.Clear()
        cboTz6.Items.Clear()
        cboTz7.Items.Clear()
        cboTz8.Items.Clear()
        cboTz9.Items.Clear()
        cboTz10.Items.Clear()
        cmd = New SqlCommand("Select Distinct TZNO from TimeZone", cnn)
        rd = cmd.ExecuteReader
        Do While rd.Read
            cboArmingTime.Items.Add(rd("TZNO").ToString)
            cboTz1.Items.Add(rd("TZNO").ToString)
            cboTz2.Items.Add(rd("TZNO").ToString)
            cboTz3.Items.Add(rd("TZNO").ToString)
            cboTz4.Items.Add(rd("TZNO").ToString)
            cboTz5.Items.Add(rd("TZNO").ToString)
            cboTz6.Items.Add(rd("TZNO").ToString)
            cboTz7.Items.Add(rd("TZNO").ToString)
            cboTz8.Items.Add(rd("TZNO").ToString)
            cboTz9.Items.Add(rd("TZNO").ToString)
            cboTz10.Items.Add(rd("TZNO").ToString)
        Loop
        rd.Close()
        cnn.Close()

    End Sub
    ''' <summary>
    ''' Lists by TagName only the controllers whose AlarmMode is '1'; the chosen TagName is what
    ''' AlarmParameters stores in its Controller column.
    ''' </summary>
    Protected Sub LoadController()
        Dim cnn As SqlConnection
        Dim cmd As SqlCommand
        Dim rd As SqlDataReader
        Try
            cnn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            cnn.Open()
            cmd = New SqlCommand("Select * from Controller where AlarmMode='1'", cnn)
            rd = cmd.ExecuteReader
            cboController.Items.Clear()
            Do While rd.Read
                cboController.Items.Add(rd("TagName").ToString)
            Loop
            rd.Close()
            cnn.Close()

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Looks up the Controller row whose TagName matches the current selection and shows its Desc
    ''' and UnitNo. When no row matches, both text boxes keep their previous content.
    ''' </summary>
    Protected Function GetUnitNo() As String
        Dim cnn As SqlConnection
        Dim cmd As SqlCommand
        Dim rd As SqlDataReader
        Try
            cnn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            cnn.Open()
            cmd = New SqlCommand("Select * from Controller where TagName=@TagName", cnn)
            cmd.Parameters.AddWithValue("@TagName", cboController.Text)
            rd = cmd.ExecuteReader
            If rd.Read Then
                txtDesc.Text = rd("Desc").ToString
                ' Val reads the leading number of the stored text, so "007" is shown as 7.
                txtUnitNo.Text = Val(rd("UnitNo").ToString)
            End If
            rd.Close()
            cnn.Close()

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Runs the same lookup as GetUnitNo, so picking another controller refreshes the description
    ''' and unit number at once.
    ''' </summary>
    Protected Sub cboController_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboController.SelectedIndexChanged
        Dim cnn As SqlConnection
        Dim cmd As SqlCommand
        Dim rd As SqlDataReader
        Try
            cnn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            cnn.Open()
            cmd = New SqlCommand("Select * from Controller where TagName=@TagName", cnn)
            cmd.Parameters.AddWithValue("@TagName", cboController.Text)
            rd = cmd.ExecuteReader
            If rd.Read Then
                txtDesc.Text = rd("Desc").ToString
                txtUnitNo.Text = Val(rd("UnitNo").ToString)
            End If
            rd.Close()
            cnn.Close()


        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Loads the AlarmParameters row keyed by the session's Controller and spreads its packed
    ''' columns over the form controls.
    ''' </summary>
    Protected Sub ShowData()
        Dim cnn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        cnn.Open()
        Dim Sql As String
        Dim rd As SqlDataReader
        Dim cmd As SqlCommand
        Sql = "Select * from AlarmParameters WHere Controller=@Controller"
        cmd = New SqlCommand(Sql, cnn)
        ' Appending "" turns a missing session value into an empty string, so the query then
        ' simply finds no row.
        cmd.Parameters.AddWithValue("@Controller", CStr(Session("Controller")) & "")
        rd = cmd.ExecuteReader
        If rd.Read Then
            txtDesc.Text = rd("AlarmModeDesc").ToString
            ' Only the sums 1, 4, 5, 8, 9, 12 and 13 are mapped back to the checkboxes. Any other
            ' stored value, such as 0, leaves the boxes as they were.
            Select Case Val(rd("AlarmMode"))
                Case 1
                    chkAlarmActivated.Checked = True
                    chkAlarmCardPIN.Checked = False
                    chkAlarmAutoPin.Checked = False
                Case 4
                    chkAlarmActivated.Checked = False
                    chkAlarmCardPIN.Checked = True
                    chkAlarmAutoPin.Checked = False
                Case 8
                    chkAlarmActivated.Checked = False
                    chkAlarmCardPIN.Checked = False
                    chkAlarmAutoPin.Checked = True
                Case 5
                    chkAlarmActivated.Checked = True
                    chkAlarmCardPIN.Checked = True
                    chkAlarmAutoPin.Checked = False
                Case 13
                    chkAlarmActivated.Checked = True
                    chkAlarmCardPIN.Checked = True
                    chkAlarmAutoPin.Checked = True
                Case 9
                    chkAlarmActivated.Checked = True
                    chkAlarmCardPIN.Checked = False
                    chkAlarmAutoPin.Checked = True
                Case 12
                    chkAlarmActivated.Checked = False
                    chkAlarmCardPIN.Checked = True
                    chkAlarmAutoPin.Checked = True
            End Select
            ' The stored arming time zone is shown as two digits, for example 3 as "03", the same
            ' width that BtnEdit_Click writes.
            cboArmingTime.Text = Format(Val(rd("ArmingTZ").ToString), "00")
            txtDelayExit.Text = Val(rd("DelayExit").ToString)
            txtDelaySchArm.Text = Val(rd("DelaySchArming").ToString)
            txtDelayAutoArm.Text = Val(rd("DelayAutoArming").ToString)
            ' ArmingPinNo is read as ten 4-character blocks in order, the layout BtnEdit_Click
            ' writes; for "00120345…" PIN 1 is "0012" and PIN 2 is "0345".
            txtPin1.Text = rd("ArmingPinNo").ToString.Substring(0, 4)
            txtPin2.Text = rd("ArmingPinNo").ToString.Substring(4, 4)
            txtPin3.Text = rd("ArmingPinNo").ToString.Substring(8, 4)
            txtPin4.Text = rd("ArmingPinNo").ToString.Substring(12, 4)
            txtPin5.Text = rd("ArmingPinNo").ToString.Substring(16, 4)
            txtPin6.Text = rd("ArmingPinNo").ToString.Substring(20, 4)
            txtPin7.Text = rd("ArmingPinNo").ToString.Substring(24, 4)
            txtPin8.Text = rd("ArmingPinNo").ToString.Substring(28, 4)
            txtPin9.Text = rd("ArmingPinNo").ToString.Substring(32, 4)
            txtPin10.Text = rd("ArmingPinNo").ToString.Substring(36, 4)

            ' ArmingPinNoTZ is read as ten 2-character blocks, one per PIN, so TZ 1 is characters
            ' 0 to 1 and TZ 10 is characters 18 to 19.
            cboTz1.Text = rd("ArmingPinNoTZ").ToString.Substring(0, 2)
            cboTz2.Text = rd("ArmingPinNoTZ").ToString.Substring(2, 2)
            cboTz3.Text = rd("ArmingPinNoTZ").ToString.Substring(4, 2)
            cboTz4.Text = rd("ArmingPinNoTZ").ToString.Substring(6, 2)
            cboTz5.Text = rd("ArmingPinNoTZ").ToString.Substring(8, 2)
            cboTz6.Text = rd("ArmingPinNoTZ").ToString.Substring(10, 2)
            cboTz7.Text = rd("ArmingPinNoTZ").ToString.Substring(12, 2)
            cboTz8.Text = rd("ArmingPinNoTZ").ToString.Substring(14, 2)
            cboTz9.Text = rd("ArmingPinNoTZ").ToString.Substring(16, 2)
            cboTz10.Text = rd("ArmingPinNoTZ").ToString.Substring(18, 2)
        End If

        rd.Close()
        cnn.Close()
        ' Called last, so when the controller is found its Desc replaces the AlarmModeDesc shown
        ' above.
        Call GetUnitNo()
    End Sub
    ''' <summary>
    ''' Returns to the parameter list without saving anything.
    ''' </summary>
    Protected Sub ASPxButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ASPxButton1.Click
        Response.Redirect("AlarmParameterView.aspx")
    End Sub
    ''' <summary>
    ''' Validates the selection, then writes the form back as one UPDATE or INSERT depending on
    ''' APAction, and finally asks in the browser whether to go on to the download page.
    ''' </summary>
    Protected Sub BtnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnEdit.Click
        If cboController.Text = "" Then
            lblMessage.Text = GetLocalResourceObject("String4").ToString
            Me.SetFocus(cboController)
            Exit Sub
        End If
        ' CheckAPNo returns True when another parameter row already uses the chosen controller,
        ' which stops the save with message String5.
        If CheckAPNo() Then
            lblMessage.Text = GetLocalResourceObject("String5").ToString
            Me.SetFocus(cboController)
            Exit Sub
        End If
        Dim AlarmMode As Integer = 0
        Dim ArmPIN As String
        Dim ArmTZ As String
        Dim cnn As SqlConnection
        Dim cmd As SqlCommand
        Dim sql As String

        ' Each checkbox adds its own value, 1, 4 or 8, so every combination gives a distinct sum;
        ' Activated plus Card PIN gives 5, all three give 13.
        If chkAlarmActivated.Checked Then
            AlarmMode = AlarmMode + 1
        End If
        If chkAlarmCardPIN.Checked Then
            AlarmMode = AlarmMode + 4
        End If
        If chkAlarmAutoPin.Checked Then
            AlarmMode = AlarmMode + 8
        End If

        ' Each PIN is padded to four digits and the ten are joined into one 40-character string.
        ' "12" becomes "0012", and an empty or non-numeric box becomes "0000".
        ArmPIN = Format(Val(txtPin1.Text), "0000") & _
                 Format(Val(txtPin2.Text), "0000") & _
                 Format(Val(txtPin3.Text), "0000") & _
                 Format(Val(txtPin4.Text), "0000") & _
                 Format(Val(txtPin5.Text), "0000") & _
                 Format(Val(txtPin6.Text), "0000") & _
                 Format(Val(txtPin7.Text), "0000") & _
                 Format(Val(txtPin8.Text), "0000") & _
                 Format(Val(txtPin9.Text), "0000") & _
                 Format(Val(txtPin10.Text), "0000")

        ' Each time zone is padded to two digits and the ten are joined into one 20-character
        ' string that ShowData slices back; "3" becomes "03".
        ArmTZ = Format(Val(cboTz1.Text), "00") & _
                Format(Val(cboTz2.Text), "00") & _
                Format(Val(cboTz3.Text), "00") & _
                Format(Val(cboTz4.Text), "00") & _
                Format(Val(cboTz5.Text), "00") & _
                Format(Val(cboTz6.Text), "00") & _
                Format(Val(cboTz7.Text), "00") & _
                Format(Val(cboTz8.Text), "00") & _
                Format(Val(cboTz9.Text), "00") & _
                Format(Val(cboTz10.Text), "00")

        ' In edit mode the selected controller may differ from the one loaded, so the row is
        ' located by the old controller from the session and its Controller column is rewritten.
        If Session("APAction") = "Edit" Then
            sql = "UPDATE AlarmParameters set "
            sql = sql & "Controller = @Controller,"
            sql = sql & "AlarmMode = " & AlarmMode & ","
            sql = sql & "ArmingTZ = " & Format(Val(cboArmingTime.Text), "00") & ","
            sql = sql & "DelayExit = " & Val(txtDelayExit.Text) & ","
            sql = sql & "DelaySchArming = " & Val(txtDelaySchArm.Text) & ","
            sql = sql & "DelayAutoArming = " & Val(txtDelayAutoArm.Text) & ","
            sql = sql & "ArmingPinNo = '" & ArmPIN & "',"
            sql = sql & "ArmingPinNoTZ = '" & ArmTZ & "',"
            sql = sql & "AlarmModeDesc = @AlarmModeDesc"
            sql = sql & " Where Controller=@OldController"


        Else
            ' In add mode a new row is created; CheckAPNo has already made sure no row for this
            ' controller exists.
            sql = "INSERT INTO AlarmParameters(Controller,AlarmMode,ArmingTZ,DelayExit,DelaySchArming,DelayAutoArming,ArmingPinNo,ArmingPinNoTZ,AlarmModeDesc)"
            sql = sql & "VALUES (@Controller,"
            sql = sql & "" & AlarmMode & ","
            sql = sql & "" & Format(Val(cboArmingTime.Text), "00") & ","
            sql = sql & "" & Val(txtDelayExit.Text) & ","
            sql = sql & "" & Val(txtDelaySchArm.Text) & ","
            sql = sql & "" & Val(txtDelayAutoArm.Text) & ","
            sql = sql & "'" & ArmPIN & "',"
            sql = sql & "'" & ArmTZ & "',"
            sql = sql & "@AlarmModeDesc)"
        End If
        cnn = New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        cnn.Open()
        cmd = New SqlCommand(sql, cnn)
        cmd.Parameters.AddWithValue("@Controller", cboController.Text)
        cmd.Parameters.AddWithValue("@AlarmModeDesc", txtDesc.Text)
        ' The INSERT text does not use this parameter; only the UPDATE needs it to find the row
        ' being edited.
        cmd.Parameters.AddWithValue("@OldController", CStr(Session("Controller")) & "")
        Try
            cmd.ExecuteNonQuery()
        Finally
            cnn.Close()
        End Try
        ' The mode and key are cleared after the write, so reloading this page afterwards lands on
        ' the home page through Page_Load's default case.
        Session("APAction") = ""
        Session("Controller") = ""
        Dim strScript As String
        strScript = ""
        strScript = "<script>"
        ' The browser shows the localized String6 question; confirming opens the download page
        ' with DA=AOAP, cancelling returns to the parameter list.
        strScript = strScript & "var answer = confirm('" & GetLocalResourceObject("String6").ToString & "');"
        strScript = strScript & " if (answer){"
        strScript = strScript & "   window.location = '../Download/Download.aspx?DA=AOAP';"
        strScript = strScript & " }"
        strScript = strScript & " else{"
        strScript = strScript & "   window.location = 'AlarmParameterView.aspx';"
        strScript = strScript & " }"
        strScript = strScript & "</script>"
        Response.Write(strScript)
    End Sub
    ''' <summary>
    ''' Reports whether the chosen controller is already used by a row other than the one being
    ''' edited.
    ''' </summary>
    Protected Function CheckAPNo() As Boolean
        Dim cnn As SqlConnection
        Dim cmd As SqlCommand
        Dim rd As SqlDataReader = Nothing
        Dim controllerTaken As Boolean = True
        cnn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        cnn.Open()
        ' When editing with the controller unchanged, the only match would be the row itself, so
        ' no query runs and the result is False.
        If Session("APAction") = "Edit" Then
            If Not Session("Controller") = cboController.Text Then
                cmd = New SqlCommand("Select Controller from AlarmParameters WHERE Controller = @Controller", cnn)
                cmd.Parameters.AddWithValue("@Controller", cboController.Text)
                rd = cmd.ExecuteReader
                If rd.Read Then
                    controllerTaken = True
                Else
                    controllerTaken = False
                End If

            Else
                controllerTaken = False
            End If

        Else
            cmd = New SqlCommand("Select Controller from AlarmParameters WHERE Controller = @Controller", cnn)
            cmd.Parameters.AddWithValue("@Controller", cboController.Text)
            rd = cmd.ExecuteReader
            If rd.Read Then
                controllerTaken = True
            Else
                controllerTaken = False
            End If

        End If
        ' The reader exists only when a query ran, which is why it starts as Nothing and is closed
        ' only when set.
        If Not rd Is Nothing Then
            rd.Close()
        End If

        cnn.Close()
        Return controllerTaken
    End Function
    ''' <summary>
    ''' Doubles each single quote so the text can sit inside a quoted SQL literal; "O'Neil" becomes
    ''' "O''Neil".
    ''' </summary>
    Public Function RepStr(ByVal text As String) As String
        Return text.Replace("'", "''")
    End Function
End Class
