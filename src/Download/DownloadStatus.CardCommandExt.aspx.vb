Imports System.Data.SqlClient

Imports TorteRix

Imports System.Runtime.InteropServices
Imports System.BitConverter


Partial Class DownloadStatus
    Inherits System.Web.UI.Page


    ''' <summary>
    ''' Sends or clears card records on controllers and stores a per-card result table in
    ''' Session("DResult"). cmd "CIC" and "CUC" write cards, and "CDC" clears them.
    ''' Session("GroupBy") chooses how cards and controllers are selected. Any GroupBy value not
    ''' handled below stores an empty table.
    ''' </summary>
    Protected Sub CardCommandExt(ByVal cmd As String)
        ' Counts each successful card write, and each successful clear in the Card branch. It is
        ' kept apart from the result table, which holds header rows, failures and, for clears
        ' outside the Card branch, successes as well.
        Dim iCount As Integer = 0
        ' One client instance serves every controller call in every branch. It is a COM object, so
        ' it is released in the Finally block whether a branch completes or throws.
        Dim MinonoCommand As New FalcoCommandClient
        ' row is reused for every result line, and each use takes a fresh NewRow before Log and
        ' Status are filled.
        Dim row As DataRow
        ' Each row of the result table is one log line: Log holds the message and Status the
        ' outcome text. The table is built locally and reaches the session only after every branch
        ' has finished.
        Dim tb As New DataTable("DResult")
        Dim ErrMsg As String
        ' Both columns are strings, so numbers such as the header's card count are concatenated
        ' into Log as text.
        tb.Columns.Add("Log", GetType(System.String))
        tb.Columns.Add("Status", GetType(System.String))
        ' The Try only guarantees that the client is released. Exceptions from queries,
        ' conversions, resource lookups or the client itself still propagate to the caller once
        ' the Finally block has run.
        Try

        ' Each branch writes its audit entry, where it has one, before any query runs, so the
        ' entry exists even if nothing reaches a controller.
        Select Case Session("GroupBy")

            ' Controller mode chooses controllers by UnitNo range, and each controller receives
            ' only the cards whose access level maps to it through accessnotmptbl.
            Case Is = "Controller"
                Dim strSql As String
                Dim objAuditTrial As New Utility
                ' The audit text reads StartCardNo, EndCardNo and Username with ToString, so an
                ' unset value in any of these throws before a query runs. From and To are joined
                ' with &, which treats an unset value as empty text.
                objAuditTrial.AuditTrial(Request.UserHostName.ToString, _
                                           Session("Username").ToString, _
                                           "Download\Card", _
                                           "Download Utility", _
                                           "Download Card No from " & Session("StartCardNo").ToString & " to " & Session("EndCardNo").ToString & " to Controller (" & Session("From") & " to " & Session("To") & ")")
                ' The audit object is used once per branch and not kept.
                objAuditTrial = Nothing
                strSql = "SELECT CardNo,Status,PinCardNo,AccessLevel,DualCardGroup,RackAccessLevel,Name,Title,BirthDate,HireDate,Address,City,Region,PostalCode,Country,HomePhone,Extension,Notes,DepartmentID_,EmployeeSystemID,TitleOfCourtesy,AlarmCard,BypassAP,ReportMode,LiftID,GTCard,CardDB_01,AccessControllerTmp,NonExpired,ExpiryDate FROM CardDB inner join accessnotmptbl on carddb.accesslevel = accessnotmptbl.accessnocarddbtmp Where CardNo >= @StartCardNo AND CardNo <= @EndCardNo"
                ' The connection string comes from the ConnStr application setting. The connection
                ' is never opened explicitly here, because each Fill opens and closes it when it
                ' finds it closed.
                Dim GarnetorConnection As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
                Dim GarnetorDataSet As New DataSet
                Dim GarnetorDataAdapter As SqlDataAdapter
                Dim CcpCmd As String
                ' Only controllers with Status=1 and a UnitNo inside the session range are used.
                ' The loop below reads TagName, Controller_01 and Controller_02 from these rows,
                ' so the * must keep returning those columns.
                strSql = "Select * , Cast(UnitNo as Int)from Controller Where UnitNo >= @From AND UnitNo <= @To And Status=1"
                ' The adapter is bound to this controller query, which replaces the card text
                ' assigned just above it.
                GarnetorDataAdapter = New SqlDataAdapter(strSql, GarnetorConnection)
                ' CInt throws if the session range is not numeric, before any controller is
                ' contacted.
                GarnetorDataAdapter.SelectCommand.Parameters.AddWithValue("@From", CInt(Session("From")))
                GarnetorDataAdapter.SelectCommand.Parameters.AddWithValue("@To", CInt(Session("To")))
                ' The Controller table is filled once and never refilled, so the list of
                ' controllers is fixed for the whole run.
                GarnetorDataAdapter.Fill(GarnetorDataSet, "Controller")
                ' This adapter is declared once and rebuilt for each reachable controller, because
                ' every controller needs its own TagName parameter.
                Dim GarnetorDataAdapter1 As SqlDataAdapter

                ' With no matching controllers, nothing is sent and the table stays empty apart
                ' from any rows added before this point.
                If GarnetorDataSet.Tables("Controller").Rows.Count <> 0 Then

                    ' Controllers are visited in the order the query returns them. The query has
                    ' no ORDER BY, so the first controller, which is the one that decides the
                    ' header row, is whichever row comes back first.
                    For i As Integer = 0 To GarnetorDataSet.Tables("Controller").Rows.Count - 1
                        ' ErrMsg is reset for each controller before any client call receives it.
                        ErrMsg = ""
                        Dim iErr As Integer = 0
                        Dim bReady As Boolean = False

                        ' These structure locals are declared inside the loop without New. A VB
                        ' local declared this way is not reset on each pass, so any field that a
                        ' path leaves unassigned keeps the value an earlier card gave it.
                        Dim objCardDB64 As CardDB64Struct

                        Dim objCardDateTime As DateTimeStruct

                        Try
                            ' A missing resource key makes ToString throw. The failure is
                            ' swallowed so that progress text can never stop a download.
                            progress = GetLocalResourceObject("String90").ToString & " : " & GarnetorDataSet.Tables("Controller").Rows(i)("TagName").ToString & "(" & GarnetorDataSet.Tables("Controller").Rows(i)("Controller_01").ToString() & ")"
                        Catch ex As Exception
                        End Try
                        ' Reading the controller's clock is used as a reachability check. A
                        ' nonzero result skips every card for this controller and adds a single
                        ' failure row for it. That means an unreachable controller never shows
                        ' per-card rows.
                        iErr = MinonoCommand.FalcoGetDateTime(GarnetorDataSet.Tables("Controller").Rows(i)("Controller_01").ToString(), 2003, GarnetorDataSet.Tables("Controller").Rows(i)("Controller_02").ToString(), objCardDateTime, ErrMsg)
                        ' Zero from FalcoGetDateTime means the controller is ready, and any other
                        ' code, positive or negative, marks it as not ready.
                        If iErr <> 0 Then
                            bReady = False
                        Else
                            bReady = True
                        End If
                        If bReady = True Then

                            ' Fill appends to an existing table, so the previous controller's
                            ' cards must be removed first. Without this, each controller would
                            ' also receive the cards of every controller before it.
                            If GarnetorDataSet.Tables.Contains("Card") Then
                                GarnetorDataSet.Tables.Remove("Card")
                            End If

                            ' This query returns only the cards whose AccessControllerTmp equals
                            ' this controller's TagName. The check inside the loop below repeats
                            ' that match.
                            strSql = "SELECT CardNo,Status,PinCardNo,AccessLevel,DualCardGroup,RackAccessLevel,Name,Title,BirthDate,HireDate,Address,City,Region,PostalCode,Country,HomePhone,Extension,Notes,DepartmentID_,EmployeeSystemID,TitleOfCourtesy,AlarmCard,BypassAP,ReportMode,LiftID,GTCard,CardDB_01,AccessControllerTmp,NonExpired,ExpiryDate FROM CardDB inner join accessnotmptbl on carddb.accesslevel = accessnotmptbl.accessnocarddbtmp Where CardNo >= @StartCardNo AND CardNo <= @EndCardNo AND AccessControllerTmp=@TagName"

                            ' A new adapter is created for each controller so that it can carry
                            ' that controller's TagName. The two card-range parameters are read
                            ' from the session again each time.
                            GarnetorDataAdapter1 = New SqlDataAdapter(strSql, GarnetorConnection)
                            ' The card range bounds are sent as text, not converted with CInt like
                            ' @From and @To, so the CardNo comparison follows the database's rules
                            ' for comparing CardNo with a string.
                            GarnetorDataAdapter1.SelectCommand.Parameters.AddWithValue("@StartCardNo", Session("StartCardNo").ToString)
                            GarnetorDataAdapter1.SelectCommand.Parameters.AddWithValue("@EndCardNo", Session("EndCardNo").ToString)
                            GarnetorDataAdapter1.SelectCommand.Parameters.AddWithValue("@TagName", GarnetorDataSet.Tables("Controller").Rows(i)("TagName").ToString)
                            ' The Card table is filled fresh for each controller and holds only
                            ' cards that are in the number range and match that controller's tag.
                            GarnetorDataAdapter1.Fill(GarnetorDataSet, "Card")
                            ' The header row is only added while handling the first controller,
                            ' and only if that controller was reachable. Its count is the number
                            ' of cards selected for that first controller alone.
                            If i = 0 Then
                                ' Only the write commands get a header. CDC output begins directly
                                ' with the per-card rows, and the second row added here is an
                                ' empty spacer.
                                If cmd = "CIC" Or cmd = "CUC" Then
                                    row = tb.NewRow
                                    ' For example, 25 cards selected for the first controller give
                                    ' the text "Total 25 card selected to update .".
                                    row("Log") = "Total " & GarnetorDataSet.Tables("Card").Rows.Count & " card selected to update ."
                                    row("Status") = ""
                                    tb.Rows.Add(row)
                                    row = tb.NewRow
                                    row("Log") = ""
                                    row("Status") = ""
                                    tb.Rows.Add(row)
                                End If
                            End If
                            ' j is a Long and is narrowed to Integer for each row lookup, which
                            ' the implicit conversions used throughout this file allow. An empty
                            ' Card table skips the loop, so a reachable controller with no cards
                            ' adds no rows.
                            For j As Long = 0 To GarnetorDataSet.Tables("Card").Rows.Count - 1
                                ' Cards whose AccessControllerTmp does not match this controller
                                ' are skipped without a result row.
                                If GarnetorDataSet.Tables("Card").Rows(j)("AccessControllerTmp").ToString = GarnetorDataSet.Tables("Controller").Rows(i)("TagName").ToString Then
                                    ' cmd chooses the path: CIC and CUC share the write path and
                                    ' CDC takes the clear path. Any other cmd matches no case, so
                                    ' reachable controllers get no calls beyond the clock read and
                                    ' no rows.
                                    Select Case cmd
                                        Case Is = "CIC", "CUC"
                                            If GarnetorDataSet.Tables("Card").Rows(j)("CardNo").ToString = "0000009467" Then
                                                CcpCmd = ""
                                            End If
                                            Dim CardNo As Int32
                                            Dim lCardVal As Int64

                                            ' Card numbers above the Int32 range are
                                            ' reinterpreted, not range-checked: the low four bytes
                                            ' of the Int64 are read back as a signed Int32 on a
                                            ' little-endian machine. For example, 3000000000
                                            ' becomes 3000000000 - 4294967296 = -1294967296.
                                            ' Values of 4294967296 and above lose their upper
                                            ' bits, so 4294967297 becomes 1.
                                            If Val(GarnetorDataSet.Tables("Card").Rows(j)("CardNo").ToString) > 2147483647 Then
                                                lCardVal = Val(GarnetorDataSet.Tables("Card").Rows(j)("CardNo").ToString)
                                                CardNo = BitConverter.ToInt32(GetBytes(lCardVal), 0)
                                            Else
                                                ' Numbers up to 2147483647 are assigned directly.
                                                ' Val ignores leading zeros and stops at the first
                                                ' character that cannot continue a number, so
                                                ' "0001234" gives 1234, "12A" gives 12, and an empty
                                                ' or DBNull CardNo gives 0.
                                                CardNo = Val(GarnetorDataSet.Tables("Card").Rows(j)("CardNo").ToString)
                                            End If

                                            ' CardType and CardNoSeg1 are set to 0 in every write
                                            ' path of this method, and the number the controller
                                            ' stores goes in CardNoSeg2.
                                            objCardDB64.CardType = 0
                                            objCardDB64.CardNoSeg1 = 0
                                            ' CardNoSeg2 comes from CheckAndGetTempCardNo applied
                                            ' to the raw CardNo text, not from the CardNo value
                                            ' computed just above.
                                            objCardDB64.CardNoSeg2 = CheckAndGetTempCardNo(GarnetorDataSet.Tables("Card").Rows(j)("CardNo").ToString)


                                            ' NonExpired decides which date fields are written.
                                            ' Hour and Min are not assigned on either path in this
                                            ' branch.
                                            If GarnetorDataSet.Tables("Card").Rows(j)("NonExpired") = True Then
                                                ' GetBytes(65535) picks the Integer overload, giving
                                                ' bytes FF FF 00 00. Reading the first two as Int16
                                                ' gives -1, so Year has every bit set, just as Day
                                                ' and Mon do at 255. This all-ones date is what is
                                                ' written for a card flagged NonExpired.
                                                objCardDB64.Year = BitConverter.ToInt16(GetBytes(65535), 0)
                                                objCardDB64.Day = 255
                                                objCardDB64.Mon = 255
                                            Else
                                                ' Format returns a string that is converted back to
                                                ' a number on assignment, so the padding does not
                                                ' change the stored value: month 3 becomes "03" and
                                                ' then 3. If ExpiryDate is DBNull on a card that is
                                                ' not NonExpired, CDate throws and the download
                                                ' stops partway.
                                                objCardDB64.Year = Format(CDate(GarnetorDataSet.Tables("Card").Rows(j)("ExpiryDate")).Year, "0000")
                                                objCardDB64.Mon = Format(CDate(GarnetorDataSet.Tables("Card").Rows(j)("ExpiryDate")).Month, "00")
                                                objCardDB64.Day = Format(CDate(GarnetorDataSet.Tables("Card").Rows(j)("ExpiryDate")).Day, "00")
                                            End If

                                            ' Val turns a DBNull column, whose ToString is "",
                                            ' into 0, so a missing PIN, dual-card group or rack
                                            ' level is written as 0 instead of causing a failure.
                                            ' Text such as "7x" gives 7.
                                            objCardDB64.PinNo = Val(GarnetorDataSet.Tables("Card").Rows(j)("PinCardNo").ToString)
                                            objCardDB64.DualCardGID = Val(GarnetorDataSet.Tables("Card").Rows(j)("DualCardGroup").ToString)
                                            objCardDB64.RackAccessLvl = Val(GarnetorDataSet.Tables("Card").Rows(j)("RackAccessLevel").ToString)

                                            ' A card with Status False is still written, but with
                                            ' access time zone 0 instead of the zone for its
                                            ' access level on this controller.
                                            If GarnetorDataSet.Tables("Card").Rows(j)("Status") = True Then
                                                ' The time zone depends on both the card's access
                                                ' level and the controller tag, so the same card can
                                                ' receive different zones on different controllers.
                                                objCardDB64.AccessTimeZone = GetAccessLevelTZ(GarnetorDataSet.Tables("Controller").Rows(i)("TagName").ToString, GarnetorDataSet.Tables("Card").Rows(j)("AccessLevel").ToString)
                                            Else
                                                objCardDB64.AccessTimeZone = 0
                                            End If

                                            ' Lift access is looked up from CardDB_01 for this
                                            ' controller whatever the Status value, so a card with
                                            ' Status False still carries its lift level.
                                            objCardDB64.LiftAccessLvl = GetLiftAccessLevelTZ(GarnetorDataSet.Tables("Controller").Rows(i)("TagName").ToString, GarnetorDataSet.Tables("Card").Rows(j)("CardDB_01").ToString)

                                            Dim cardMode As String
                                            ' The mode is built as an 8-character bit string:
                                            ' position 2 is AlarmCard, position 3 is BypassAP, and
                                            ' all others are 0. For example, alarm on with bypass
                                            ' off gives "01000000". IIf converts the column text
                                            ' ("True"/"False") to Boolean, so a DBNull column,
                                            ' which gives "", throws.
                                            cardMode = "0" & IIf(GarnetorDataSet.Tables("Card").Rows(j)("AlarmCard").ToString, "1", "0") & IIf(GarnetorDataSet.Tables("Card").Rows(j)("BypassAP").ToString, "1", "0") & "0" & "0" & "0" & "0" & "0"
                                            ' Mode is whatever Bin_To_Dec returns for the
                                            ' eight-character text built above, so any change to
                                            ' the bit positions must keep the string at eight
                                            ' characters.
                                            objCardDB64.Mode = Bin_To_Dec(cardMode)
                                            Try
                                                ' Each card gets its own progress text. As with the
                                                ' controller message, a failed resource lookup is
                                                ' ignored.
                                                progress = GetLocalResourceObject("String91").ToString & " : " & GarnetorDataSet.Tables("Card").Rows(j)("CardNo").ToString
                                            Catch ex As Exception
                                            End Try

                                            ' The card is written using the controller's
                                            ' Controller_01 value. Controller_02 goes to the clock
                                            ' read as text but passes through Val here, so a
                                            ' non-numeric value becomes 0 or its leading digits.
                                            iErr = MinonoCommand.FalcoSetCardDb64(GarnetorDataSet.Tables("Controller").Rows(i)("Controller_01").ToString(), "2003", Val(GarnetorDataSet.Tables("Controller").Rows(i)("Controller_02").ToString()), objCardDB64, ErrMsg)
                                            ' A successful write only increments the counter. Only
                                            ' failures get a row, so the table for a clean CIC or
                                            ' CUC run holds just the header rows.
                                            If iErr <> 0 Then
                                                ' A write failure row holds the String23 text, the
                                                ' card number and the controller tag, with String6
                                                ' as its status. Every branch builds its write
                                                ' failure rows this way.
                                                row = tb.NewRow
                                                row("Log") = GetLocalResourceObject("String23").ToString & GarnetorDataSet.Tables("Card").Rows(j)("CardNo").ToString & " to controller " & GarnetorDataSet.Tables("Controller").Rows(i)("TagName").ToString
                                                row("Status") = GetLocalResourceObject("String6").ToString
                                                tb.Rows.Add(row)
                                            Else
                                                iCount = iCount + 1
                                            End If

                                        ' CDC identifies the card by number only, and none of the
                                        ' card's other columns are read on this path.
                                        Case Is = "CDC"
                                            ' Val returns a Double, which becomes an Int64 on
                                            ' assignment, so "0001234" gives 1234 and an empty or
                                            ' DBNull CardNo gives 0.
                                            Dim hCardVal As Int64 = Val(GarnetorDataSet.Tables("Card").Rows(j)("CardNo").ToString)

                                            ' Unlike the write path, the clear path always takes
                                            ' the low 32 bits, even for small numbers. For 12345
                                            ' the result is still 12345, and 3000000000 gives
                                            ' -1294967296, the same value the write path produces,
                                            ' so a cleared record matches the one written.
                                            Dim lCardValNo As Int32 = BitConverter.ToInt32(GetBytes(hCardVal), 0)

                                            Try
                                                ' This progress message uses String92, which keeps
                                                ' clearing apart from the String91 text used while
                                                ' writing.
                                                progress = GetLocalResourceObject("String92").ToString & " : " & GarnetorDataSet.Tables("Card").Rows(j)("CardNo").ToString
                                            Catch ex As Exception
                                            End Try
                                            ' The literal 0 argument is the same in every clear
                                            ' call in this method, and the card is identified by
                                            ' the 32-bit value computed above.
                                            iErr = MinonoCommand.FalcoClearCardDb64(GarnetorDataSet.Tables("Controller").Rows(i)("Controller_01").ToString(), "2003", Val(GarnetorDataSet.Tables("Controller").Rows(i)("Controller_02").ToString()), 0, lCardValNo, ErrMsg)
                                            ' Clearing logs a row for both success and failure,
                                            ' unlike writing.
                                            If iErr <> 0 Then
                                                row = tb.NewRow
                                                row("Log") = GetLocalResourceObject("String27").ToString & GarnetorDataSet.Tables("Card").Rows(j)("CardNo").ToString & " at controller " & GarnetorDataSet.Tables("Controller").Rows(i)("TagName").ToString
                                                row("Status") = GetLocalResourceObject("String6").ToString
                                                tb.Rows.Add(row)
                                            Else
                                                ' Success rows use String28 with status String8,
                                                ' while failure rows use String27 with String6. Each
                                                ' card cleared on a reachable controller therefore
                                                ' yields exactly one row.
                                                row = tb.NewRow
                                                row("Log") = GetLocalResourceObject("String28").ToString & GarnetorDataSet.Tables("Card").Rows(j)("CardNo").ToString & " at controller " & GarnetorDataSet.Tables("Controller").Rows(i)("TagName").ToString
                                                row("Status") = GetLocalResourceObject("String8").ToString
                                                tb.Rows.Add(row)
                                            End If

                                    End Select
                                End If
                            Next
                        Else
                            ' The row for an unreachable controller holds the String9 text
                            ' followed by the controller tag. It replaces all of that controller's
                            ' card rows.
                            row = tb.NewRow
                            row("Log") = GetLocalResourceObject("String9").ToString & GarnetorDataSet.Tables("Controller").Rows(i)("TagName").ToString & ""
                            row("Status") = GetLocalResourceObject("String6").ToString
                            tb.Rows.Add(row)
                        End If

                    Next
                End If
                ' Fill opens and closes the connection itself when it finds it closed, so this
                ' Close does not end any open work.
                GarnetorConnection.Close()

            ' Filter mode selects cards by number range and reads the From and To session values
            ' as access levels, not as controller unit numbers.
            Case Is = "Filter"
                Dim strSql As String
                Dim objAuditTrial As New Utility
                objAuditTrial.AuditTrial(Request.UserHostName.ToString, _
                                           Session("Username").ToString, _
                                           "Download\Card", _
                                           "Download Utility", _
                                           "Download Card No from " & Session("StartCardNo").ToString & " to " & Session("EndCardNo").ToString & " for Access Level (" & Session("From") & " to " & Session("To") & ")")
                ' Only the audit wording differs from Controller mode: the same From and To values
                ' are labelled as an access-level range.
                objAuditTrial = Nothing
                ' Only CUC narrows the cards by access level. CIC and CDC take every card in the
                ' number range and apply the level range, if at all, through the controller list
                ' instead.
                If cmd = "CUC" Then
                    ' Neither card query here joins accessnotmptbl, so the card rows carry no
                    ' AccessControllerTmp. The target controller for each write comes from the
                    ' controller list built below.
                    strSql = "SELECT CardNo,Status,PinCardNo,AccessLevel,DualCardGroup,RackAccessLevel,Name,Title,BirthDate,HireDate,Address,City,Region,PostalCode,Country,HomePhone,Extension,Notes,DepartmentID_,EmployeeSystemID,TitleOfCourtesy,AlarmCard,BypassAP,ReportMode,LiftID,GTCard,CardDB_01,NonExpired,ExpiryDate FROM CardDB Where CardNo >= @StartCardNo AND CardNo <= @EndCardNo AND AccessLevel >= @From AND AccessLevel <= @To"
                Else
                    strSql = "SELECT CardNo,Status,PinCardNo,AccessLevel,DualCardGroup,RackAccessLevel,Name,Title,BirthDate,HireDate,Address,City,Region,PostalCode,Country,HomePhone,Extension,Notes,DepartmentID_,EmployeeSystemID,TitleOfCourtesy,AlarmCard,BypassAP,ReportMode,LiftID,GTCard,CardDB_01,NonExpired,ExpiryDate FROM CardDB Where CardNo >= @StartCardNo AND CardNo <= @EndCardNo"
                End If
                Dim GarnetorConnection As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
                Dim GarnetorDataAdapter As New SqlDataAdapter(strSql, GarnetorConnection)
                GarnetorDataAdapter.SelectCommand.Parameters.AddWithValue("@StartCardNo", Session("StartCardNo").ToString)
                GarnetorDataAdapter.SelectCommand.Parameters.AddWithValue("@EndCardNo", Session("EndCardNo").ToString)
                If cmd = "CUC" Then
                    ' @From and @To are added only for CUC, since only its card query refers to
                    ' them. CInt throws on non-numeric session values.
                    GarnetorDataAdapter.SelectCommand.Parameters.AddWithValue("@From", CInt(Session("From")))
                    GarnetorDataAdapter.SelectCommand.Parameters.AddWithValue("@To", CInt(Session("To")))
                End If
                Dim GarnetorDataSet As New DataSet
                ' All selected cards are loaded once and reused for every controller.
                GarnetorDataAdapter.Fill(GarnetorDataSet, "Card")
                Dim GarnetorDataAdapter1 As SqlDataAdapter
                ' The header here counts every selected card, which is also the number attempted
                ' on each reachable controller.
                If cmd = "CIC" Or cmd = "CUC" Then
                    row = tb.NewRow
                    row("Log") = "Total " & GarnetorDataSet.Tables("Card").Rows.Count & " card selected to update ."
                    row("Status") = ""
                    tb.Rows.Add(row)
                    row = tb.NewRow
                    row("Log") = ""
                    row("Status") = ""
                    tb.Rows.Add(row)
                End If
                '------------------------
                'Work out and select Access Controller.
                '------------------------

                If cmd = "CIC" Then
                    ' For CIC, the controller list comes from the access-level table. Its rows
                    ' must expose an AccessControllerTmp column, since the loop below reads it. A
                    ' controller linked to several levels in the range is visited once per row.
                    strSql = "Select * , Cast(AccessNoCardDBTmp as Int) from AccessNoTmptbl Where AccessNoCardDBTmp >= @From AND AccessNoCardDBTmp <= @To"
                ElseIf cmd = "CUC" Then
                    ' TagName is aliased to AccessControllerTmp so that every cmd produces rows
                    ' with the same column name for the loop below.
                    strSql = "Select TagName as AccessControllerTmp from Controller where Status=1"
                ElseIf cmd = "CDC" Then
                    ' CDC uses the same active-controller list as CUC, so every card in the number
                    ' range is cleared from every active controller.
                    strSql = "Select TagName as AccessControllerTmp from Controller where Status=1"
                End If

                ' For a cmd other than CIC, CUC or CDC, none of the three assignments above runs,
                ' and strSql still holds the card query.
                GarnetorDataAdapter1 = New SqlDataAdapter(strSql, GarnetorConnection)
                GarnetorDataAdapter1.SelectCommand.Parameters.AddWithValue("@StartCardNo", Session("StartCardNo").ToString)
                GarnetorDataAdapter1.SelectCommand.Parameters.AddWithValue("@EndCardNo", Session("EndCardNo").ToString)
                If cmd = "CIC" Then
                    ' Only the CIC controller query refers to @From and @To, so only that path
                    ' converts them with CInt.
                    GarnetorDataAdapter1.SelectCommand.Parameters.AddWithValue("@From", CInt(Session("From")))
                    GarnetorDataAdapter1.SelectCommand.Parameters.AddWithValue("@To", CInt(Session("To")))
                End If
                ' The controller list goes into a table named Controller in the same DataSet as
                ' the cards. Every row read below uses only its AccessControllerTmp column.
                GarnetorDataAdapter1.Fill(GarnetorDataSet, "Controller")

                ' With no controller rows there are no calls and no further rows, and only the
                ' header rows added above remain.
                If GarnetorDataSet.Tables("Controller").Rows.Count <> 0 Then
                    For i As Integer = 0 To GarnetorDataSet.Tables("Controller").Rows.Count - 1
                        ' The door and the destination are looked up again for each row, so a tag
                        ' that appears twice is contacted twice and gets its cards written or
                        ' cleared twice.
                        Dim sDoor As String
                        Dim DestinationCc As String
                        ErrMsg = ""
                        Dim iErr As Integer = 0
                        Dim bReady As Boolean = False

                        Dim objCardDb64 As CardDB64Struct
                        Dim objCardDateTime As DateTimeStruct
                        ' Rows in this "Controller" table carry only AccessControllerTmp. The
                        ' address and door are therefore looked up by tag, and they fill the same
                        ' argument positions that the other branches take from Controller_01 and
                        ' Controller_02.
                        sDoor = GetDoorIDByTag(GarnetorDataSet.Tables("Controller").Rows(i)("AccessControllerTmp").ToString)
                        DestinationCc = GetIPByTag(GarnetorDataSet.Tables("Controller").Rows(i)("AccessControllerTmp").ToString)

                        Try
                            ' The progress text shows the tag with the looked-up destination in
                            ' parentheses.
                            progress = GetLocalResourceObject("String90").ToString & " : " & GarnetorDataSet.Tables("Controller").Rows(i)("AccessControllerTmp").ToString & "(" & DestinationCc & ")"
                        Catch ex As Exception
                        End Try
                        ' The door value goes to the clock read as text and to the card calls
                        ' through Val.
                        iErr = MinonoCommand.FalcoGetDateTime(DestinationCc, 2003, sDoor, objCardDateTime, ErrMsg)
                        If iErr <> 0 Then
                            bReady = False
                        Else
                            bReady = True
                        End If
                        If bReady = True Then
                            ' In this branch there is no per-controller card filter: every
                            ' selected card is sent to, or cleared from, every listed controller.
                            For j As Long = 0 To GarnetorDataSet.Tables("Card").Rows.Count - 1
                                Select Case cmd
                                    ' This write path builds the record the same way as Controller
                                    ' mode. Only the destination, the door and the tag come from
                                    ' the tag lookups above.
                                    Case Is = "CIC", "CUC"
                                        Dim CardNo As Int32
                                        Dim lCardVal As Int64

                                        If Val(GarnetorDataSet.Tables("Card").Rows(j)("CardNo").ToString) > 2147483647 Then
                                            lCardVal = Val(GarnetorDataSet.Tables("Card").Rows(j)("CardNo").ToString)
                                            CardNo = BitConverter.ToInt32(GetBytes(lCardVal), 0)
                                        Else
                                            CardNo = Val(GarnetorDataSet.Tables("Card").Rows(j)("CardNo").ToString)
                                        End If

                                        objCardDb64.CardType = 0
                                        objCardDb64.CardNoSeg1 = 0
                                        objCardDb64.CardNoSeg2 = CheckAndGetTempCardNo(GarnetorDataSet.Tables("Card").Rows(j)("CardNo").ToString)


                                        ' As in Controller mode, NonExpired chooses between the
                                        ' all-ones date and the card's own ExpiryDate, and Hour
                                        ' and Min are not touched.
                                        If GarnetorDataSet.Tables("Card").Rows(j)("NonExpired") = True Then
                                            objCardDb64.Year = BitConverter.ToInt16(GetBytes(65535), 0)
                                            objCardDb64.Day = 255
                                            objCardDb64.Mon = 255
                                        Else
                                            objCardDb64.Year = Format(CDate(GarnetorDataSet.Tables("Card").Rows(j)("ExpiryDate")).Year, "0000")
                                            objCardDb64.Mon = Format(CDate(GarnetorDataSet.Tables("Card").Rows(j)("ExpiryDate")).Month, "00")
                                            objCardDb64.Day = Format(CDate(GarnetorDataSet.Tables("Card").Rows(j)("ExpiryDate")).Day, "00")
                                        End If

                                        objCardDb64.PinNo = Val(GarnetorDataSet.Tables("Card").Rows(j)("PinCardNo").ToString)
                                        objCardDb64.DualCardGID = Val(GarnetorDataSet.Tables("Card").Rows(j)("DualCardGroup").ToString)
                                        objCardDb64.RackAccessLvl = Val(GarnetorDataSet.Tables("Card").Rows(j)("RackAccessLevel").ToString)

                                        If GarnetorDataSet.Tables("Card").Rows(j)("Status") = True Then
                                            ' The time zone and the lift level are keyed by
                                            ' AccessControllerTmp. For CUC and CDC this is the
                                            ' aliased TagName, and for CIC it comes from the
                                            ' access-level table.
                                            objCardDb64.AccessTimeZone = GetAccessLevelTZ(GarnetorDataSet.Tables("Controller").Rows(i)("AccessControllerTmp").ToString, GarnetorDataSet.Tables("Card").Rows(j)("AccessLevel").ToString)
                                        Else
                                            objCardDb64.AccessTimeZone = 0
                                        End If

                                        objCardDb64.LiftAccessLvl = GetLiftAccessLevelTZ(GarnetorDataSet.Tables("Controller").Rows(i)("AccessControllerTmp").ToString, GarnetorDataSet.Tables("Card").Rows(j)("CardDB_01").ToString)

                                        Dim cardMode As String
                                        cardMode = "0" & IIf(GarnetorDataSet.Tables("Card").Rows(j)("AlarmCard").ToString, "1", "0") & IIf(GarnetorDataSet.Tables("Card").Rows(j)("BypassAP").ToString, "1", "0") & "0" & "0" & "0" & "0" & "0"

                                        objCardDb64.Mode = Bin_To_Dec(cardMode)
                                        Try
                                            progress = GetLocalResourceObject("String91").ToString & " : " & GarnetorDataSet.Tables("Card").Rows(j)("CardNo").ToString
                                        Catch ex As Exception
                                        End Try
                                        ' A write failure here is logged with the tag from
                                        ' AccessControllerTmp. Successes only increment iCount, as
                                        ' in Controller mode.
                                        iErr = MinonoCommand.FalcoSetCardDb64(DestinationCc, "2003", Val(sDoor), objCardDb64, ErrMsg)

                                        If iErr <> 0 Then
                                            row = tb.NewRow
                                            row("Log") = GetLocalResourceObject("String23").ToString & GarnetorDataSet.Tables("Card").Rows(j)("CardNo").ToString & " to controller " & GarnetorDataSet.Tables("Controller").Rows(i)("AccessControllerTmp").ToString
                                            row("Status") = GetLocalResourceObject("String6").ToString
                                            tb.Rows.Add(row)
                                        Else
                                            iCount = iCount + 1
                                        End If


                                    ' For CDC the list holds every active controller, so each card
                                    ' in the number range is cleared from all of them.
                                    Case Is = "CDC"
                                        Dim hCardVal As Int64 = Val(GarnetorDataSet.Tables("Card").Rows(j)("CardNo").ToString)
                                        Dim lCardValNo As Int32 = BitConverter.ToInt32(GetBytes(hCardVal), 0)

                                        Try
                                            progress = GetLocalResourceObject("String92").ToString & " : " & GarnetorDataSet.Tables("Card").Rows(j)("CardNo").ToString
                                        Catch ex As Exception
                                        End Try
                                        ' Clearing uses the same destination and numeric door as
                                        ' the write call above.
                                        iErr = MinonoCommand.FalcoClearCardDb64(DestinationCc, "2003", Val(sDoor), 0, lCardValNo, ErrMsg)
                                        If iErr <> 0 Then
                                            row = tb.NewRow
                                            row("Log") = GetLocalResourceObject("String27").ToString & GarnetorDataSet.Tables("Card").Rows(j)("CardNo").ToString & " at controller " & GarnetorDataSet.Tables("Controller").Rows(i)("AccessControllerTmp").ToString
                                            row("Status") = GetLocalResourceObject("String6").ToString
                                            tb.Rows.Add(row)
                                        Else
                                            row = tb.NewRow
                                            row("Log") = GetLocalResourceObject("String28").ToString & GarnetorDataSet.Tables("Card").Rows(j)("CardNo").ToString & " at controller " & GarnetorDataSet.Tables("Controller").Rows(i)("AccessControllerTmp").ToString
                                            row("Status") = GetLocalResourceObject("String8").ToString
                                            tb.Rows.Add(row)
                                        End If

                                End Select
                            Next
                        Else
                            ' The failure row names the controller by its AccessControllerTmp
                            ' value, the only identifier these rows carry.
                            row = tb.NewRow
                            row("Log") = GetLocalResourceObject("String9").ToString & GarnetorDataSet.Tables("Controller").Rows(i)("AccessControllerTmp").ToString & ""
                            row("Status") = GetLocalResourceObject("String6").ToString
                            tb.Rows.Add(row)
                        End If
                    Next
                End If
                GarnetorConnection.Close()

            ' Card mode takes cards from an explicit list in Session("RecordIDDelete") and clears
            ' them from every active controller. It writes no audit entry and no header row.
            Case Is = "Card"
                Dim GarnetorConnection As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
                ' The adapter is created with empty text so the IN-list parameters can be added to
                ' its SelectCommand before CommandText is set. The parameters and the text must
                ' belong to the same command object.
                Dim GarnetorDataAdapter As New SqlDataAdapter(String.Empty, GarnetorConnection)
                ' BuildCardNoInList adds one parameter per list item to this SelectCommand and
                ' returns only their names, so the SQL text holds placeholders such as
                ' @CardNo0,@CardNo1. Convert.ToString turns an unset session value into an empty
                ' string, which still gives one empty parameter.
                Dim strSql As String = "SELECT CardNo,Status,PinCardNo,AccessLevel,DualCardGroup,Name,Title,BirthDate,HireDate,Address,City,Region,PostalCode,Country,HomePhone,Extension,Notes,DepartmentID_,EmployeeSystemID,TitleOfCourtesy,AlarmCard,BypassAP,ReportMode,LiftID,GTCard,CardDB_01,NonExpired,ExpiryDate FROM CardDB Where CardNo In (" & BuildCardNoInList(GarnetorDataAdapter.SelectCommand, Convert.ToString(Session("RecordIDDelete"))) & ")"
                GarnetorDataAdapter.SelectCommand.CommandText = strSql
                Dim GarnetorDataSet As New DataSet
                ' Fill opens the connection, runs the IN query with the parameters already
                ' attached, and closes the connection again.
                GarnetorDataAdapter.Fill(GarnetorDataSet, "Card")

                '------------------------
                'Work out and select Access Controller.
                '------------------------

                strSql = "Select * from Controller where Status=1"


                ' Every active controller is used, and there is no range filter in this branch.
                Dim GarnetorDataAdapter1 As New SqlDataAdapter(strSql, GarnetorConnection)
                GarnetorDataAdapter1.Fill(GarnetorDataSet, "Controller")
                ' With no active controllers, no clear is attempted and the table stays empty.
                If GarnetorDataSet.Tables("Controller").Rows.Count <> 0 Then
                    For i As Integer = 0 To GarnetorDataSet.Tables("Controller").Rows.Count - 1
                        Dim CcpCmd As String = ""
                        Dim iErr As Integer = 0
                        Dim bReady As Boolean = False

                        Dim objCardDateTime As DateTimeStruct

                        Try
                            progress = GetLocalResourceObject("String90").ToString & " : " & GarnetorDataSet.Tables("Controller").Rows(i)("TagName").ToString & "(" & GarnetorDataSet.Tables("Controller").Rows(i)("Controller_01").ToString() & ")"
                        Catch ex As Exception
                        End Try
                        ' The clock read decides whether this controller is contacted again for
                        ' clearing, exactly as in the other branches.
                        iErr = MinonoCommand.FalcoGetDateTime(GarnetorDataSet.Tables("Controller").Rows(i)("Controller_01").ToString(), 2003, GarnetorDataSet.Tables("Controller").Rows(i)("Controller_02").ToString(), objCardDateTime, ErrMsg)
                        If iErr <> 0 Then
                            bReady = False
                        Else
                            bReady = True
                        End If
                        If bReady = True Then
                            ' With an empty card list the loop never runs, and a reachable
                            ' controller adds nothing to the table.
                            For j As Long = 0 To GarnetorDataSet.Tables("Card").Rows.Count - 1
                                ' Only CDC is handled here. RackAccessLevel is not in this
                                ' branch's card query, so serving CIC or CUC here would need it
                                ' added.
                                Select Case cmd
                                    Case Is = "CDC"
                                        Dim hCardVal As Int64 = Val(GarnetorDataSet.Tables("Card").Rows(j)("CardNo").ToString)
                                        Dim lCardVal As Int32 = BitConverter.ToInt32(GetBytes(hCardVal), 0)

                                        Try
                                            progress = GetLocalResourceObject("String92").ToString & " : " & GarnetorDataSet.Tables("Card").Rows(j)("CardNo").ToString
                                        Catch ex As Exception
                                        End Try
                                        ' The clear call is addressed by Controller_01 and the
                                        ' numeric Controller_02, with the card as its low 32 bits.
                                        iErr = MinonoCommand.FalcoClearCardDb64(GarnetorDataSet.Tables("Controller").Rows(i)("Controller_01").ToString, "2003", Val(GarnetorDataSet.Tables("Controller").Rows(i)("Controller_02").ToString()), 0, lCardVal, ErrMsg)
                                        If iErr <> 0 Then
                                            row = tb.NewRow
                                            row("Log") = GetLocalResourceObject("String27").ToString & GarnetorDataSet.Tables("Card").Rows(j)("CardNo").ToString & " at controller " & GarnetorDataSet.Tables("Controller").Rows(i)("TagName").ToString
                                            row("Status") = GetLocalResourceObject("String6").ToString
                                            tb.Rows.Add(row)
                                        Else
                                            ' Unlike CDC in the other branches, a successful clear
                                            ' here adds no row and only increments iCount, so a
                                            ' fully successful run leaves the table empty.
                                            iCount = iCount + 1
                                        End If
                                End Select
                            Next
                        Else
                            ' Unreachable controllers are still reported, so in a fully successful
                            ' run they are the only rows in this branch's table.
                            row = tb.NewRow
                            row("Log") = GetLocalResourceObject("String9").ToString & GarnetorDataSet.Tables("Controller").Rows(i)("TagName").ToString & ""
                            row("Status") = GetLocalResourceObject("String6").ToString
                            tb.Rows.Add(row)
                        End If
                    Next
                End If
                GarnetorConnection.Close()
            ' This is range mode with no grouping: every card in the number range goes to every
            ' active controller. An unset GroupBy also compares equal to "" under late-bound
            ' comparison, so it lands here too.
            Case Is = ""

                ' When start and end are equal, the audit text names a single card instead of a
                ' range.
                If Session("StartCardNo").Tostring = Session("EndCardNo").ToString Then
                    Dim objAuditTrial As New Utility
                    objAuditTrial.AuditTrial(Request.UserHostName.ToString, _
                                               Session("Username").ToString, _
                                               "Download\Card", _
                                               "Download Utility", _
                                               "Download Card No " & Session("StartCardNo").ToString & " to All Controller")
                    objAuditTrial = Nothing
                Else
                    Dim objAuditTrial As New Utility
                    objAuditTrial.AuditTrial(Request.UserHostName.ToString, _
                                               Session("Username").ToString, _
                                               "Download\Card", _
                                               "Download Utility", _
                                               "Download Card No from " & Session("StartCardNo").ToString & " to " & Session("EndCardNo").ToString & " to All Controller")
                    objAuditTrial = Nothing
                End If

                ' Cards are chosen by the inclusive number range alone, and the From and To
                ' session values play no part in this branch.
                Dim strSql As String = "SELECT CardNo,Status,PinCardNo,AccessLevel,DualCardGroup,RackAccessLevel,Name,Title,BirthDate,HireDate,Address,City,Region,PostalCode,Country,HomePhone,Extension,Notes,DepartmentID_,EmployeeSystemID,TitleOfCourtesy,AlarmCard,BypassAP,ReportMode,LiftID,GTCard,CardDB_01,NonExpired,ExpiryDate FROM CardDB Where CardNo >= @StartCardNo AND CardNo <= @EndCardNo"
                Dim GarnetorConnection As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
                Dim GarnetorDataAdapter As New SqlDataAdapter(strSql, GarnetorConnection)
                GarnetorDataAdapter.SelectCommand.Parameters.AddWithValue("@StartCardNo", Session("StartCardNo").ToString)
                GarnetorDataAdapter.SelectCommand.Parameters.AddWithValue("@EndCardNo", Session("EndCardNo").ToString)
                Dim GarnetorDataSet As New DataSet
                GarnetorDataAdapter.Fill(GarnetorDataSet, "Card")
                ' Here the header count covers every selected card, because all of them go to
                ' every active controller.
                If cmd = "CIC" Or cmd = "CUC" Then
                    row = tb.NewRow
                    row("Log") = "Total " & GarnetorDataSet.Tables("Card").Rows.Count & " card selected to update ."
                    row("Status") = ""
                    tb.Rows.Add(row)
                    row = tb.NewRow
                    row("Log") = ""
                    row("Status") = ""
                    tb.Rows.Add(row)
                End If

                '------------------------
                'Work out and select Access Controller.
                '------------------------

                strSql = "Select * from Controller where Status=1"

                ' Only active controllers are used, and each of them receives every selected card.
                Dim GarnetorDataAdapter1 As New SqlDataAdapter(strSql, GarnetorConnection)
                GarnetorDataAdapter1.Fill(GarnetorDataSet, "Controller")

                If GarnetorDataSet.Tables("Controller").Rows.Count <> 0 Then
                    For i As Integer = 0 To GarnetorDataSet.Tables("Controller").Rows.Count - 1
                        Dim CcpCmd As String = ""
                        Dim iErr As Integer = 0
                        Dim bReady As Boolean = False

                        Dim objCardDB64 As CardDB64Struct
                        Dim objCardDateTime As DateTimeStruct

                        Try
                            progress = GetLocalResourceObject("String90").ToString & " : " & GarnetorDataSet.Tables("Controller").Rows(i)("TagName").ToString & "(" & GarnetorDataSet.Tables("Controller").Rows(i)("Controller_01").ToString & ")"
                        Catch ex As Exception
                        End Try
                        iErr = MinonoCommand.FalcoGetDateTime(GarnetorDataSet.Tables("Controller").Rows(i)("Controller_01").ToString, 2003, GarnetorDataSet.Tables("Controller").Rows(i)("Controller_02").ToString, objCardDateTime, ErrMsg)
                        If iErr <> 0 Then
                            bReady = False
                        Else
                            bReady = True
                        End If
                        ' Cards are written only after the clock read succeeds, so an unreachable
                        ' controller gets its single failure row and none of the card calls.
                        If bReady = True Then
                            ' Every selected card is sent to, or cleared from, every active
                            ' controller, with no per-controller filter.
                            For j As Long = 0 To GarnetorDataSet.Tables("Card").Rows.Count - 1
                                Select Case cmd
                                    Case Is = "CIC", "CUC"
                                        Dim CardNo As Int32
                                        Dim lCardVal As Int64

                                        If Val(GarnetorDataSet.Tables("Card").Rows(j)("CardNo").ToString) > 2147483647 Then
                                            lCardVal = Val(GarnetorDataSet.Tables("Card").Rows(j)("CardNo").ToString)
                                            CardNo = BitConverter.ToInt32(GetBytes(lCardVal), 0)
                                        Else
                                            CardNo = Val(GarnetorDataSet.Tables("Card").Rows(j)("CardNo").ToString)
                                        End If

                                        objCardDB64.CardType = 0
                                        objCardDB64.CardNoSeg1 = 0
                                        objCardDB64.CardNoSeg2 = CheckAndGetTempCardNo(GarnetorDataSet.Tables("Card").Rows(j)("CardNo").ToString)

                                        If GarnetorDataSet.Tables("Card").Rows(j)("NonExpired") = True Then

                                            objCardDB64.Year = BitConverter.ToInt16(GetBytes(65535), 0)
                                            objCardDB64.Day = 255
                                            objCardDB64.Mon = 255
                                        Else
                                            objCardDB64.Year = Format(CDate(GarnetorDataSet.Tables("Card").Rows(j)("ExpiryDate")).Year, "0000")
                                            objCardDB64.Mon = Format(CDate(GarnetorDataSet.Tables("Card").Rows(j)("ExpiryDate")).Month, "00")
                                            objCardDB64.Day = Format(CDate(GarnetorDataSet.Tables("Card").Rows(j)("ExpiryDate")).Day, "00")
                                            ' Only this branch sets Hour and Min, and only for
                                            ' cards with an expiry date. Because the structure
                                            ' keeps its fields between passes, a later NonExpired
                                            ' card in the same run still carries these two values.
                                            objCardDB64.Hour = 13
                                            objCardDB64.Min = 15
                                        End If

                                        objCardDB64.PinNo = Val(GarnetorDataSet.Tables("Card").Rows(j)("PinCardNo").ToString)
                                        objCardDB64.DualCardGID = Val(GarnetorDataSet.Tables("Card").Rows(j)("DualCardGroup").ToString)
                                        ' RackAccessLevel is selected by this branch's card query,
                                        ' so this line reads a real column, not a default.
                                        objCardDB64.RackAccessLvl = Val(GarnetorDataSet.Tables("Card").Rows(j)("RackAccessLevel").ToString)

                                        If GarnetorDataSet.Tables("Card").Rows(j)("Status") = True Then
                                            objCardDB64.AccessTimeZone = GetAccessLevelTZ(GarnetorDataSet.Tables("Controller").Rows(i)("TagName").ToString, GarnetorDataSet.Tables("Card").Rows(j)("AccessLevel").ToString)
                                        Else
                                            objCardDB64.AccessTimeZone = 0
                                        End If

                                        ' As in the other branches, the lift level is keyed by the
                                        ' controller tag and CardDB_01, and does not depend on
                                        ' Status.
                                        objCardDB64.LiftAccessLvl = GetLiftAccessLevelTZ(GarnetorDataSet.Tables("Controller").Rows(i)("TagName").ToString, GarnetorDataSet.Tables("Card").Rows(j)("CardDB_01").ToString)

                                        Dim cardMode As String
                                        cardMode = "0" & IIf(GarnetorDataSet.Tables("Card").Rows(j)("AlarmCard").ToString, "1", "0") & IIf(GarnetorDataSet.Tables("Card").Rows(j)("BypassAP").ToString, "1", "0") & "0" & "0" & "0" & "0" & "0"

                                        objCardDB64.Mode = Bin_To_Dec(cardMode)
                                        Try
                                            progress = GetLocalResourceObject("String91").ToString & " : " & GarnetorDataSet.Tables("Card").Rows(j)("CardNo").ToString
                                        Catch ex As Exception
                                        End Try
                                        iErr = MinonoCommand.FalcoSetCardDb64(GarnetorDataSet.Tables("Controller").Rows(i)("Controller_01").ToString(), "2003", Val(GarnetorDataSet.Tables("Controller").Rows(i)("Controller_02").ToString()), objCardDB64, ErrMsg)
                                        If iErr <> 0 Then
                                            row = tb.NewRow
                                            row("Log") = GetLocalResourceObject("String23").ToString & GarnetorDataSet.Tables("Card").Rows(j)("CardNo").ToString & " to controller " & GarnetorDataSet.Tables("Controller").Rows(i)("TagName").ToString
                                            row("Status") = GetLocalResourceObject("String6").ToString
                                            tb.Rows.Add(row)
                                        Else
                                            iCount = iCount + 1
                                        End If
                                    Case Is = "CDC"
                                        Dim hCardVal As Int64 = Val(GarnetorDataSet.Tables("Card").Rows(j)("CardNo").ToString)
                                        Dim AlCardVal As Int32 = BitConverter.ToInt32(GetBytes(hCardVal), 0)

                                        Try
                                            progress = GetLocalResourceObject("String92").ToString & " : " & GarnetorDataSet.Tables("Card").Rows(j)("CardNo").ToString
                                        Catch ex As Exception
                                        End Try
                                        iErr = MinonoCommand.FalcoClearCardDb64(GarnetorDataSet.Tables("Controller").Rows(i)("Controller_01").ToString, "2003", Val(GarnetorDataSet.Tables("Controller").Rows(i)("Controller_02").ToString()), 0, AlCardVal, ErrMsg)
                                        If iErr <> 0 Then
                                            row = tb.NewRow
                                            row("Log") = GetLocalResourceObject("String27").ToString & GarnetorDataSet.Tables("Card").Rows(j)("CardNo").ToString & " at controller " & GarnetorDataSet.Tables("Controller").Rows(i)("TagName").ToString
                                            row("Status") = GetLocalResourceObject("String6").ToString
                                            tb.Rows.Add(row)
                                        Else
                                            ' Successful clears get a row here, as in the
                                            ' Controller and Filter branches.
                                            row = tb.NewRow
                                            row("Log") = GetLocalResourceObject("String28").ToString & GarnetorDataSet.Tables("Card").Rows(j)("CardNo").ToString & " at controller " & GarnetorDataSet.Tables("Controller").Rows(i)("TagName").ToString
                                            row("Status") = GetLocalResourceObject("String8").ToString
                                            tb.Rows.Add(row)
                                        End If
                                End Select
                            Next
                        Else
                            ' An unreachable controller gets the same String9 row as in the other
                            ' branches.
                            row = tb.NewRow
                            row("Log") = GetLocalResourceObject("String9").ToString & GarnetorDataSet.Tables("Controller").Rows(i)("TagName").ToString & ""
                            row("Status") = GetLocalResourceObject("String6").ToString
                            tb.Rows.Add(row)
                        End If

                    Next
                End If
                GarnetorConnection.Close()


            ' Session("CardNo") holds the card number being replaced. It is converted the same way
            ' as the clear path, taking the low 32 bits.
            Case Is = "CARDCHANGED"
                '-----CardChanged Download------
                Dim hCardVal As Int64 = Val(Session("CardNo"))
                ' lCardChangeNo is computed once before any query and is cleared from every
                ' reachable controller, once for each card in the range.
                Dim lCardChangeNo As Int32 = BitConverter.ToInt32(GetBytes(hCardVal), 0)

                ' The card-change audit entry uses the same wording as the plain range download,
                ' so the two cannot be told apart in the audit trail.
                If Session("StartCardNo").Tostring = Session("EndCardNo").ToString Then
                    Dim objAuditTrial As New Utility
                    objAuditTrial.AuditTrial(Request.UserHostName.ToString, _
                                               Session("Username").ToString, _
                                               "Download\Card", _
                                               "Download Utility", _
                                               "Download Card No " & Session("StartCardNo").ToString & " to All Controller")
                    objAuditTrial = Nothing
                Else
                    Dim objAuditTrial As New Utility
                    objAuditTrial.AuditTrial(Request.UserHostName.ToString, _
                                               Session("Username").ToString, _
                                               "Download\Card", _
                                               "Download Utility", _
                                               "Download Card No from " & Session("StartCardNo").ToString & " to " & Session("EndCardNo").ToString & " to All Controller")
                    objAuditTrial = Nothing
                End If
                Dim strSql As String = "SELECT CardNo,Status,PinCardNo,AccessLevel,DualCardGroup,RackAccessLevel,Name,Title,BirthDate,HireDate,Address,City,Region,PostalCode,Country,HomePhone,Extension,Notes,DepartmentID_,EmployeeSystemID,TitleOfCourtesy,AlarmCard,BypassAP,ReportMode,LiftID,GTCard,CardDB_01,NonExpired,ExpiryDate FROM CardDB Where CardNo >= @StartCardNo AND CardNo <= @EndCardNo"
                Dim GarnetorConnection As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
                Dim GarnetorDataAdapter As New SqlDataAdapter(strSql, GarnetorConnection)
                GarnetorDataAdapter.SelectCommand.Parameters.AddWithValue("@StartCardNo", Session("StartCardNo").ToString)
                GarnetorDataAdapter.SelectCommand.Parameters.AddWithValue("@EndCardNo", Session("EndCardNo").ToString)
                Dim GarnetorDataSet As New DataSet
                ' The card range is read from the same session keys as the other branches.
                ' Session("CardNo") affects only the clear call.
                GarnetorDataAdapter.Fill(GarnetorDataSet, "Card")

                '------------------------
                'Work out and select Access Controller.
                '------------------------

                strSql = "Select * from Controller"


                ' This controller query has no Status filter, so inactive controllers are also
                ' checked and written to.
                Dim GarnetorDataAdapter1 As New SqlDataAdapter(strSql, GarnetorConnection)
                GarnetorDataAdapter1.Fill(GarnetorDataSet, "Controller")

                If GarnetorDataSet.Tables("Controller").Rows.Count <> 0 Then
                    For i As Integer = 0 To GarnetorDataSet.Tables("Controller").Rows.Count - 1
                        Dim CcpCmd As String = ""
                        Dim iErr As Integer = 0
                        Dim bReady As Boolean = False
                        Dim objCardDB64 As CardDB64Struct
                        Dim objCardDateTime As DateTimeStruct
                        Try
                            progress = GetLocalResourceObject("String90").ToString & " : " & GarnetorDataSet.Tables("Controller").Rows(i)("TagName").ToString & "(" & GarnetorDataSet.Tables("Controller").Rows(i)("Controller_01").ToString & ")"
                        Catch ex As Exception
                        End Try
                        ' Each controller, active or not, is probed the same way before any clear
                        ' or write.
                        iErr = MinonoCommand.FalcoGetDateTime(GarnetorDataSet.Tables("Controller").Rows(i)("Controller_01").ToString, 2003, GarnetorDataSet.Tables("Controller").Rows(i)("Controller_02").ToString, objCardDateTime, ErrMsg)
                        If iErr <> 0 Then
                            bReady = False
                        Else
                            bReady = True
                        End If
                        If bReady = True Then
                            For j As Long = 0 To GarnetorDataSet.Tables("Card").Rows.Count - 1
                                Select Case cmd
                                    ' Only CIC is handled in this branch; any other cmd still
                                    ' checks each controller but writes nothing.
                                    Case Is = "CIC"
                                        Dim CardNo As Int32
                                        Dim lCardVal As Int64

                                        ' Here the converted CardNo matters, because it becomes
                                        ' CardNoSeg2: "3000000000" is written as -1294967296 and
                                        ' "12345" as 12345.
                                        If Val(GarnetorDataSet.Tables("Card").Rows(j)("CardNo").ToString) > 2147483647 Then
                                            lCardVal = Val(GarnetorDataSet.Tables("Card").Rows(j)("CardNo").ToString)
                                            CardNo = BitConverter.ToInt32(GetBytes(lCardVal), 0)
                                        Else
                                            CardNo = Val(GarnetorDataSet.Tables("Card").Rows(j)("CardNo").ToString)
                                        End If

                                        objCardDB64.CardType = 0
                                        objCardDB64.CardNoSeg1 = 0
                                        ' Here the converted number is written directly, not
                                        ' passed through CheckAndGetTempCardNo as in the other
                                        ' branches.
                                        objCardDB64.CardNoSeg2 = CardNo
                                        ' Hour and Min are not assigned in this branch on either
                                        ' path.
                                        If GarnetorDataSet.Tables("Card").Rows(j)("NonExpired") = True Then
                                            objCardDB64.Year = BitConverter.ToInt16(GetBytes(65535), 0)
                                            objCardDB64.Day = 255
                                            objCardDB64.Mon = 255
                                        Else
                                            objCardDB64.Year = Format(CDate(GarnetorDataSet.Tables("Card").Rows(j)("ExpiryDate")).Year, "0000")
                                            objCardDB64.Mon = Format(CDate(GarnetorDataSet.Tables("Card").Rows(j)("ExpiryDate")).Month, "00")
                                            objCardDB64.Day = Format(CDate(GarnetorDataSet.Tables("Card").Rows(j)("ExpiryDate")).Day, "00")

                                        End If

                                        ' The remaining fields are filled exactly as in the other
                                        ' write paths: Val of the column text, with 0 for DBNull.
                                        objCardDB64.PinNo = Val(GarnetorDataSet.Tables("Card").Rows(j)("PinCardNo").ToString)
                                        objCardDB64.DualCardGID = Val(GarnetorDataSet.Tables("Card").Rows(j)("DualCardGroup").ToString)
                                        objCardDB64.RackAccessLvl = Val(GarnetorDataSet.Tables("Card").Rows(j)("RackAccessLevel").ToString)
                                        If GarnetorDataSet.Tables("Card").Rows(j)("Status") = True Then
                                            objCardDB64.AccessTimeZone = GetAccessLevelTZ(GarnetorDataSet.Tables("Controller").Rows(i)("TagName").ToString, GarnetorDataSet.Tables("Card").Rows(j)("AccessLevel").ToString)
                                        Else
                                            objCardDB64.AccessTimeZone = 0
                                        End If
                                        ' The time zone and the lift level are keyed by TagName,
                                        ' which these Controller rows carry directly.
                                        objCardDB64.LiftAccessLvl = GetLiftAccessLevelTZ(GarnetorDataSet.Tables("Controller").Rows(i)("TagName").ToString, GarnetorDataSet.Tables("Card").Rows(j)("CardDB_01").ToString)

                                        Dim cardMode As String
                                        cardMode = "0" & IIf(GarnetorDataSet.Tables("Card").Rows(j)("AlarmCard").ToString, "1", "0") & IIf(GarnetorDataSet.Tables("Card").Rows(j)("BypassAP").ToString, "1", "0") & "0" & "0" & "0" & "0" & "0"

                                        objCardDB64.Mode = Bin_To_Dec(cardMode)
                                        Try
                                            progress = GetLocalResourceObject("String91").ToString & " : " & GarnetorDataSet.Tables("Card").Rows(j)("CardNo").ToString
                                        Catch ex As Exception

                                        End Try


                                        ' The old number from Session("CardNo") is cleared before
                                        ' the new record is written. iErr is overwritten by the
                                        ' write, so only the write's result decides which row is
                                        ' logged.
                                        iErr = MinonoCommand.FalcoClearCardDb64(GarnetorDataSet.Tables("Controller").Rows(i)("Controller_01").ToString, "2003", Val(GarnetorDataSet.Tables("Controller").Rows(i)("Controller_02").ToString()), 0, lCardChangeNo, ErrMsg)
                                        iErr = MinonoCommand.FalcoSetCardDb64(GarnetorDataSet.Tables("Controller").Rows(i)("Controller_01").ToString, "2003", Val(GarnetorDataSet.Tables("Controller").Rows(i)("Controller_02").ToString()), objCardDB64, ErrMsg)
                                        If iErr <> 0 Then
                                            row = tb.NewRow
                                            row("Log") = GetLocalResourceObject("String23").ToString & GarnetorDataSet.Tables("Card").Rows(j)("CardNo").ToString & " to controller " & GarnetorDataSet.Tables("Controller").Rows(i)("TagName").ToString
                                            row("Status") = GetLocalResourceObject("String6").ToString
                                            tb.Rows.Add(row)
                                        Else
                                            ' A successful write adds a String24 row, so this
                                            ' branch logs every card on every reachable
                                            ' controller, whether it succeeded or failed.
                                            row = tb.NewRow
                                            row("Log") = GetLocalResourceObject("String24").ToString & GarnetorDataSet.Tables("Card").Rows(j)("CardNo").ToString & " to controller " & GarnetorDataSet.Tables("Controller").Rows(i)("TagName").ToString
                                            row("Status") = GetLocalResourceObject("String8").ToString
                                            tb.Rows.Add(row)
                                        End If
                                End Select
                            Next
                        Else
                            row = tb.NewRow
                            row("Log") = GetLocalResourceObject("String9").ToString & GarnetorDataSet.Tables("Controller").Rows(i)("TagName").ToString & ""
                            row("Status") = GetLocalResourceObject("String6").ToString
                            tb.Rows.Add(row)
                        End If
                    Next
                End If
                GarnetorConnection.Close()
        End Select
        Finally
        ' The client is used for every controller and card above, so it is released only after all
        ' branches finish.
        Marshal.ReleaseComObject(MinonoCommand)
        End Try
        ' The result table replaces any earlier one only when the whole method completes.
        Session("DResult") = tb
    End Sub

    ''' <summary>
    ''' Builds a parameterized IN list from comma-separated text. Each item becomes its own
    ''' parameter on command, and the returned string holds only the parameter names, joined by
    ''' commas.
    ''' </summary>
    Private Function BuildCardNoInList(ByVal command As SqlCommand, ByVal cardList As String) As String
        Dim inList As String = ""
        ' An empty list still splits into one empty item, so the result is never empty and the IN
        ' clause always has at least one entry. A trailing comma likewise adds an empty-string
        ' parameter.
        Dim items() As String = cardList.Split(","c)
        For k As Integer = 0 To items.Length - 1
            Dim item As String = items(k).Trim()
            ' Names are indexed by position, so they stay unique as long as this is the only list
            ' added to the command.
            Dim name As String = "@CardNo" & k.ToString()
            ' numeric receives the parsed value only when TryParse succeeds.
            Dim numeric As Long
            ' Single-quoted items are unquoted and doubled quotes are collapsed, so 'O''Neil'
            ' becomes O'Neil. A lone "'" has length 1 and falls through as a plain string.
            If item.Length >= 2 AndAlso item.StartsWith("'") AndAlso item.EndsWith("'") Then
                ' A quoted item is always added as text, so "'0012'" stays the string 0012 rather
                ' than becoming the number 12.
                command.Parameters.AddWithValue(name, item.Substring(1, item.Length - 2).Replace("''", "'"))
            ElseIf Long.TryParse(item, numeric) Then
                command.Parameters.AddWithValue(name, numeric)
            Else
                ' Anything else, such as "A12" or "1.5", is added as its text. The item reaches
                ' the query only as a parameter value, and the SQL text receives only the
                ' generated name.
                command.Parameters.AddWithValue(name, item)
            End If
            ' The comma goes before every name except the first, so three items give
            ' "@CardNo0,@CardNo1,@CardNo2".
            If inList.Length > 0 Then
                inList &= ","
            End If
            inList &= name
        Next
        ' The caller wraps this in parentheses. It is never empty, because Split always returns at
        ' least one item.
        Return inList
    End Function

End Class
