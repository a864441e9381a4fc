Imports System.Data.SqlClient
Imports System.Data

Imports System
Imports System.Configuration
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports DevExpress.Web.ASPxGridView
Imports DevExpress.Web.ASPxGridView.Export
Imports DevExpress.Web.ASPxEditors

Partial Class DownloadStatus
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Writes card records to controllers or clears them, choosing cards and controllers by
    ''' Session("GroupBy"). cmd "CIC" and "CUC" write cards, "CDC" clears them. Failures add rows to
    ''' the report table, which ends up in Session("DResult"); a GroupBy value not matched below
    ''' leaves that table empty.
    ''' </summary>
    Protected Sub CardCommand(ByVal cmd As String)
        ' dr is reused for every row added to DReport; each use starts with NewRow.
        Dim dr As DataRow
        ' Every Falco call here reports success as 0 and failure as any other value. RRet keeps
        ' the latest code for the test that follows it.
        Dim RRet As Integer = 0
        Dim FalcoCmd As TorteRix.FalcoCommandClient
        ' SQLString holds whichever card or controller query is about to run, and is overwritten
        ' as each branch goes on.
        Dim SQLString As String
        Dim DReport As DataTable
        ' ReturnStr is handed to each Falco call and reset for each controller. Report rows are
        ' built from resource text and table values, not from it.
        Dim ReturnStr As String
        ' Successful writes or clears over the whole call; it is never reset between controllers.
        Dim CountDownload As Integer = 0

        ' One client serves every controller in every branch and is released once at the end.
        FalcoCmd = New TorteRix.FalcoCommandClientClass
        ' There is no Catch. Any exception, such as a CShort overflow, a non-numeric Controller_02
        ' or a failed query, releases the COM client in Finally and then leaves the method.
        ' Session("DResult") is then not assigned and keeps its previous value.
        Try
        ' The report has two string columns; total rows and spacer rows leave Status empty.
        DReport = New DataTable("DResult")
        DReport.Columns.Add("Log", GetType(String))
        DReport.Columns.Add("Status", GetType(String))

        ' Session("GroupBy") chooses how cards and controllers are picked: Controller, Filter,
        ' Card, the empty string, or CARDCHANGED. Each branch runs its own queries on its own
        ' connection.
        Select Case Session("GroupBy")
            ' Controller: controllers are chosen by unit number, and each one receives only the
            ' cards whose access level is assigned to its tag.
            Case "Controller"
                Dim uti As New Utility
                ' The audit entry is written before any controller is contacted, so it records the
                ' request even when every controller fails.
                uti.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Download\Card", "Download Utility", "Download Card No from " & Session("StartCardNo").ToString & " to " & Session("EndCardNo").ToString & " to Controller (" & Session("From") & " to " & Session("To") & ")")
                uti = Nothing
                ' i indexes controller rows; ExecOK holds the reachability result for the current
                ' one.
                Dim i As Integer
                ' Every branch talks to controllers on this same port.
                Const ControllerPort As Integer = 2003
                Dim ExecOK As Boolean

                ' The connection is never opened here. SqlDataAdapter.Fill opens it for each query
                ' and closes it again, because it found it closed.
                Dim Sconnect As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
                Dim dataSet As New DataSet
                Dim Adapter As SqlDataAdapter

                ' Only controllers with Status=1 whose UnitNo lies in From..To take part; From and
                ' To must convert to Int.
                SQLString = "Select * , Cast(UnitNo as Int)from Controller Where UnitNo >= @From AND UnitNo <= @To And Status=1"
                ' Cast(UnitNo as Int) only adds an unnamed extra column. The range test itself
                ' compares UnitNo with the Int parameters.
                Adapter = New SqlDataAdapter(SQLString, Sconnect)
                Adapter.SelectCommand.Parameters.Add("@From", SqlDbType.Int).Value = Session("From")
                Adapter.SelectCommand.Parameters.Add("@To", SqlDbType.Int).Value = Session("To")
                Adapter.Fill(dataSet, "Controller")

                ' No matching controller means no calls and an empty report.
                If dataSet.Tables("Controller").Rows.Count <> 0 Then
                    ' Controllers are handled one after another, in the order the query returns
                    ' them.
                    For i = 0 To dataSet.Tables("Controller").Rows.Count - 1

                        ' Per-controller state is reset, so a value left from the previous
                        ' controller cannot decide this one.
                        ReturnStr = ""
                        RRet = 0
                        ExecOK = False
                        Try
                            ' GetLocalResourceObject returns Nothing for a missing key and
                            ' ToString on it throws; the empty Catch keeps a progress message from
                            ' stopping the download.
                            progress = GetLocalResourceObject("String90").ToString & " : " & dataSet.Tables("Controller").Rows(i)("TagName").ToString & "(" & dataSet.Tables("Controller").Rows(i)("Controller_01").ToString & ")"
                        Catch ex As Exception
                        End Try
                        ' Filled by FalcoGetDateTime and then left unread.
                        Dim DateTime As TorteRix.DateTimeStruct

                        ' This time read serves as a reachability check; the time itself is not
                        ' used. Any nonzero return skips the controller's cards and adds one
                        ' String9 failure row. A non-numeric Controller_02 throws here, since CInt
                        ' is applied to the text directly rather than through Val.
                        RRet = FalcoCmd.FalcoGetDateTime(dataSet.Tables("Controller").Rows(i)("Controller_01").ToString, ControllerPort, CInt(dataSet.Tables("Controller").Rows(i)("Controller_02").ToString), DateTime, ReturnStr)
                        If RRet <> 0 Then
                            ExecOK = False
                        Else
                            ExecOK = True
                        End If

                        If ExecOK Then
                            ' Fill into an existing table appends rows, so the previous
                            ' controller's cards are dropped first; without this each controller
                            ' would also receive every earlier controller's cards.
                            If dataSet.Tables.Contains("Card") Then dataSet.Tables.Remove("Card")

                            ' The join on access level keeps only cards whose level is assigned to
                            ' this controller's TagName.
                            SQLString = "SELECT CardNo,Status,PinCardNo,AccessLevel,DualCardGroup,Name,Title,BirthDate,HireDate,Address,City,Region,PostalCode,Country,HomePhone,Extension,Notes,DepartmentID_,EmployeeSystemID,TitleOfCourtesy,AlarmCard,BypassAP,ReportMode,LiftID,GTCard,CardDB_01,AccessControllerTmp FROM CardDB inner join accessnotmptbl on carddb.accesslevel = accessnotmptbl.accessnocarddbtmp Where CardNo >= @StartCardNo AND CardNo <= @EndCardNo AND AccessControllerTmp=@TagName"
                            ' A new adapter is built per controller because @TagName changes with
                            ' each one. The card bounds are passed as strings taken from Session.
                            Adapter = New SqlDataAdapter(SQLString, Sconnect)
                            Adapter.SelectCommand.Parameters.AddWithValue("@StartCardNo", Convert.ToString(Session("StartCardNo")))
                            Adapter.SelectCommand.Parameters.AddWithValue("@EndCardNo", Convert.ToString(Session("EndCardNo")))
                            Adapter.SelectCommand.Parameters.AddWithValue("@TagName", dataSet.Tables("Controller").Rows(i)("TagName").ToString)
                            Adapter.Fill(dataSet, "Card")
                            Dim f As Long
                            Dim m_CardNo As Integer
                            Dim hex As String
                            Dim CardDBStruct As TorteRix.CardDbStruct

                            ' An empty Card table skips this loop. For CIC and CUC the controller
                            ' still gets its total row and spacer row afterwards.
                            For f = 0 To dataSet.Tables("Card").Rows.Count - 1
                                ' Every row the query returns already passes this test through
                                ' AccessControllerTmp=@TagName.
                                If dataSet.Tables("Card").Rows(f)("AccessControllerTmp").ToString = dataSet.Tables("Controller").Rows(i)("TagName").ToString Then
                                    ' A cmd other than CIC, CUC or CDC matches no case, so no card
                                    ' is sent and no per-card row is written.
                                    Select Case cmd
                                        Case "CIC", "CUC"
                                            ' Card numbers above Int32 range keep only their low
                                            ' 32 bits: 3000000000 becomes 3000000000 - 4294967296
                                            ' = -1294967296. BitConverter uses host byte order, so
                                            ' index 0 holds the low bytes only on little-endian
                                            ' hosts.
                                            If Val(dataSet.Tables("Card").Rows(f)("CardNo").ToString) > 2147483647 Then
                                                ' Example: 4294967296 has all-zero low 32 bits, so
                                                ' it becomes 0.
                                                Dim m_CardNo2 As Long
                                                m_CardNo2 = CLng(Val(dataSet.Tables("Card").Rows(f)("CardNo").ToString))
                                                m_CardNo = BitConverter.ToInt32(BitConverter.GetBytes(m_CardNo2), 0)
                                            Else
                                                ' Val reads only the leading number, so "12A" gives
                                                ' 12 and empty text gives 0.
                                                m_CardNo = CInt(Val(dataSet.Tables("Card").Rows(f)("CardNo").ToString))
                                            End If
                                            ' CardDBStruct is declared once per controller and
                                            ' refilled for each card. The six fields set here are
                                            ' overwritten card by card.
                                            With CardDBStruct
                                                ' The number actually sent comes from
                                                ' CheckAndGetTempCardNo, not from m_CardNo.
                                                .CardNo = CheckAndGetTempCardNo(dataSet.Tables("Card").Rows(f)("CardNo").ToString)
                                                ' PinCardNo and DualCardGroup must fit Int16 (-32768
                                                ' to 32767); a larger value throws OverflowException
                                                ' and ends the whole call. Val reads only the
                                                ' leading numeric part, so an empty value gives 0.
                                                .PinNo = CShort(Val(dataSet.Tables("Card").Rows(f)("PinCardNo").ToString))
                                                .DualCardGID = CShort(Val(dataSet.Tables("Card").Rows(f)("DualCardGroup").ToString))
                                                ' A card with Status False is still written, with
                                                ' AccessTimeZone 0 in place of its level's zone.
                                                If dataSet.Tables("Card").Rows(f)("Status") = True Then
                                                    ' GetAccessLevelTZ is given this controller's tag
                                                    ' and the card's access level. So the same card can
                                                    ' be written with different zones on different
                                                    ' controllers.
                                                    .AccessTimeZone = GetAccessLevelTZ(dataSet.Tables("Controller").Rows(i)("TagName").ToString, dataSet.Tables("Card").Rows(f)("AccessLevel").ToString)
                                                Else
                                                    .AccessTimeZone = 0
                                                End If
                                                ' The lift level is looked up from the card's
                                                ' CardDB_01 value together with this controller's
                                                ' tag.
                                                .LiftAccessLvl = GetLiftAccessLevelTZ(dataSet.Tables("Controller").Rows(i)("TagName").ToString, dataSet.Tables("Card").Rows(f)("CardDB_01").ToString)
                                                ' Eight bit characters, most significant first:
                                                ' AlarmCard in the second place, BypassAP in the
                                                ' third, the rest 0. Alarm on and bypass off gives
                                                ' "01000000", which read as binary is 64. Each
                                                ' flag's text ("True" or "False") is turned into a
                                                ' Boolean for IIf, so a null flag, whose text is
                                                ' empty, throws.
                                                hex = "0" & IIf(dataSet.Tables("Card").Rows(f)("AlarmCard").ToString, "1", "0") & IIf(dataSet.Tables("Card").Rows(f)("BypassAP").ToString, "1", "0") & "0" & "0" & "0" & "0" & "0"
                                                ' Bin_To_Dec turns the eight-character string into
                                                ' the number stored in Mode.
                                                .Mode = Bin_To_Dec(hex)
                                            End With

                                            Try
                                                progress = GetLocalResourceObject("String91").ToString & " : " & dataSet.Tables("Card").Rows(f)("CardNo").ToString
                                            Catch ex As Exception
                                            End Try

                                            ' The controller address and id come from
                                            ' Controller_01 and Controller_02, in the same
                                            ' argument positions the Filter branch fills from
                                            ' GetIPByTag and GetDoorIDByTag. Only failures get a
                                            ' report row; successes are only counted.
                                            RRet = FalcoCmd.FalcoQuickSetCardDb(dataSet.Tables("Controller").Rows(i)("Controller_01").ToString, ControllerPort, CInt(Val(dataSet.Tables("Controller").Rows(i)("Controller_02").ToString)), CardDBStruct, ReturnStr)
                                            If RRet <> 0 Then
                                                ' A failure row holds String23, the card number and
                                                ' the controller's tag, with String6 as status.
                                                dr = DReport.NewRow
                                                dr("Log") = Me.GetLocalResourceObject("String23").ToString & dataSet.Tables("Card").Rows(f)("CardNo").ToString & " to controller " & dataSet.Tables("Controller").Rows(i)("TagName").ToString
                                                dr("Status") = Me.GetLocalResourceObject("String6").ToString
                                                DReport.Rows.Add(dr)
                                            Else
                                                CountDownload += 1
                                            End If
                                        Case "CDC"
                                            Dim m_CardNo2 As Long
                                            ' Clears always go through the 64-to-32-bit
                                            ' reinterpretation; for numbers up to 2147483647 it
                                            ' yields the same value as CInt.
                                            m_CardNo2 = CLng(Val(dataSet.Tables("Card").Rows(f)("CardNo").ToString))
                                            ' Example: 2147483648 becomes -2147483648.
                                            m_CardNo = BitConverter.ToInt32(BitConverter.GetBytes(m_CardNo2), 0)
                                            Try
                                                progress = GetLocalResourceObject("String92").ToString & " : " & dataSet.Tables("Card").Rows(f)("CardNo").ToString
                                            Catch ex As Exception
                                            End Try
                                            ' The clear sends m_CardNo, the 32-bit form of the
                                            ' card number. It does not pass through
                                            ' CheckAndGetTempCardNo, as writes do.
                                            RRet = FalcoCmd.FalcoQuickClearCardDb(dataSet.Tables("Controller").Rows(i)("Controller_01").ToString, ControllerPort, CInt(Val(dataSet.Tables("Controller").Rows(i)("Controller_02").ToString)), m_CardNo, ReturnStr)
                                            ' Clears log both outcomes: String27 with String6 on
                                            ' failure, String28 with String8 on success.
                                            If RRet <> 0 Then
                                                dr = DReport.NewRow
                                                dr("Log") = Me.GetLocalResourceObject("String27").ToString & dataSet.Tables("Card").Rows(f)("CardNo").ToString & " at controller " & dataSet.Tables("Controller").Rows(i)("TagName").ToString
                                                dr("Status") = Me.GetLocalResourceObject("String6").ToString
                                                DReport.Rows.Add(dr)
                                            Else
                                                dr = DReport.NewRow
                                                dr("Log") = Me.GetLocalResourceObject("String28").ToString & dataSet.Tables("Card").Rows(f)("CardNo").ToString & " at controller " & dataSet.Tables("Controller").Rows(i)("TagName").ToString
                                                dr("Status") = Me.GetLocalResourceObject("String8").ToString
                                                DReport.Rows.Add(dr)
                                            End If
                                    End Select
                                End If
                            Next

                            ' CountDownload is not reset per controller, so this total is the
                            ' running count of successful writes to all controllers handled so
                            ' far.
                            If cmd = "CIC" Or cmd = "CUC" Then
                                ' Written once per reachable controller, after its cards. Example:
                                ' 5 successes at the first controller and 4 at the second give
                                ' totals of 5 and then 9.
                                dr = DReport.NewRow
                                dr("Log") = "Total " & CountDownload & " card selected to update ."
                                dr("Status") = ""
                                DReport.Rows.Add(dr)
                                ' A blank row follows each total as a spacer.
                                dr = DReport.NewRow
                                dr("Log") = ""
                                dr("Status") = ""
                                DReport.Rows.Add(dr)
                            End If
                        Else
                            ' Unreachable controller: one row naming it, and none of its cards are
                            ' tried.
                            dr = DReport.NewRow
                            ' The unreachable controller is named by TagName after String9, with
                            ' String6 as status.
                            dr("Log") = Me.GetLocalResourceObject("String9").ToString & dataSet.Tables("Controller").Rows(i)("TagName").ToString & ""
                            dr("Status") = Me.GetLocalResourceObject("String6").ToString
                            DReport.Rows.Add(dr)
                        End If
                    Next
                End If
                ' Fill has already closed the connection, so this Close only confirms the state.
                Sconnect.Close()

            ' Filter: cards are chosen by number range and access level range, and the controller
            ' list depends on cmd.
            Case "Filter"

                Dim uti As New Utility
                ' The audit text reports From..To as an access-level range here, not as controller
                ' numbers.
                uti.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Download\Card", "Download Utility", "Download Card No from " & Session("StartCardNo").ToString & " to " & Session("EndCardNo").ToString & " for Access Level (" & Session("From") & " to " & Session("To") & ")")
                uti = Nothing
                If cmd = "CUC" Then
                    ' Both SQL texts are identical, so CUC and the other commands select the same
                    ' cards.
                    SQLString = "SELECT CardNo,Status,PinCardNo,AccessLevel,DualCardGroup,Name,Title,BirthDate,HireDate,Address,City,Region,PostalCode,Country,HomePhone,Extension,Notes,DepartmentID_,EmployeeSystemID,TitleOfCourtesy,AlarmCard,BypassAP,ReportMode,LiftID,GTCard,CardDB_01 FROM CardDB Where CardNo >= @StartCardNo AND CardNo <= @EndCardNo AND AccessLevel >= @From AND AccessLevel <= @To"
                Else
                    SQLString = "SELECT CardNo,Status,PinCardNo,AccessLevel,DualCardGroup,Name,Title,BirthDate,HireDate,Address,City,Region,PostalCode,Country,HomePhone,Extension,Notes,DepartmentID_,EmployeeSystemID,TitleOfCourtesy,AlarmCard,BypassAP,ReportMode,LiftID,GTCard,CardDB_01 FROM CardDB Where CardNo >= @StartCardNo AND CardNo <= @EndCardNo AND AccessLevel >= @From AND AccessLevel <= @To"
                End If

                ' A new connection for this branch; as above, each Fill opens and closes it.
                Dim SConnect As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
                Dim CardAdapter As New SqlDataAdapter(SQLString, SConnect)
                CardAdapter.SelectCommand.Parameters.AddWithValue("@StartCardNo", Convert.ToString(Session("StartCardNo")))
                CardAdapter.SelectCommand.Parameters.AddWithValue("@EndCardNo", Convert.ToString(Session("EndCardNo")))
                ' Here From and To bound AccessLevel and are passed as Int.
                CardAdapter.SelectCommand.Parameters.Add("@From", SqlDbType.Int).Value = Session("From")
                CardAdapter.SelectCommand.Parameters.Add("@To", SqlDbType.Int).Value = Session("To")
                Dim DataSet As New DataSet
                ' Cards are selected once by number range and access level range; every selected
                ' card is then sent to every controller in the list below.
                CardAdapter.Fill(DataSet, "Card")

                ' Unlike the Controller branch, the totals are written once, before any send. Any
                ' other cmd, CDC included, gets a total worded for deletion.
                If cmd = "CIC" Or cmd = "CUC" Then
                    dr = DReport.NewRow
                    ' This total is the number of cards selected, written before any send, not the
                    ' number that succeeded.
                    dr("Log") = "Total " & DataSet.Tables("Card").Rows.Count & " card selected to update ."
                    dr("Status") = ""
                    DReport.Rows.Add(dr)
                    dr = DReport.NewRow
                    dr("Log") = ""
                    dr("Status") = ""
                    DReport.Rows.Add(dr)
                Else
                    dr = DReport.NewRow
                    dr("Log") = "Total " & DataSet.Tables("Card").Rows.Count & " card selected to delete ."
                    dr("Status") = ""
                    DReport.Rows.Add(dr)
                    dr = DReport.NewRow
                    dr("Log") = ""
                    dr("Status") = ""
                    DReport.Rows.Add(dr)
                End If


                ' For CIC the controllers come from the access-level table within From..To; for
                ' CUC and CDC from all controllers with Status=1, renamed AccessControllerTmp so
                ' the loop reads one column name either way.
                If cmd = "CIC" Then
                    SQLString = "Select * , Cast(AccessNoCardDBTmp as Int) from AccessNoTmptbl Where AccessNoCardDBTmp >= @From AND AccessNoCardDBTmp <= @To"
                ElseIf cmd = "CUC" Then
                    ' CUC and CDC use the same text, so From..To does not narrow the controller
                    ' list for them.
                    SQLString = "Select TagName as AccessControllerTmp from Controller where Status=1"
                ElseIf cmd = "CDC" Then
                    SQLString = "Select TagName as AccessControllerTmp from Controller where Status=1"
                End If

                ' The controller adapter carries all four parameters whichever text was chosen.
                ' The Status=1 queries name none of them.
                Dim ControllerAdapter As New SqlDataAdapter(SQLString, SConnect)
                ControllerAdapter.SelectCommand.Parameters.AddWithValue("@StartCardNo", Convert.ToString(Session("StartCardNo")))
                ControllerAdapter.SelectCommand.Parameters.AddWithValue("@EndCardNo", Convert.ToString(Session("EndCardNo")))
                ControllerAdapter.SelectCommand.Parameters.Add("@From", SqlDbType.Int).Value = Session("From")
                ControllerAdapter.SelectCommand.Parameters.Add("@To", SqlDbType.Int).Value = Session("To")
                ' Fill adds a Controller table alongside Card in the same DataSet.
                ControllerAdapter.Fill(DataSet, "Controller")
                Dim i As Integer
                ' With no controller rows, the report holds only the total row and spacer row.
                If DataSet.Tables("Controller").Rows.Count <> 0 Then
                    For i = 0 To DataSet.Tables("Controller").Rows.Count - 1

                        ' DoorID and DoorIP are looked up from the tag on every controller row.
                        ' The card calls use CInt(Val(DoorID)), which turns text such as "5A" into
                        ' 5.
                        Dim DoorID As String
                        Dim DoorIP As String
                        ReturnStr = ""
                        RRet = 0
                        Dim ExecOK As Boolean = False
                        Const ControllerPort As Integer = 2003
                        ' The tag is resolved to a door id and an IP per controller; CInt(DoorID)
                        ' in the time read throws if the id is not numeric.
                        DoorID = GetDoorIDByTag(DataSet.Tables("Controller").Rows(i)("AccessControllerTmp").ToString)
                        DoorIP = GetIPByTag(DataSet.Tables("Controller").Rows(i)("AccessControllerTmp").ToString)

                        Try
                            ' The progress text here shows the tag and DoorIP, where the other
                            ' branches show Controller_01.
                            progress = GetLocalResourceObject("String90").ToString & " : " & DataSet.Tables("Controller").Rows(i)("AccessControllerTmp").ToString & "(" & DoorIP & ")"
                        Catch ex As Exception
                        End Try

                        Dim DateTime As TorteRix.DateTimeStruct

                        ' The address is DoorIP and the id is DoorID from the tag lookups, not
                        ' Controller_01 and Controller_02.
                        RRet = FalcoCmd.FalcoGetDateTime(DoorIP, ControllerPort, CInt(DoorID), DateTime, ReturnStr)
                        If RRet <> 0 Then
                            ExecOK = False
                        Else
                            ExecOK = True
                        End If

                        If ExecOK Then
                            Dim m As Long
                            Dim m_CardNo As Integer
                            Dim hex As String
                            Dim CardDBStruct As TorteRix.CardDbStruct
                            For m = 0 To DataSet.Tables("Card").Rows.Count - 1

                                Select Case cmd
                                    Case "CIC", "CUC"

                                        ' Same low-32-bit mapping as in the Controller branch.
                                        If Val(DataSet.Tables("Card").Rows(m)("CardNo").ToString) > 2147483647 Then
                                            Dim m_CardNo2 As Long
                                            m_CardNo2 = CLng(Val(DataSet.Tables("Card").Rows(m)("CardNo").ToString))
                                            m_CardNo = BitConverter.ToInt32(BitConverter.GetBytes(m_CardNo2), 0)
                                        Else
                                            m_CardNo = CInt(Val(DataSet.Tables("Card").Rows(m)("CardNo").ToString))
                                        End If
                                        ' Zone and lift lookups use the AccessControllerTmp tag,
                                        ' the same value given to GetDoorIDByTag and GetIPByTag.
                                        With CardDBStruct
                                            .CardNo = CheckAndGetTempCardNo(DataSet.Tables("Card").Rows(m)("CardNo").ToString)
                                            .PinNo = CShort(Val(DataSet.Tables("Card").Rows(m)("PinCardNo").ToString))
                                            .DualCardGID = CShort(Val(DataSet.Tables("Card").Rows(m)("DualCardGroup").ToString))
                                            ' Status is compared with True directly. A null Status
                                            ' cannot be compared that way and throws, which ends
                                            ' the call through the Finally.
                                            If DataSet.Tables("Card").Rows(m)("Status") = True Then
                                                .AccessTimeZone = GetAccessLevelTZ(DataSet.Tables("Controller").Rows(i)("AccessControllerTmp").ToString, DataSet.Tables("Card").Rows(m)("AccessLevel").ToString)
                                            Else
                                                .AccessTimeZone = 0
                                            End If
                                            .LiftAccessLvl = GetLiftAccessLevelTZ(DataSet.Tables("Controller").Rows(i)("AccessControllerTmp").ToString, DataSet.Tables("Card").Rows(m)("CardDB_01").ToString)

                                            ' Example: alarm off and bypass on give "00100000",
                                            ' which is 32.
                                            hex = "0" & IIf(DataSet.Tables("Card").Rows(m)("AlarmCard").ToString, "1", "0") & IIf(DataSet.Tables("Card").Rows(m)("BypassAP").ToString, "1", "0") & "0" & "0" & "0" & "0" & "0"
                                            .Mode = Bin_To_Dec(hex)
                                        End With

                                        Try
                                            progress = GetLocalResourceObject("String91").ToString & " : " & DataSet.Tables("Card").Rows(m)("CardNo").ToString
                                        Catch ex As Exception
                                        End Try

                                        ' Only failures get a report row here; successes raise
                                        ' CountDownload.
                                        RRet = FalcoCmd.FalcoQuickSetCardDb(DoorIP, ControllerPort, CInt(Val(DoorID)), CardDBStruct, ReturnStr)
                                        If RRet <> 0 Then
                                            dr = DReport.NewRow
                                            ' The failure row names the controller by its
                                            ' AccessControllerTmp tag.
                                            dr("Log") = Me.GetLocalResourceObject("String23").ToString & DataSet.Tables("Card").Rows(m)("CardNo").ToString & " to controller " & DataSet.Tables("Controller").Rows(i)("AccessControllerTmp").ToString
                                            dr("Status") = Me.GetLocalResourceObject("String6").ToString
                                            DReport.Rows.Add(dr)
                                        Else
                                            CountDownload += 1
                                        End If

                                    ' In this branch each clear writes a row for its card on top
                                    ' of the deletion total written earlier. Failures get String27
                                    ' with String6, successes String28 with String8.
                                    Case "CDC"
                                        Dim m_CardNo2 As Long
                                        m_CardNo2 = CLng(Val(DataSet.Tables("Card").Rows(m)("CardNo").ToString))
                                        m_CardNo = BitConverter.ToInt32(BitConverter.GetBytes(m_CardNo2), 0)

                                        Try
                                            progress = GetLocalResourceObject("String92").ToString & " : " & DataSet.Tables("Card").Rows(m)("CardNo").ToString
                                        Catch ex As Exception
                                        End Try

                                        RRet = FalcoCmd.FalcoQuickClearCardDb(DoorIP, ControllerPort, CInt(Val(DoorID)), m_CardNo, ReturnStr)
                                        If RRet <> 0 Then
                                            dr = DReport.NewRow
                                            dr("Log") = Me.GetLocalResourceObject("String27").ToString & DataSet.Tables("Card").Rows(m)("CardNo").ToString & " at controller " & DataSet.Tables("Controller").Rows(i)("AccessControllerTmp").ToString
                                            dr("Status") = Me.GetLocalResourceObject("String6").ToString
                                            DReport.Rows.Add(dr)
                                        Else
                                            dr = DReport.NewRow
                                            dr("Log") = Me.GetLocalResourceObject("String28").ToString & DataSet.Tables("Card").Rows(m)("CardNo").ToString & " at controller " & DataSet.Tables("Controller").Rows(i)("AccessControllerTmp").ToString
                                            dr("Status") = Me.GetLocalResourceObject("String8").ToString
                                            DReport.Rows.Add(dr)
                                        End If
                                End Select

                            Next
                        Else
                            ' An unreachable controller gets one String9 row with its tag, and its
                            ' cards are skipped.
                            dr = DReport.NewRow
                            dr("Log") = Me.GetLocalResourceObject("String9").ToString & DataSet.Tables("Controller").Rows(i)("AccessControllerTmp").ToString & ""
                            dr("Status") = Me.GetLocalResourceObject("String6").ToString
                            DReport.Rows.Add(dr)
                        End If
                    Next
                End If
                SConnect.Close()
            ' Card: the cards named in Session("RecordIDDelete") are handled on every controller
            ' with Status=1. Only CDC does anything per card.
            Case "Card"

                ' The two lists stay in step: RecordIDNames(k) is the parameter name for
                ' RecordIDs(k).
                Dim RecordIDs As New System.Collections.Generic.List(Of String)
                Dim RecordIDNames As New System.Collections.Generic.List(Of String)
                ' Session("RecordIDDelete") is a comma list with optional single quotes around
                ' each item; blanks are dropped and each remaining value becomes its own
                ' parameter. Example: "'12', '34',," gives @RecordID0 = "12" and @RecordID1 =
                ' "34".
                For Each RecordPart As String In Convert.ToString(Session("RecordIDDelete")).Split(","c)
                    ' Trim("'"c) strips every leading and trailing quote, so "' 12 '" gives "12".
                    ' Doubled quotes inside stay: "'3''4'" gives "3''4".
                    Dim RecordValue As String = RecordPart.Trim().Trim("'"c).Trim()
                    If RecordValue <> "" Then
                        ' The suffix is the count before adding, so the names stay consecutive
                        ' when blank items are skipped.
                        RecordIDNames.Add("@RecordID" & RecordIDs.Count.ToString)
                        RecordIDs.Add(RecordValue)
                    End If
                Next
                ' With no values the list is "IN (NULL)", which matches no row, so each controller
                ' only gets its reachability check.
                Dim RecordInList As String = "NULL"
                If RecordIDNames.Count > 0 Then RecordInList = String.Join(",", RecordIDNames.ToArray())
                ' Only parameter names go into the SQL text; the values are passed as parameters.
                SQLString = "SELECT CardNo,Status,PinCardNo,AccessLevel,DualCardGroup,Name,Title,BirthDate,HireDate,Address,City,Region,PostalCode,Country,HomePhone,Extension,Notes,DepartmentID_,EmployeeSystemID,TitleOfCourtesy,AlarmCard,BypassAP,ReportMode,LiftID,GTCard,CardDB_01 FROM CardDB Where CardNo In (" & RecordInList & ")"
                Dim SConnect As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
                Dim CardAdapter As New SqlDataAdapter(SQLString, SConnect)
                ' Parameters are added in the same order as the names joined into the IN list.
                For r As Integer = 0 To RecordIDs.Count - 1
                    CardAdapter.SelectCommand.Parameters.AddWithValue(RecordIDNames(r), RecordIDs(r))
                Next
                Dim DataSet As New DataSet
                CardAdapter.Fill(DataSet, "Card")

                ' The controllers are all rows with Status=1, with no unit or tag filter.
                SQLString = "Select * from Controller where Status=1"
                Dim ControllerAdapter As New SqlDataAdapter(SQLString, SConnect)
                ControllerAdapter.Fill(DataSet, "Controller")
                Dim i As Integer
                If DataSet.Tables("Controller").Rows.Count <> 0 Then
                    For i = 0 To DataSet.Tables("Controller").Rows.Count - 1
                        ReturnStr = ""
                        RRet = 0
                        Dim ExecOK As Boolean = False
                        Const ControllerPort As Integer = 2003
                        Dim m As Long
                        Dim m_CardNo As Integer
                        Dim DateTime As TorteRix.DateTimeStruct

                        Try
                            progress = GetLocalResourceObject("String90").ToString & " : " & DataSet.Tables("Controller").Rows(i)("TagName").ToString & "(" & DataSet.Tables("Controller").Rows(i)("Controller_01").ToString & ")"
                        Catch ex As Exception
                        End Try

                        ' Reachability is checked with the controller's own Controller_01 and
                        ' Controller_02, as in the Controller branch.
                        RRet = FalcoCmd.FalcoGetDateTime(DataSet.Tables("Controller").Rows(i)("Controller_01").ToString, ControllerPort, CInt(DataSet.Tables("Controller").Rows(i)("Controller_02").ToString), DateTime, ReturnStr)
                        If RRet <> 0 Then
                            ExecOK = False
                        Else
                            ExecOK = True
                        End If

                        If ExecOK Then
                            ' For CIC or CUC no case below matches, so reachable controllers
                            ' receive nothing and get no row.
                            For m = 0 To DataSet.Tables("Card").Rows.Count - 1
                                ' Successful clears here are counted rather than logged, unlike
                                ' the clears in the other branches.
                                Select Case cmd
                                    Case "CDC"
                                        Dim m_CardNo2 As Long
                                        m_CardNo2 = CLng(Val(DataSet.Tables("Card").Rows(m)("CardNo").ToString))
                                        m_CardNo = BitConverter.ToInt32(BitConverter.GetBytes(m_CardNo2), 0)

                                        Try
                                            progress = GetLocalResourceObject("String92").ToString & " : " & DataSet.Tables("Card").Rows(m)("CardNo").ToString
                                        Catch ex As Exception
                                        End Try
                                        RRet = FalcoCmd.FalcoQuickClearCardDb(DataSet.Tables("Controller").Rows(i)("Controller_01").ToString, ControllerPort, CInt(Val(DataSet.Tables("Controller").Rows(i)("Controller_02").ToString)), m_CardNo, ReturnStr)
                                        If RRet <> 0 Then
                                            dr = DReport.NewRow
                                            dr("Log") = Me.GetLocalResourceObject("String27").ToString & DataSet.Tables("Card").Rows(m)("CardNo").ToString & " at controller " & DataSet.Tables("Controller").Rows(i)("TagName").ToString
                                            dr("Status") = Me.GetLocalResourceObject("String6").ToString
                                            DReport.Rows.Add(dr)
                                        Else
                                            ' The count grows, but this branch writes no total
                                            ' row. The report therefore lists only failed clears
                                            ' and unreachable controllers.
                                            CountDownload += 1
                                        End If
                                End Select
                            Next
                        Else
                            dr = DReport.NewRow
                            dr("Log") = Me.GetLocalResourceObject("String9").ToString & DataSet.Tables("Controller").Rows(i)("TagName").ToString & ""
                            dr("Status") = Me.GetLocalResourceObject("String6").ToString
                            DReport.Rows.Add(dr)
                        End If
                    Next
                End If
                SConnect.Close()

            ' Empty GroupBy: all cards between StartCardNo and EndCardNo go to every controller
            ' with Status=1.
            Case ""
                ' A single-card request is audited with shorter wording; either way the target is
                ' every controller with Status=1.
                If Session("StartCardNo").ToString = Session("EndCardNo").ToString Then
                    Dim uti = New Utility
                    uti.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Download\Card", "Download Utility", "Download Card No " & Session("StartCardNo").ToString & " to All Controller")
                    uti = Nothing
                Else
                    Dim uti = New Utility
                    uti.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Download\Card", "Download Utility", "Download Card No from " & Session("StartCardNo").ToString & " to " & Session("EndCardNo").ToString & " to All Controller")
                    uti = Nothing
                End If

                ' No controller filter: every card in the range goes to every active controller.
                SQLString = "SELECT CardNo,Status,PinCardNo,AccessLevel,DualCardGroup,Name,Title,BirthDate,HireDate,Address,City,Region,PostalCode,Country,HomePhone,Extension,Notes,DepartmentID_,EmployeeSystemID,TitleOfCourtesy,AlarmCard,BypassAP,ReportMode,LiftID,GTCard,CardDB_01 FROM CardDB Where CardNo >= @StartCardNo AND CardNo <= @EndCardNo"
                Dim SConnect As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
                Dim CardAdapter As New SqlDataAdapter(SQLString, SConnect)
                CardAdapter.SelectCommand.Parameters.AddWithValue("@StartCardNo", Convert.ToString(Session("StartCardNo")))
                CardAdapter.SelectCommand.Parameters.AddWithValue("@EndCardNo", Convert.ToString(Session("EndCardNo")))
                Dim DataSet As New DataSet
                ' Cards come from the number range only, with no access level condition.
                CardAdapter.Fill(DataSet, "Card")

                ' For CDC no total row is written; each clear logs its own outcome.
                If cmd = "CIC" Or cmd = "CUC" Then
                    dr = DReport.NewRow
                    dr("Log") = "Total " & DataSet.Tables("Card").Rows.Count & " card selected to update ."
                    dr("Status") = ""
                    DReport.Rows.Add(dr)
                    dr = DReport.NewRow
                    dr("Log") = ""
                    dr("Status") = ""
                    DReport.Rows.Add(dr)
                End If
                ' Same controller query as in the Card branch.
                SQLString = "Select * from Controller where Status=1"
                Dim ControllerAdapter As New SqlDataAdapter(SQLString, SConnect)
                ControllerAdapter.Fill(DataSet, "Controller")
                Dim i As Integer
                If DataSet.Tables("Controller").Rows.Count <> 0 Then
                    For i = 0 To DataSet.Tables("Controller").Rows.Count - 1
                        ReturnStr = ""
                        RRet = 0
                        Dim ExecOK As Boolean = False
                        Const ControllerPort As Integer = 2003
                        Dim m As Long
                        Dim m_CardNo As Integer
                        Dim DateTime As TorteRix.DateTimeStruct

                        Try
                            progress = GetLocalResourceObject("String90").ToString & " : " & DataSet.Tables("Controller").Rows(i)("TagName").ToString & "(" & DataSet.Tables("Controller").Rows(i)("Controller_01").ToString & ")"
                        Catch ex As Exception
                        End Try

                        RRet = FalcoCmd.FalcoGetDateTime(DataSet.Tables("Controller").Rows(i)("Controller_01").ToString, ControllerPort, CInt(DataSet.Tables("Controller").Rows(i)("Controller_02").ToString), DateTime, ReturnStr)
                        If RRet <> 0 Then
                            ExecOK = False
                        Else
                            ExecOK = True
                        End If

                        If ExecOK Then
                            Dim CardDBStruct As TorteRix.CardDbStruct
                            Dim hex As String
                            For m = 0 To DataSet.Tables("Card").Rows.Count - 1
                                Select Case cmd
                                    Case "CIC", "CUC"
                                        If Val(DataSet.Tables("Card").Rows(m)("CardNo").ToString) > 2147483647 Then
                                            Dim m_CardNo2 As Long
                                            m_CardNo2 = CLng(Val(DataSet.Tables("Card").Rows(m)("CardNo").ToString))
                                            m_CardNo = BitConverter.ToInt32(BitConverter.GetBytes(m_CardNo2), 0)
                                        Else
                                            m_CardNo = CInt(Val(DataSet.Tables("Card").Rows(m)("CardNo").ToString))
                                        End If

                                        With CardDBStruct
                                            ' Writes here send the CheckAndGetTempCardNo result,
                                            ' as in the Controller and Filter branches.
                                            .CardNo = CheckAndGetTempCardNo(DataSet.Tables("Card").Rows(m)("CardNo").ToString)
                                            .PinNo = CShort(Val(DataSet.Tables("Card").Rows(m)("PinCardNo").ToString))
                                            .DualCardGID = CShort(Val(DataSet.Tables("Card").Rows(m)("DualCardGroup").ToString))
                                            If DataSet.Tables("Card").Rows(m)("Status") = True Then
                                                .AccessTimeZone = GetAccessLevelTZ(DataSet.Tables("Controller").Rows(i)("TagName").ToString, DataSet.Tables("Card").Rows(m)("AccessLevel").ToString)
                                            Else
                                                .AccessTimeZone = 0
                                            End If
                                            .LiftAccessLvl = GetLiftAccessLevelTZ(DataSet.Tables("Controller").Rows(i)("TagName").ToString, DataSet.Tables("Card").Rows(m)("CardDB_01").ToString)

                                            ' Example: both flags on give "01100000", which is 96.
                                            hex = "0" & IIf(DataSet.Tables("Card").Rows(m)("AlarmCard").ToString, "1", "0") & IIf(DataSet.Tables("Card").Rows(m)("BypassAP").ToString, "1", "0") & "0" & "0" & "0" & "0" & "0"
                                            .Mode = Bin_To_Dec(hex)
                                        End With

                                        Try
                                            progress = GetLocalResourceObject("String91").ToString & " : " & DataSet.Tables("Card").Rows(m)("CardNo").ToString
                                        Catch ex As Exception
                                        End Try

                                        RRet = FalcoCmd.FalcoQuickSetCardDb(DataSet.Tables("Controller").Rows(i)("Controller_01").ToString, ControllerPort, CInt(Val(DataSet.Tables("Controller").Rows(i)("Controller_02").ToString)), CardDBStruct, ReturnStr)
                                        If RRet <> 0 Then
                                            dr = DReport.NewRow
                                            dr("Log") = Me.GetLocalResourceObject("String23").ToString & DataSet.Tables("Card").Rows(m)("CardNo").ToString & " to controller " & DataSet.Tables("Controller").Rows(i)("TagName").ToString
                                            dr("Status") = Me.GetLocalResourceObject("String6").ToString
                                            DReport.Rows.Add(dr)
                                        Else
                                            ' Successes are only counted. The total row above
                                            ' holds the number selected, not this count.
                                            CountDownload += 1
                                        End If
                                    Case "CDC"
                                        Dim m_CardNo2 As Long
                                        m_CardNo2 = CLng(Val(DataSet.Tables("Card").Rows(m)("CardNo").ToString))
                                        m_CardNo = BitConverter.ToInt32(BitConverter.GetBytes(m_CardNo2), 0)
                                        Try
                                            progress = GetLocalResourceObject("String92").ToString & " : " & DataSet.Tables("Card").Rows(m)("CardNo").ToString
                                        Catch ex As Exception
                                        End Try
                                        RRet = FalcoCmd.FalcoQuickClearCardDb(DataSet.Tables("Controller").Rows(i)("Controller_01").ToString, ControllerPort, CInt(Val(DataSet.Tables("Controller").Rows(i)("Controller_02").ToString)), m_CardNo, ReturnStr)
                                        If RRet <> 0 Then
                                            dr = DReport.NewRow
                                            dr("Log") = Me.GetLocalResourceObject("String27").ToString & DataSet.Tables("Card").Rows(m)("CardNo").ToString & " at controller " & DataSet.Tables("Controller").Rows(i)("TagName").ToString
                                            dr("Status") = Me.GetLocalResourceObject("String6").ToString
                                            DReport.Rows.Add(dr)
                                        Else
                                            ' A successful clear is logged with String28 and
                                            ' String8, as in the Filter branch.
                                            dr = DReport.NewRow
                                            dr("Log") = Me.GetLocalResourceObject("String28").ToString & DataSet.Tables("Card").Rows(m)("CardNo").ToString & " at controller " & DataSet.Tables("Controller").Rows(i)("TagName").ToString
                                            dr("Status") = Me.GetLocalResourceObject("String8").ToString
                                            DReport.Rows.Add(dr)
                                        End If
                                End Select
                            Next
                        Else
                            dr = DReport.NewRow
                            dr("Log") = Me.GetLocalResourceObject("String9").ToString & DataSet.Tables("Controller").Rows(i)("TagName").ToString & ""
                            dr("Status") = Me.GetLocalResourceObject("String6").ToString
                            DReport.Rows.Add(dr)
                        End If
                    Next
                End If
                SConnect.Close()
            ' CARDCHANGED: Session("CardNo") is cleared from each reachable controller, and every
            ' card in the range is then written there, with one clear and one write per card. Only
            ' CIC acts per card.
            Case "CARDCHANGED"
                Dim CardNO As Long
                Dim m_CardNo As Integer

                ' Session("CardNo") is the number cleared from each controller before the new
                ' record is written; it gets the same low-32-bit mapping, so 3000000000 becomes
                ' -1294967296.
                CardNO = Val(Session("CardNo"))
                m_CardNo = BitConverter.ToInt32(BitConverter.GetBytes(CardNO), 0)


                ' The audit wording matches the empty-GroupBy branch.
                If Session("StartCardNo").ToString = Session("EndCardNo").ToString Then
                    Dim uti As New Utility
                    uti.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Download\Card", "Download Utility", "Download Card No " & Session("StartCardNo").ToString & " to All Controller")
                    uti = Nothing
                Else
                    Dim uti As New Utility
                    uti.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Download\Card", "Download Utility", "Download Card No from " & Session("StartCardNo").ToString & " to " & Session("EndCardNo").ToString & " to All Controller")
                    uti = Nothing
                End If

                SQLString = "SELECT CardNo,Status,PinCardNo,AccessLevel,DualCardGroup,Name,Title,BirthDate,HireDate,Address,City,Region,PostalCode,Country,HomePhone,Extension,Notes,DepartmentID_,EmployeeSystemID,TitleOfCourtesy,AlarmCard,BypassAP,ReportMode,LiftID,GTCard,CardDB_01 FROM CardDB Where CardNo >= @StartCardNo AND CardNo <= @EndCardNo"
                Dim SConnect As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
                Dim CardAdapter As New SqlDataAdapter(SQLString, SConnect)
                CardAdapter.SelectCommand.Parameters.AddWithValue("@StartCardNo", Convert.ToString(Session("StartCardNo")))
                CardAdapter.SelectCommand.Parameters.AddWithValue("@EndCardNo", Convert.ToString(Session("EndCardNo")))
                Dim DataSet As New DataSet
                ' Cards come from the number range only, as in the empty-GroupBy branch.
                CardAdapter.Fill(DataSet, "Card")

                ' Controllers are not filtered by Status here, so inactive ones are probed too and
                ' get a String9 row if they do not answer.
                SQLString = "Select * from Controller"
                Dim ControllerAdapter As New SqlDataAdapter(SQLString, SConnect)
                ControllerAdapter.Fill(DataSet, "Controller")
                Dim i As Integer
                If DataSet.Tables("Controller").Rows.Count <> 0 Then
                    For i = 0 To DataSet.Tables("Controller").Rows.Count - 1
                        ReturnStr = ""
                        RRet = 0
                        Dim ExecOK As Boolean = False
                        Const ControllerPort As Integer = 2003
                        Dim m As Long
                        Dim DateTime As TorteRix.DateTimeStruct


                        Try
                            progress = GetLocalResourceObject("String90").ToString & " : " & DataSet.Tables("Controller").Rows(i)("TagName").ToString & "(" & DataSet.Tables("Controller").Rows(i)("Controller_01").ToString & ")"
                        Catch ex As Exception
                        End Try

                        RRet = FalcoCmd.FalcoGetDateTime(DataSet.Tables("Controller").Rows(i)("Controller_01").ToString, ControllerPort, CInt(DataSet.Tables("Controller").Rows(i)("Controller_02").ToString), DateTime, ReturnStr)
                        If RRet <> 0 Then
                            ExecOK = False
                        Else
                            ExecOK = True
                        End If

                        If ExecOK Then
                            ' Each card in the range triggers its own clear of the old number
                            ' before its write. With three cards, the old number is cleared three
                            ' times on each controller.
                            For m = 0 To DataSet.Tables("Card").Rows.Count - 1
                                Select Case cmd
                                    ' Only CIC acts per card in this branch.
                                    Case "CIC"
                                        Dim CardDBStruct As TorteRix.CardDbStruct
                                        ' m_CardNo2 holds the card being written; m_CardNo still
                                        ' holds the old number to clear.
                                        Dim m_CardNo2 As Integer
                                        ' Example: 2147483648 becomes -2147483648.
                                        If Val(DataSet.Tables("Card").Rows(m)("CardNo").ToString) > 2147483647 Then
                                            Dim m_CardNo1 As Long
                                            m_CardNo1 = CLng(Val(DataSet.Tables("Card").Rows(m)("CardNo").ToString))
                                            m_CardNo2 = BitConverter.ToInt32(BitConverter.GetBytes(m_CardNo1), 0)
                                        Else
                                            m_CardNo2 = CInt(Val(DataSet.Tables("Card").Rows(m)("CardNo").ToString))
                                        End If
                                        With CardDBStruct
                                            ' The number sent is m_CardNo2 directly, not the
                                            ' CheckAndGetTempCardNo result used in the other
                                            ' branches.
                                            .CardNo = m_CardNo2
                                            .PinNo = CShort(Val(DataSet.Tables("Card").Rows(m)("PinCardNo").ToString))
                                            .DualCardGID = CShort(Val(DataSet.Tables("Card").Rows(m)("DualCardGroup").ToString))
                                            ' As in the other branches, an inactive card is
                                            ' written with zone 0.
                                            If DataSet.Tables("Card").Rows(m)("Status") = True Then
                                                .AccessTimeZone = GetAccessLevelTZ(DataSet.Tables("Controller").Rows(i)("TagName").ToString, DataSet.Tables("Card").Rows(m)("AccessLevel").ToString)
                                            Else
                                                .AccessTimeZone = 0
                                            End If
                                            .LiftAccessLvl = GetLiftAccessLevelTZ(DataSet.Tables("Controller").Rows(i)("TagName").ToString, DataSet.Tables("Card").Rows(m)("CardDB_01").ToString)
                                            Dim hex = "0" & IIf(DataSet.Tables("Card").Rows(m)("AlarmCard").ToString, "1", "0") & IIf(DataSet.Tables("Card").Rows(m)("BypassAP").ToString, "1", "0") & "0" & "0" & "0" & "0" & "0"
                                            .Mode = Bin_To_Dec(hex)
                                        End With

                                        Try
                                            progress = GetLocalResourceObject("String91").ToString & " : " & DataSet.Tables("Card").Rows(m)("CardNo").ToString
                                        Catch ex As Exception
                                        End Try
                                        ' A failed clear leaves the old card valid, so it fails the
                                        ' report row as a failed write does.
                                        RRet = FalcoCmd.FalcoQuickClearCardDb(DataSet.Tables("Controller").Rows(i)("Controller_01").ToString, ControllerPort, CInt(Val(DataSet.Tables("Controller").Rows(i)("Controller_02").ToString)), m_CardNo, ReturnStr)
                                        ' Or combines the two return codes bit by bit, so the
                                        ' result is zero only when both are zero. A clear of 0 and
                                        ' a set of 5 give 5; a clear of 3 and a set of 0 give 3.
                                        RRet = FalcoCmd.FalcoQuickSetCardDb(DataSet.Tables("Controller").Rows(i)("Controller_01").ToString, ControllerPort, CInt(Val(DataSet.Tables("Controller").Rows(i)("Controller_02").ToString)), CardDBStruct, ReturnStr) Or RRet
                                        If RRet <> 0 Then
                                            dr = DReport.NewRow
                                            dr("Log") = Me.GetLocalResourceObject("String23").ToString & DataSet.Tables("Card").Rows(m)("CardNo").ToString & " to controller " & DataSet.Tables("Controller").Rows(i)("TagName").ToString
                                            dr("Status") = Me.GetLocalResourceObject("String6").ToString
                                            DReport.Rows.Add(dr)
                                        Else
                                            ' Only this branch logs successful writes, with
                                            ' String24 and String8, and it writes no total row.
                                            dr = DReport.NewRow
                                            dr("Log") = Me.GetLocalResourceObject("String24").ToString & DataSet.Tables("Card").Rows(m)("CardNo").ToString & " to controller " & DataSet.Tables("Controller").Rows(i)("TagName").ToString
                                            dr("Status") = Me.GetLocalResourceObject("String8").ToString
                                            DReport.Rows.Add(dr)
                                        End If
                                End Select
                            Next
                        Else
                            ' An unreachable controller gets one String9 row, whatever its Status.
                            dr = DReport.NewRow
                            dr("Log") = Me.GetLocalResourceObject("String9").ToString & DataSet.Tables("Controller").Rows(i)("TagName").ToString & ""
                            dr("Status") = Me.GetLocalResourceObject("String6").ToString
                            DReport.Rows.Add(dr)
                        End If
                    Next
                End If
                SConnect.Close()
        End Select

        Finally
        ' Drops the COM reference now rather than waiting for garbage collection; FalcoCmd must
        ' not be used after this.
        System.Runtime.InteropServices.Marshal.ReleaseComObject(FalcoCmd)
        End Try

        ' The display side reads the report from Session("DResult"); this replaces any earlier
        ' result.
        Session("DResult") = DReport

    End Sub

End Class
