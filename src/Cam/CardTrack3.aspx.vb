Imports System.Configuration
Imports System.Data.SqlClient
Imports System.Web.UI.Page
Imports DevExpress.Web.ASPxEditors
Imports System.Web.UI
Imports DevExpress.Web.ASPxCallbackPanel
Imports DevExpress.Web.ASPxClasses


Partial Class Cam_CardTrack3
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Runs before the page's controls are built, so the culture chosen here governs both number
    ''' and date formatting and which localized resources are picked for this request.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim culName As String
        ' In Visual Basic a missing session entry compares equal to an empty string, so an absent
        ' or empty "DL" value falls back to "en-US".
        If Not Session("DL") = "" Then
            culName = Session("DL").ToString
        Else
            culName = "en-US"
        End If
        UICulture = culName
        Culture = culName
        ' CreateSpecificCulture turns a neutral name such as "fr" into a full regional culture,
        ' which formatting needs; the UI culture on the next line may stay neutral.
        Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(culName)
        Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(culName)
        MyBase.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Loads the card's nine newest transactions onto the location labels, resolves one camera name
    ''' per transaction from its controller, then emits those names with the camera server settings
    ''' as client-side JavaScript variables. One connection is opened here and serves every query
    ''' until it is closed after the last controller lookup.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim camServerUrl As String = ""
        Dim sUserId As String = ""
        Dim sPassword As String = ""
        Dim SQL As String
        Dim camname As String = ""
        Dim camname2 As String = ""
        Dim camname3 As String = ""
        Dim camname4 As String = ""
        Dim camname5 As String = ""
        Dim camname6 As String = ""
        Dim camname7 As String = ""
        Dim camname8 As String = ""
        Dim camname9 As String = ""
        Dim cardno As String = ""
        Dim unitno As String = ""
        Dim conn As SqlConnection
        Dim cmd1 As SqlCommand
        Dim cmd2 As SqlCommand
        Dim cmd3 As SqlCommand
        Dim cmd4 As SqlCommand
        Dim cmd5 As SqlCommand
        Dim cmd6 As SqlCommand
        Dim cmd7 As SqlCommand
        Dim cmd8 As SqlCommand
        Dim cmd9 As SqlCommand
        Dim cmd10 As SqlCommand
        Dim cmd As SqlCommand
        Dim reader As SqlDataReader
        Dim lname As String
        Dim lname2 As String
        Dim lname3 As String
        Dim lname4 As String
        Dim lname5 As String
        Dim lname6 As String
        Dim lname7 As String
        Dim lname8 As String
        Dim lname9 As String
        Dim unitno1 As String
        Dim unitno2 As String
        Dim unitno3 As String
        Dim unitno4 As String
        Dim unitno5 As String
        Dim unitno6 As String
        Dim unitno7 As String
        Dim unitno8 As String
        Dim unitno9 As String
        Dim iCtr As Integer
        Dim type1 As String
        Dim type2 As String
        Dim type3 As String
        Dim type4 As String
        Dim type5 As String
        Dim type6 As String
        Dim type7 As String
        Dim type8 As String
        Dim type9 As String
        Dim ScriptCommand As String

        ' Without a card number in session the filter below matches CardNo = '', so usually no
        ' rows come back and every label stays blank.
        If Not Session("ctcardno") = "" Then
            cardno = Session("ctcardno")
        End If

        conn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()

        ' Only the first row of Table11 is read; any further rows are ignored.
        cmd1 = New SqlCommand("Select * from Table11", conn)
        reader = cmd1.ExecuteReader
        If reader.Read Then
            camServerUrl = "http://" + reader("Table11_02").ToString() + ":" + reader("Table11_03").ToString()
            sUserId = reader("Table11_05").ToString()
            sPassword = reader("Table11_06").ToString()
        End If
        reader.Close()

        ' TrDateTime is built by joining the date and time text with a space. Later code compares
        ' it as a string, so it must be produced the same way in the callback query.
        SQL = "SELECT TOP 9 ID, TrDate, TrTime,TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, [Transaction], TrCode, "
        SQL = SQL + "TrController, TrName, IsAlarm, "
        SQL = SQL + "IsAcknowledged, Type, TrCamTag, TransacReason,TrCurrentPtr, TrFilename, TrPlateNo "
        SQL = SQL + "FROM tblTransaction Where CardNo=@CardNo"
        SQL = SQL + " ORDER BY ID DESC"


        cmd9 = New SqlCommand(SQL, conn)
        cmd9.Parameters.AddWithValue("@CardNo", cardno)
        reader = cmd9.ExecuteReader
        ' iCtr starts at 0, and TOP 9 with ORDER BY ID DESC means slot 0 holds the newest
        ' transaction and slot 8 the oldest of the nine. No row can fall outside the Select Case.
        While reader.Read
            Select Case iCtr
                Case 0
                    lname = reader("TrController").ToString
                    unitno1 = reader("UnitNo").ToString()
                    type1 = reader("TrCode").ToString()
                    ' Only a first load records the baseline timestamp. The timer's reload is a
                    ' fresh GET, not a postback, so each reload refreshes the baseline too.
                    If Not Page.IsPostBack Then
                        Session("LastDateTime") = reader("TrDateTime").ToString()
                    End If
                Case 1
                    lname2 = reader("TrController").ToString
                    unitno2 = reader("UnitNo").ToString()
                    type2 = reader("TrCode").ToString()
                Case 2
                    lname3 = reader("TrController").ToString
                    unitno3 = reader("UnitNo").ToString()
                    type3 = reader("TrCode").ToString()
                Case 3
                    lname4 = reader("TrController").ToString
                    unitno4 = reader("UnitNo").ToString()
                    type4 = reader("TrCode").ToString()
                Case 4
                    lname5 = reader("TrController").ToString
                    unitno5 = reader("UnitNo").ToString()
                    type5 = reader("TrCode").ToString()
                Case 5
                    lname6 = reader("TrController").ToString
                    unitno6 = reader("UnitNo").ToString()
                    type6 = reader("TrCode").ToString()
                Case 6
                    lname7 = reader("TrController").ToString
                    unitno7 = reader("UnitNo").ToString()
                    type7 = reader("TrCode").ToString()
                Case 7
                    lname8 = reader("TrController").ToString
                    unitno8 = reader("UnitNo").ToString()
                    type8 = reader("TrCode").ToString()
                Case 8
                    lname9 = reader("TrController").ToString
                    unitno9 = reader("UnitNo").ToString()
                    type9 = reader("TrCode").ToString()
            End Select
            iCtr = iCtr + 1
        End While
        reader.Close()
        ' When fewer than nine rows exist, the unfilled names are still Nothing, and the
        ' corresponding labels show empty text.
        lbllocation.Text = lname
        lbllocation2.Text = lname2
        lbllocation3.Text = lname3
        lbllocation4.Text = lname4
        lbllocation5.Text = lname5
        lbllocation6.Text = lname6
        lbllocation7.Text = lname7
        lbllocation8.Text = lname8
        lbllocation9.Text = lname9

        ' Each of the nine slots gets its own controller lookup, run one after another on the
        ' shared connection. Each reader must be closed before the next command executes.
        cmd2 = New SqlCommand("Select * from Controller where UnitNo=@UnitNo", conn)
        ' Val reads the leading number from the stored unit number and Format pads it to four
        ' digits, so "12" becomes "0012". An empty or non-numeric value gives 0 and so "0000".
        cmd2.Parameters.AddWithValue("@UnitNo", Format(Val(unitno1), "0000"))
        reader = cmd2.ExecuteReader
        If reader.Read Then
            ' A TrCode of "CI" or "C1" selects the controller's ExitCam column, and "CO" or "C0"
            ' selects EntryCam. Any other code, or no matching controller row, leaves this slot's
            ' camera name empty.
            If type1 = "CI" Or type1 = "C1" Then
                camname = reader("ExitCam").ToString
            ElseIf type1 = "CO" Or type1 = "C0" Then
                camname = reader("EntryCam").ToString
            End If
        End If
        reader.Close()

        ' Same lookup as the first slot, applied to the second-newest transaction.
        cmd3 = New SqlCommand("Select * from Controller where UnitNo=@UnitNo", conn)
        cmd3.Parameters.AddWithValue("@UnitNo", Format(Val(unitno2), "0000"))
        reader = cmd3.ExecuteReader
        If reader.Read Then
            If type2 = "CI" Or type2 = "C1" Then
                camname2 = reader("ExitCam").ToString
            ElseIf type2 = "CO" Or type2 = "C0" Then
                camname2 = reader("EntryCam").ToString
            End If
        End If
        reader.Close()

        cmd4 = New SqlCommand("Select * from Controller where UnitNo=@UnitNo", conn)
        cmd4.Parameters.AddWithValue("@UnitNo", Format(Val(unitno3), "0000"))
        reader = cmd4.ExecuteReader
        If reader.Read Then
            If type3 = "CI" Or type3 = "C1" Then
                camname3 = reader("ExitCam").ToString
            ElseIf type3 = "CO" Or type3 = "C0" Then
                camname3 = reader("EntryCam").ToString
            End If
        End If
        reader.Close()

        cmd5 = New SqlCommand("Select * from Controller where UnitNo=@UnitNo", conn)
        cmd5.Parameters.AddWithValue("@UnitNo", Format(Val(unitno4), "0000"))
        reader = cmd5.ExecuteReader
        If reader.Read Then
            If type4 = "CI" Or type4 = "C1" Then
                camname4 = reader("ExitCam").ToString
            ElseIf type4 = "CO" Or type4 = "C0" Then
                camname4 = reader("EntryCam").ToString
            End If
        End If
        reader.Close()

        cmd6 = New SqlCommand("Select * from Controller where UnitNo=@UnitNo", conn)
        cmd6.Parameters.AddWithValue("@UnitNo", Format(Val(unitno5), "0000"))
        reader = cmd6.ExecuteReader
        If reader.Read Then
            If type5 = "CI" Or type5 = "C1" Then
                camname5 = reader("ExitCam").ToString
            ElseIf type5 = "CO" Or type5 = "C0" Then
                camname5 = reader("EntryCam").ToString
            End If
        End If
        reader.Close()

        cmd7 = New SqlCommand("Select * from Controller where UnitNo=@UnitNo", conn)
        cmd7.Parameters.AddWithValue("@UnitNo", Format(Val(unitno6), "0000"))
        reader = cmd7.ExecuteReader
        If reader.Read Then
            If type6 = "CI" Or type6 = "C1" Then
                camname6 = reader("ExitCam").ToString
            ElseIf type6 = "CO" Or type6 = "C0" Then
                camname6 = reader("EntryCam").ToString
            End If
        End If
        reader.Close()

        cmd8 = New SqlCommand("Select * from Controller where UnitNo=@UnitNo", conn)
        cmd8.Parameters.AddWithValue("@UnitNo", Format(Val(unitno7), "0000"))
        reader = cmd8.ExecuteReader
        If reader.Read Then
            If type7 = "CI" Or type7 = "C1" Then
                camname7 = reader("ExitCam").ToString
            ElseIf type7 = "CO" Or type7 = "C0" Then
                camname7 = reader("EntryCam").ToString
            End If
        End If
        reader.Close()

        cmd10 = New SqlCommand("Select * from Controller where UnitNo=@UnitNo", conn)
        cmd10.Parameters.AddWithValue("@UnitNo", Format(Val(unitno8), "0000"))
        reader = cmd10.ExecuteReader
        If reader.Read Then
            If type8 = "CI" Or type8 = "C1" Then
                camname8 = reader("ExitCam").ToString
            ElseIf type8 = "CO" Or type8 = "C0" Then
                camname8 = reader("EntryCam").ToString
            End If
        End If
        reader.Close()

        ' Last slot: it uses the ninth-newest transaction, and after it the shared connection is
        ' closed.
        cmd = New SqlCommand("Select * from Controller where UnitNo=@UnitNo", conn)
        cmd.Parameters.AddWithValue("@UnitNo", Format(Val(unitno9), "0000"))
        reader = cmd.ExecuteReader
        If reader.Read Then
            If type9 = "CI" Or type9 = "C1" Then
                camname9 = reader("ExitCam").ToString
            ElseIf type9 = "CO" Or type9 = "C0" Then
                camname9 = reader("EntryCam").ToString
            End If
        End If
        reader.Close()
        conn.Close()

        ' A camera name stored in session replaces only the first slot's computed name. The other
        ' eight slots keep their controller-derived values.
        If Not Session("SCAMNAME") = "" Then
            camname = Session("SCAMNAME")
        End If
        ' Every value is passed through JsString before being placed between single quotes. The
        ' script declares page-global variables Url, sID, sPassword and sCamName through sCamName9
        ' for client code to read.
        ScriptCommand = "<script language='javascript'>"
        ScriptCommand &= "var Url = '" & JsString(camServerUrl) & "';"
        ScriptCommand &= "var sID = '" & JsString(sUserId) & "';"
        ScriptCommand &= "var sPassword = '" & JsString(sPassword) & "';"
        ScriptCommand &= "var sCamName = '" & JsString(camname) & "';"
        ScriptCommand &= "var sCamName2 = '" & JsString(camname2) & "';"
        ScriptCommand &= "var sCamName3 = '" & JsString(camname3) & "';"
        ScriptCommand &= "var sCamName4 = '" & JsString(camname4) & "';"
        ScriptCommand &= "var sCamName5 = '" & JsString(camname5) & "';"
        ScriptCommand &= "var sCamName6 = '" & JsString(camname6) & "';"
        ScriptCommand &= "var sCamName7 = '" & JsString(camname7) & "';"
        ScriptCommand &= "var sCamName8 = '" & JsString(camname8) & "';"
        ScriptCommand &= "var sCamName9 = '" & JsString(camname9) & "';"
        ScriptCommand &= "</script>"
        ' Client script blocks are keyed by type and name, so a second registration under "email"
        ' in the same request would not add a second block.
        Page.RegisterClientScriptBlock("email", ScriptCommand)
    End Sub

    Private Shared Function JsString(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Dim sb As New System.Text.StringBuilder(value.Length)
        For Each c As Char In value
            Dim code As Integer = AscW(c)
            ' U+2028 and U+2029 are line terminators in JavaScript, so they are escaped along with
            ' the other control characters below 32.
            If c = "\"c OrElse c = "'"c OrElse c = """"c OrElse c = "<"c OrElse c = ">"c OrElse c = "&"c _
                OrElse code < 32 OrElse code = &H2028 OrElse code = &H2029 Then
                sb.Append("\u").Append(code.ToString("x4"))
            Else
                sb.Append(c)
            End If
        Next
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Checks on each panel callback whether a newer transaction for the session's card has been
    ''' stored since the baseline that Page_Load recorded. If so, it records the new timestamp and
    ''' starts the timer that reloads the page.
    ''' </summary>
    Protected Sub ASPxCallbackPanel1_Callback(source As Object, e As CallbackEventArgsBase) Handles ASPxCallbackPanel1.Callback
        Dim cmd As SqlCommand
        Dim conn As SqlConnection
        Dim SQL As String
        Dim strDataTemp As String = ""
        Dim strDataTemp2 As String = ""
        Dim strDataMat As String = ""
        Dim reader As SqlDataReader

        conn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()

        SQL = "SELECT TOP 1 ID, TrDate, TrTime,TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, [Transaction], TrCode, "
        SQL = SQL + "TrController, TrName, IsAlarm, "
        SQL = SQL + "IsAcknowledged, Type, TrCamTag, TransacReason,TrCurrentPtr, TrFilename, TrPlateNo "
        SQL = SQL + "FROM tblTransaction Where CardNo=@CardNo"
        SQL = SQL + " ORDER BY ID DESC"

        cmd = New SqlCommand(SQL, conn)
        ' Convert.ToString turns a missing session value into an empty string, which matches the
        ' empty card number Page_Load falls back to.
        cmd.Parameters.AddWithValue("@CardNo", Convert.ToString(Session("ctcardno")))
        reader = cmd.ExecuteReader
        If reader.Read Then
            strDataTemp = reader("TrDateTime").ToString()
        End If
        reader.Close()
        strDataTemp2 = Convert.ToString(Session("LastDateTime"))
        ' The comparison is on the text built by TrDate+' '+TrTime. If the card has no rows,
        ' strDataTemp stays empty; that equals an empty baseline and so triggers nothing.
        If strDataTemp = strDataTemp2 Then

        Else
            Session("LastDateTime") = strDataTemp

            ' Enabling the timer defers the reload to its next tick instead of redirecting from
            ' inside the callback.
            timer.Enabled = True
        End If

        conn.Close()
        conn.Dispose()

    End Sub

    ''' <summary>
    ''' Disables itself first, so a single change triggers a single reload. The callback must enable
    ''' it again for the next one.
    ''' </summary>
    Protected Sub timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles timer.Tick
        timer.Enabled = False

        Dim ScriptCommand As String = "<script>"

        ' Navigating to the page again issues a normal GET, so Page_Load re-reads the nine newest
        ' transactions and resets LastDateTime.
        ScriptCommand &= "window.location = 'CardTrack3.aspx';"
        ScriptCommand &= "</script>"
        Response.Write(ScriptCommand)
        timer.Enabled = False
    End Sub

End Class
