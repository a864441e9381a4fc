' Adds or edits one fingerprint device row in Table43, where the IP column identifies the row.
' Session("DoorAction") picks the mode and Session("DoorIP") names the row being edited. On first
' load, the form layout and default port depend on the value of Utility.CheckFingerPrint. In Edit
' mode, ShowData then fills the fields from the database. Save checks the required fields, rejects
' an IP held by a differently named device (via CheckIP), writes an audit entry, runs an UPDATE or
' INSERT, clears both session keys and returns to the device list.
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Web
Imports System.Globalization
Imports System.Threading

Partial Public Class FingerprintDeviceEdit
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Takes the culture from Session("DL"), falling back to en-US, so that resources and
    ''' formatting follow the user's chosen language; the same name is applied to both the page and
    ''' the current thread.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim strculture As String
        If Session("DL") <> "" Then
            strculture = Session("DL").ToString
        Else
            strculture = "en-US" 'default language
        End If
        UICulture = strculture
        Culture = strculture
        ' CreateSpecificCulture turns a neutral name into a specific culture for number and date
        ' formatting, while the UI culture uses the name as given.
        Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture(strculture)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(strculture)
        MyBase.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Runs only on the first request, so a postback keeps the values the user typed instead of
        ' resetting them to these defaults.
        If Not Page.IsPostBack Then
            Dim objUtility As New Utility
            ' Check If Enable Fingerprint 
            If objUtility.CheckFingerPrint = "ZK" Then
                txtTerminalID.Visible = False
                Label2.Visible = False

                Label5.Visible = True
                cboModel.Visible = True
                txtDevicePort.Text = "4370"
            ElseIf objUtility.CheckFingerPrint = "SUPREMA" Then
                txtTerminalID.Visible = True
                Label2.Visible = True

                Label5.Visible = False
                cboModel.Visible = False
                txtTerminalID.Text = "0"
                txtDevicePort.Text = "1471"
            Else
                txtTerminalID.Visible = True
                Label2.Visible = True

                Label5.Visible = False
                cboModel.Visible = False
                txtTerminalID.Text = "0"
                txtDevicePort.Text = "9870"
            End If
            objUtility = Nothing

            ' The calling page must set DoorAction. "Add" keeps the defaults above, while a
            ' missing or unknown value sends the user to Main.aspx.
            Select Case Session("DoorAction")
                Case "Edit"
                    ShowData()
                Case "Add"

                Case Else
                    Response.Redirect("~/Main.aspx")
            End Select
        End If
    End Sub

    ' Show Doors Data
    Protected Sub ShowData()
        Dim mySqlCommand As SqlCommand
        Dim mySqlConnection As SqlConnection = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        mySqlConnection.Open()
        ' The computed Status column maps '1' to 1 and everything else, NULL included, to 0, so
        ' CBool below always gets a number.
        mySqlCommand = New SqlCommand("select *,CASE WHEN Table43_05 = '1' THEN 1 ELSE 0 END AS Status from Table43 WHere Table43_02=@DoorIP", mySqlConnection)
        mySqlCommand.Parameters.AddWithValue("@DoorIP", Convert.ToString(Session("DoorIP")))
        Dim mySQLDataReader As SqlDataReader = mySqlCommand.ExecuteReader

        ' Only the first matching row is read. If none matches, the fields keep their Page_Load
        ' defaults.
        If mySQLDataReader.Read Then
            txtDeviceName.Text = mySQLDataReader("Table43_01").ToString
            txtDeviceIP.Text = mySQLDataReader("Table43_02").ToString
            txtDevicePort.Text = mySQLDataReader("Table43_03").ToString
            txtTerminalID.Text = mySQLDataReader("Table43_06").ToString
            cboModel.Text = mySQLDataReader("Table43_04").ToString
            chkStatus.Checked = CBool(mySQLDataReader("Status"))
        End If
        mySQLDataReader.Close()
        mySqlConnection.Close()
    End Sub

    Protected Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Response.Redirect("FingerprintDevice.aspx")
    End Sub

    ''' <summary>
    ''' Returns True when some other row already uses this IP under a different name. For example,
    ''' if device A holds IP X, saving device B with X returns True, but saving A again with X
    ''' returns False, because the query excludes rows carrying the same name.
    ''' </summary>
    Protected Function CheckIP(ByVal ip As String, ByVal name As String) As Boolean
        Dim mySqlCommand As SqlCommand
        Dim mySqlConnection As SqlConnection
        Dim blnDuplicate As Boolean = True

        mySqlConnection = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        mySqlConnection.Open()
        Dim mysqlReader As SqlDataReader
        mySqlCommand = New SqlCommand("Select Table43_02 from Table43 WHERE Table43_02=@IP AND Table43_01 <> @Name", mySqlConnection)
        ' Null arguments become empty strings before they are bound as parameters.
        mySqlCommand.Parameters.AddWithValue("@IP", If(ip, ""))
        mySqlCommand.Parameters.AddWithValue("@Name", If(name, ""))
        mysqlReader = mySqlCommand.ExecuteReader
        If mysqlReader.Read Then
            blnDuplicate = True
        Else
            blnDuplicate = False
        End If
        mysqlReader.Close()
        mySqlConnection.Close()
        Return blnDuplicate
    End Function

    ''' <summary>
    ''' Checks run in order: name, IP, port, then duplicate IP. The first failure shows a message,
    ''' focuses the field and exits without writing anything. Messages exist only for en-US and
    ''' pt-BR; for any other culture, lblMessage keeps its previous text.
    ''' </summary>
    Protected Sub BtnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnSave.Click
        If txtDeviceName.Text = "" Then
            Select Case If(Session("DL"), "en-US").ToString
                Case "en-US"
                    lblMessage.Text = "Please enter the Device Name !"
                Case "pt-BR"
                    lblMessage.Text = "Favor Entrar Nome do Dispositivo !"
            End Select
            SetFocus(txtDeviceName)
            Exit Sub
        End If
        If txtDeviceIP.Text = "" Then
            Select Case If(Session("DL"), "en-US").ToString
                Case "en-US"
                    lblMessage.Text = "Please enter the Device IP Address !"
                Case "pt-BR"
                    lblMessage.Text = "Favor Entrar IP do Dispositivo ! "
            End Select
            SetFocus(txtDeviceIP)
            Exit Sub
        End If
        If txtDevicePort.Text = "" Then
            Select Case If(Session("DL"), "en-US").ToString
                Case "en-US"
                    lblMessage.Text = "Please enter the Device Port No !"
                Case "pt-BR"
                    lblMessage.Text = "Favor Entrar Porta do Dispositivo !"
            End Select
            SetFocus(txtDevicePort)
            Exit Sub
        End If
        If CheckIP(txtDeviceIP.Text, txtDeviceName.Text) Then
            Select Case If(Session("DL"), "en-US").ToString
                Case "en-US"
                    lblMessage.Text = "Duplicate record detected. This IP address already used by other devices !"
                Case "pt-BR"
                    lblMessage.Text = "Duplicacao Detectada! Este IP ja esta em uso !"
            End Select
            SetFocus(txtDeviceIP)
            Exit Sub
        End If

        Dim SqlQuery As String
        Dim mySqlConnection As SqlConnection
        Dim mySqlCommand As SqlCommand

        ' The UPDATE matches on the original IP stored in session, not on the textbox, so changing
        ' the IP still updates the same row. Any value other than "Edit" performs an INSERT.
        If Session("DoorAction") = "Edit" Then
            SqlQuery = "UPDATE Table43 set "
            SqlQuery = SqlQuery & "Table43_01 = @DeviceName,"
            SqlQuery = SqlQuery & "Table43_02 = @DeviceIP,"
            SqlQuery = SqlQuery & "Table43_03 = @DevicePort,"
            SqlQuery = SqlQuery & "Table43_04 = @Model,"
            SqlQuery = SqlQuery & "Table43_05 = @Status,"
            SqlQuery = SqlQuery & "Table43_06 = @TerminalID"
            SqlQuery = SqlQuery & " Where Table43_02=@DoorIP"

            Dim objUtility As New Utility
            ' The audit entry is recorded before the database statement runs.
            objUtility.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Fingerprint Device", "Fingerprint Device Management", "Update Fingerprint Device : " & txtDeviceName.Text)
            objUtility = Nothing
        Else
            SqlQuery = "INSERT INTO Table43(Table43_01,Table43_02,Table43_03,Table43_04,Table43_05,Table43_06)"
            SqlQuery = SqlQuery & "VALUES (@DeviceName,"
            SqlQuery = SqlQuery & "@DeviceIP,"
            SqlQuery = SqlQuery & "@DevicePort,"
            SqlQuery = SqlQuery & "@Model,"
            SqlQuery = SqlQuery & "@Status,"
            SqlQuery = SqlQuery & "@TerminalID)"

            Dim objUtility As New Utility
            objUtility.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Fingerprint Device", "Fingerprint Device Management", "Add New Fingerprint Device : " & txtDeviceName.Text)
            objUtility = Nothing
        End If

        ' Both statements share this parameter set.
        mySqlConnection = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        mySqlConnection.Open()
        mySqlCommand = New SqlCommand(SqlQuery, mySqlConnection)
        mySqlCommand.Parameters.AddWithValue("@DeviceName", txtDeviceName.Text)
        mySqlCommand.Parameters.AddWithValue("@DeviceIP", txtDeviceIP.Text)
        mySqlCommand.Parameters.AddWithValue("@DevicePort", txtDevicePort.Text)
        mySqlCommand.Parameters.AddWithValue("@Model", If(cboModel.Text, ""))
        ' Status is stored as the string "1" or "0", which is the form ShowData's CASE expression
        ' tests for.
        mySqlCommand.Parameters.AddWithValue("@Status", IIf(chkStatus.Checked, "1", "0"))
        mySqlCommand.Parameters.AddWithValue("@TerminalID", txtTerminalID.Text)
        ' @DoorIP is bound in both modes, but only the UPDATE text refers to it.
        mySqlCommand.Parameters.AddWithValue("@DoorIP", Convert.ToString(Session("DoorIP")))
        mySqlCommand.ExecuteNonQuery()
        mySqlConnection.Close()

        ' Clearing the mode means that reopening this page without going through the list
        ' redirects to Main.aspx.
        Session("DoorAction") = ""
        Session("DoorIP") = ""
        Response.Redirect("FingerprintDevice.aspx")
    End Sub
End Class
