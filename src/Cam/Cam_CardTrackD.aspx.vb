Imports System.Data
Imports System.Data.Sql
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports System.Web.UI



Partial Public Class Cam_CardTrackD
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Casts the request's profile to DefaultProfile with DirectCast, so a profile of any other
    ''' type raises InvalidCastException instead of returning Nothing.
    ''' </summary>
    Protected ReadOnly Property Profile() As System.Web.Profile.DefaultProfile
        Get
            Return DirectCast(Context.Profile, System.Web.Profile.DefaultProfile)
        End Get
    End Property

    ''' <summary>
    ''' Gives the page the HttpApplication object that is handling the current request.
    ''' </summary>
    Protected ReadOnly Property ApplicationInstance() As System.Web.HttpApplication
        Get
            Return _
                Context.ApplicationInstance
        End Get
    End Property


    ''' <summary>
    ''' Builds the live viewer for one card. It reads the card number from session, takes one DVR
    ''' server row, then the card's nine newest transactions, and picks a camera for each from its
    ''' controller and transaction code. Finally it writes an object tag that opens the newest
    ''' transaction's camera.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim username, dvrport, dvrip, title, dvrs, cam1, cam2, cam3, cam4, cam5, cam6, cam7, cam8 As String
        Dim UnitNo, UnitNo2, UnitNo3, UnitNo4, UnitNo5, UnitNo6, UnitNo7, UnitNo8, UnitNo9 As String
        Dim bytesUser As [Byte]()
        Dim bytesPwd As [Byte]()
        Dim con As SqlConnection
        Dim command, cmd2, cmd3, cmd4, cmd5, cmd6, cmd7, cmd8, cmd9, cmd10, cmd11 As SqlCommand
        Dim reader As SqlDataReader
        Dim i As Integer
        Dim lblStr, connStr, Control, userid, pwd, strSQL, objectID As String
        Dim ucam1, ucam2, ucam3, ucam4, ucam5, ucam6, ucam7, ucam8, ucam9, cardno As String
        ' A callback's answer is the panel alone; the viewer below is written for the page.
        If Page.IsCallback Then Exit Sub
        ' Every camera slot starts empty, so a slot with no controller row or an unrecognised code
        ' still yields an empty camera name rather than Nothing.
        ucam1 = ""
        ucam2 = ""
        ucam3 = ""
        ucam4 = ""
        ucam5 = ""
        ucam6 = ""
        ucam7 = ""
        ucam8 = ""
        ucam9 = ""
        cardno = ""
        username = ""
        userid = ""
        pwd = ""
        ' In Visual Basic a missing session value compares equal to "", so cardno stays empty and
        ' the transaction query then looks for CardNo = ''.
        If Not Session("ctcardno") = "" Then
            cardno = Session("ctcardno")
        End If

        ' One connection serves every command below. Each reader is closed before the next
        ' ExecuteReader because the connection carries one open reader at a time.
        con = New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        con.Open()

        ' Only the first joined row is used. If there is none, dvrs, dvrip and dvrport stay
        ' Nothing and the credentials stay "", which still encode to empty Base64 below.
        command = New SqlCommand("select * from Table11 Inner Join Table16 ON Table11.Table11_01 = Table16.Table16_01", con)
        reader = command.ExecuteReader
        If reader.Read Then
            dvrs = reader("Table11_01").ToString
            dvrip = reader("Table11_02").ToString
            dvrport = reader("Table11_03").ToString
            userid = reader("Table11_05").ToString
            pwd = reader("Table11_06").ToString
        End If
        reader.Close()

        ' Credentials are turned into UTF-8 bytes here so they can be Base64 encoded into the
        ' viewer's connection string.
        bytesPwd = System.Text.Encoding.UTF8.GetBytes(pwd)
        bytesUser = System.Text.Encoding.UTF8.GetBytes(userid)


        ' Newest rows come first because of ORDER BY ID DESC. TrDateTime joins date and time with
        ' one space and is the value the callback compares later.
        strSQL = "SELECT TOP 9 ID, TrDate, TrTime,TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, [Transaction], TrCode, TrController, TrName, IsAlarm, IsAcknowledged, Type, TrCamTag, TransacReason,TrCurrentPtr, TrFilename, TrPlateNo FROM tblTransaction Where CardNo=@CardNo ORDER BY ID DESC"
        cmd9 = New SqlCommand(strSQL, con)
        cmd9.Parameters.AddWithValue("@CardNo", cardno)
        reader = cmd9.ExecuteReader()
        ' Nine slots (indices 0 to 8) match TOP 9. Slot n pairs with the n+1th UnitNo variable, so
        ' evlist(0) goes with UnitNo and evlist(8) with UnitNo9.
        Dim evlist(8) As String

        ' The counter i starts at 0 as an Integer default. Row 0 fills title and UnitNo, rows 1 to
        ' 8 fill cam1 to cam8 and UnitNo2 to UnitNo9. With fewer rows the later slots are left
        ' unset.
        While reader.Read
            Select Case i

                Case 0
                    title = reader("TrController").ToString
                    UnitNo = reader("UnitNo").ToString
                    evlist(0) = reader("TrCode").ToString
                    ' The baseline for change detection is set only on the first request, not on
                    ' postbacks, so the callback measures new events against what this view first
                    ' showed.
                    If Not Page.IsPostBack Then
                        Session("LastDateTime") = reader("TrDateTime").ToString
                    End If

                Case 1
                    cam1 = reader("TrController").ToString
                    UnitNo2 = reader("UnitNo").ToString
                    evlist(1) = reader("TrCode").ToString

                Case 2
                    cam2 = reader("TrController").ToString
                    UnitNo3 = reader("UnitNo").ToString
                    evlist(2) = reader("TrCode").ToString

                Case 3
                    cam3 = reader("TrController").ToString
                    UnitNo4 = reader("UnitNo").ToString
                    evlist(3) = reader("TrCode").ToString
                Case 4
                    cam4 = reader("TrController").ToString
                    UnitNo5 = reader("UnitNo").ToString
                    evlist(4) = reader("TrCode").ToString

                Case 5
                    cam5 = reader("TrController").ToString
                    UnitNo6 = reader("UnitNo").ToString
                    evlist(5) = reader("TrCode").ToString
                Case 6
                    cam6 = reader("TrController").ToString
                    UnitNo7 = reader("UnitNo").ToString
                    evlist(6) = reader("TrCode").ToString

                Case 7
                    cam7 = reader("TrController").ToString
                    UnitNo8 = reader("UnitNo").ToString
                    evlist(7) = reader("TrCode").ToString

                Case 8

                    cam8 = reader("TrController").ToString
                    UnitNo9 = reader("UnitNo").ToString
                    evlist(8) = reader("TrCode").ToString

            End Select
            i = i + 1

        End While
        reader.Close()


        ' Controller unit numbers are matched as four-digit text. Val turns the value into a
        ' number and Format pads it, so "12" becomes "0012" and "A5" becomes 0, giving "0000".
        cmd2 = New SqlCommand("Select * from Controller where UnitNo=@UnitNo", con)
        cmd2.Parameters.AddWithValue("@UnitNo", Format(Val(UnitNo), "0000"))
        reader = cmd2.ExecuteReader
        If reader.Read Then
            ' A code of CI or C1 selects the controller's ExitCam, and CO or C0 selects its
            ' EntryCam. Any other code, or no controller row, leaves the slot's camera empty.
            If ((evlist(0)) = "CI") Or ((evlist(0)) = "C1") Then
                ucam1 = reader("ExitCam").ToString
            ElseIf ((evlist(0)) = "CO") Or ((evlist(0)) = "C0") Then
                ucam1 = reader("EntryCam").ToString
            End If

        End If
        reader.Close()

        ' The same lookup repeats for slots 1 to 8. cmd9 already holds the transaction query, so
        ' slots 7 and 8 use cmd10 and cmd11.
        cmd3 = New SqlCommand("Select * from Controller where UnitNo=@UnitNo", con)
        cmd3.Parameters.AddWithValue("@UnitNo", Format(Val(UnitNo2), "0000"))
        reader = cmd3.ExecuteReader
        If reader.Read Then
            If ((evlist(1)) = "CI") Or ((evlist(1)) = "C1") Then
                ucam2 = reader("ExitCam").ToString
            ElseIf ((evlist(1)) = "CO") Or ((evlist(1)) = "C0") Then
                ucam2 = reader("EntryCam").ToString
            End If
        End If
        reader.Close()

        cmd4 = New SqlCommand("Select * from Controller where UnitNo=@UnitNo", con)
        cmd4.Parameters.AddWithValue("@UnitNo", Format(Val(UnitNo3), "0000"))
        reader = cmd4.ExecuteReader()
        If reader.Read Then
            If ((evlist(2)) = "CI") Or ((evlist(2)) = "C1") Then
                ucam3 = reader("ExitCam").ToString
            ElseIf ((evlist(2)) = "CO") Or ((evlist(2)) = "C0") Then
                ucam3 = reader("EntryCam").ToString
            End If
        End If
        reader.Close()
        cmd5 = New SqlCommand("Select * from Controller where UnitNo=@UnitNo", con)
        cmd5.Parameters.AddWithValue("@UnitNo", Format(Val(UnitNo4), "0000"))
        reader = cmd5.ExecuteReader()
        If reader.Read Then
            If ((evlist(3)) = "CI") Or ((evlist(3)) = "C1") Then
                ucam4 = reader("ExitCam").ToString
            ElseIf ((evlist(3)) = "CO") Or ((evlist(3)) = "C0") Then
                ucam4 = reader("EntryCam").ToString
            End If
        End If
        reader.Close()
        cmd6 = New SqlCommand("Select * from Controller where UnitNo=@UnitNo", con)
        cmd6.Parameters.AddWithValue("@UnitNo", Format(Val(UnitNo5), "0000"))
        reader = cmd6.ExecuteReader()
        If reader.Read Then
            If ((evlist(4)) = "CI") Or ((evlist(4)) = "C1") Then
                ucam5 = reader("ExitCam").ToString
            ElseIf ((evlist(4)) = "CO") Or ((evlist(4)) = "C0") Then
                ucam5 = reader("EntryCam").ToString
            End If
        End If
        reader.Close()

        cmd7 = New SqlCommand("Select * from Controller where UnitNo=@UnitNo", con)
        cmd7.Parameters.AddWithValue("@UnitNo", Format(Val(UnitNo6), "0000"))
        reader = cmd7.ExecuteReader()
        If reader.Read Then
            If ((evlist(5)) = "CI") Or ((evlist(5)) = "C1") Then
                ucam6 = reader("ExitCam").ToString
            ElseIf ((evlist(5)) = "CO") Or ((evlist(5)) = "C0") Then
                ucam6 = reader("EntryCam").ToString

            End If
        End If
        reader.Close()

        cmd8 = New SqlCommand("Select * from Controller where UnitNo=@UnitNo", con)
        cmd8.Parameters.AddWithValue("@UnitNo", Format(Val(UnitNo7), "0000"))
        reader = cmd8.ExecuteReader()
        If reader.Read Then
            If ((evlist(6)) = "CI") Or ((evlist(6)) = "C1") Then
                ucam7 = reader("ExitCam").ToString
            ElseIf ((evlist(6)) = "CO") Or ((evlist(6)) = "C0") Then
                ucam7 = reader("EntryCam").ToString
            End If
        End If
        reader.Close()

        cmd10 = New SqlCommand("Select * from Controller where UnitNo=@UnitNo", con)
        cmd10.Parameters.AddWithValue("@UnitNo", Format(Val(UnitNo8), "0000"))
        reader = cmd10.ExecuteReader()
        If reader.Read Then
            If ((evlist(7)) = "CI") Or ((evlist(7)) = "C1") Then
                ucam8 = reader("ExitCam").ToString
            ElseIf ((evlist(7)) = "CO") Or ((evlist(7)) = "C0") Then
                ucam8 = reader("EntryCam").ToString

            End If
        End If
        reader.Close()

        cmd11 = New SqlCommand("Select * from Controller where UnitNo=@UnitNo", con)
        cmd11.Parameters.AddWithValue("@UnitNo", Format(Val(UnitNo9), "0000"))
        reader = cmd11.ExecuteReader()
        If reader.Read Then
            If ((evlist(8)) = "CI") Or ((evlist(8)) = "C1") Then
                ucam9 = reader("ExitCam").ToString
            ElseIf ((evlist(8)) = "CO") Or ((evlist(8)) = "C0") Then
                ucam9 = reader("EntryCam").ToString
            End If
        End If
        reader.Close()




        ' The connection closes only after the last reader is closed. Everything after this line
        ' works on the strings already read.
        con.Close()
        lblStr = ""
        Control = ""

        ' The viewer's connection string is a comma-separated list of KEY:value pairs. For
        ' example, a user id "ab" becomes UTF-8 bytes 0x61 0x62 and is sent as "US:YWI=". CM is
        ' fixed at 1.
        connStr = "NA:" & dvrs & ",AD:" & dvrip & ",PO:" & dvrport & ",US:" & _
       System.Convert.ToBase64String(bytesUser) & ",PW:" & System.Convert.ToBase64String(bytesPwd) & ",CM:" & "1"
        ' Only the newest transaction's camera (ucam1) and the DVR server name go into the object
        ' to load, so the viewer opens on the latest event's camera.
        objectID = "NA:" & ucam1 & ",SV:" & dvrs & ""
        ' The door name is the TrController of the newest transaction, written as plain markup
        ' above the viewer.
        lblStr = lblStr & "Door Name :" & title & "<BR>"
        ' The viewer is an ActiveX object identified by its classid, with a fixed 780 by 600 size.
        ' Its settings are passed as param elements.
        lblStr = lblStr & "<object id='jcam' classid='clsid:EAFD7012-D574-4C21-BB0B-EF6A7A96E70C' codebase='XDigiLive.OCX#6,3,0,0' width=780 height=600 align=center hspace=0 vspace=0>"
        lblStr = lblStr & "<param name='ConnectionString' value='" & connStr & "' />"
        lblStr = lblStr & "<param name='Language' value='2' />"
        lblStr = lblStr & "<param name='HideControls' value='1' />"
        lblStr = lblStr & "<param name='AutoLoadScreenStyleID' value='" & (1399) & "' />"
        lblStr = lblStr & "<param name='AutoLoadObjectType' value='" & (0) & "' />"
        lblStr = lblStr & "<param name='AutoLoadObjectID' value='" & objectID & "' />"
        lblStr = lblStr & "</object>"
        ' Output written during Load reaches the response before the page's own rendered markup,
        ' so the viewer appears ahead of the page controls.
        Response.Write(lblStr)

    End Sub

    ''' <summary>
    ''' Polling handler. It reads the newest transaction time for the session's card and compares it
    ''' with the stored baseline. On a change it stores the new time and enables the timer, whose
    ''' tick then redirects the browser.
    ''' </summary>
    Protected Sub ASPxCallbackPanel1_Callback(ByVal source As Object, ByVal e As DevExpress.Web.ASPxClasses.CallbackEventArgsBase) Handles ASPxCallbackPanel1.Callback


        Dim con As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        Dim currData, prevData, lastEvent As String
        lastEvent = ""
        prevData = ""
        currData = ""
        con.Open()
        Dim strSQL As String = "SELECT TOP 1 ID, TrDate, TrTime,TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, [Transaction], TrCode, TrController, TrName, IsAlarm, IsAcknowledged, Type, TrCamTag, TransacReason,TrCurrentPtr, TrFilename, TrPlateNo FROM tblTransaction Where CardNo=@CardNo ORDER BY ID DESC"
        Dim cmd As New SqlCommand(strSQL, con)
        ' Convert.ToString turns a missing session value into "", so the query still runs and
        ' looks for an empty card number.
        cmd.Parameters.AddWithValue("@CardNo", Convert.ToString(Session("ctcardno")))
        Dim reader As SqlDataReader = cmd.ExecuteReader()
        Dim hasNewEvent As Boolean = False
        ' With no rows, currData stays "". Against a non-empty baseline this counts as a change
        ' and stores "" as the new baseline.
        If reader.Read() Then
            currData = reader("TrDateTime").ToString
        End If
        reader.Close()
        prevData = Convert.ToString(Session("LastDateTime"))

        ' Any difference in text counts as new, not only a later time. For example, a baseline "A"
        ' and a current value "B" trigger the redirect whichever sorts first.
        If currData <> prevData Then
            hasNewEvent = True
            Session("LastDateTime") = currData
        End If
        con.Close()
        con.Dispose()
        ' The timer is enabled only when a change was seen; it is never disabled here, so once on
        ' it stays on until its tick runs.
        If hasNewEvent Then
            timer.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Disables the timer and writes a script that sends the window to CardTrackD.aspx, which
    ''' reloads the viewer for the latest transactions.
    ''' </summary>
    Protected Sub timer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timer.Tick
        timer.Enabled = False
        Dim str As String
        str = "<script>"

        str = str & "window.location = 'CardTrackD.aspx';"
        str = str & "</script>"
        Response.Write(str)
        timer.Enabled = False

    End Sub

End Class
