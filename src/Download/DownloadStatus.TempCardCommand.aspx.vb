' Pushes a temporary card change out to every active access controller and records one outcome row
' per controller or per card row. TempCardCommand reads the original card's row from CardDB and
' all Controller rows with Status 1. For each controller it first asks for the controller's date
' and time, and only controllers that return zero get card commands. The cmd argument picks the
' direction: "CITC" clears the original and temporary numbers and writes the temporary card, and
' "CDTC" clears the temporary number and writes the original card back. Card numbers, expiry date
' and user name come from Session, and the outcome table ends up in Session("DResult").
Imports System.Web
Imports System.Web.Security
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.WebControls.WebControl
Imports DevExpress.Web.ASPxEditors
Imports DevExpress.Web.ASPxGridView
Imports DevExpress.Web
Imports System.Web.UI.HtmlControls
Imports System.Data.SqlClient
Imports System.Net.Dns
Imports System.Security.Cryptography
Imports FalcoDataGateway
Imports TorteRix
Imports FalcoNetworkLib


Partial Public Class DownloadStatus
    Inherits System.Web.UI.Page

#Region " Temp Card Database Commands "

    ''' <summary>
    ''' Expects Session to hold Username, OriCardNo and TempCardNo, plus TempExpiryDate when cmd is
    ''' "CITC". The Username and OriCardNo lookups for the audit entry run before the Try, so a
    ''' missing value there throws before any controller is contacted. A cmd other than "CITC" or
    ''' "CDTC" still reads the database and queries each controller's date and time, but adds no
    ''' rows for controllers that answer.
    ''' </summary>
    Protected Sub TempCardCommand(ByVal cmd As String)
        ' One command client is shared by every controller and card iteration and is released in
        ' the Finally block, so it must not be used after this method returns.
        Dim FalcoCmd As New TorteRix.FalcoCommandClient
        Dim conn As SqlConnection
        Dim adp1 As SqlDataAdapter
        Dim adp2 As SqlDataAdapter
        Dim ds As DataSet
        Dim strSQL As String
        Dim dr As DataRow

        ' Outcome table handed back through Session. Each row holds a localized message in Log and
        ' a localized status text in Status. There is one row per card row per answering
        ' controller, or one row per controller that did not answer.
        Dim DT As New System.Data.DataTable("DResult")
        DT.Columns.Add("Log", GetType(String))
        DT.Columns.Add("Status", GetType(String))

        ' The three record shapes feed different controller stores: CardData goes to the standard
        ' card store, CardData64 to the 64-bit store with a split card number, and VCardData to
        ' the visitor store with an expiry down to the minute. They are declared once and reused
        ' across iterations.
        Dim CardData As TorteRix.CardDbStruct
        Dim CardData64 As TorteRix.CardDB64Struct
        Dim VCardData As TorteRix.VisitorCardDbStruct
        Dim DTData As TorteRix.DateTimeStruct

        Dim i, iRet As Integer
        Dim sMsg As String
        Dim iCount As Long
        Dim OpStatus As Boolean

        Dim Util As New Utility
        ' The audit entry is written before any database or controller work, so it is recorded
        ' even when the download later fails or no controller is active.
        Util.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Download\Card", "Download Utility", "Download Temporary Card No " & Session("OriCardNo").ToString & " to All Controller")
        Util = Nothing
        Try
        ' Both settings choose the same column list, so the Card table has the same columns
        ' whatever TempCardAsVisitorCard holds. The setting matters again only inside the command
        ' branches.
        If UCase(System.Configuration.ConfigurationManager.AppSettings("TempCardAsVisitorCard")) = "YES" Then
            strSQL = "SELECT CardNo,Status,PinCardNo,AccessLevel,DualCardGroup,Name,Title,BirthDate,HireDate,Address,City,Region,PostalCode,Country,HomePhone,Extension,Notes,DepartmentID_,EmployeeSystemID,TitleOfCourtesy,AlarmCard,BypassAP,ReportMode,LiftID,GTCard,CardDB_01,NonExpired,ExpiryDate FROM CardDB Where CardNo = @CardNo"
        Else
            strSQL = "SELECT CardNo,Status,PinCardNo,AccessLevel,DualCardGroup,Name,Title,BirthDate,HireDate,Address,City,Region,PostalCode,Country,HomePhone,Extension,Notes,DepartmentID_,EmployeeSystemID,TitleOfCourtesy,AlarmCard,BypassAP,ReportMode,LiftID,GTCard,CardDB_01,NonExpired,ExpiryDate FROM CardDB Where CardNo = @CardNo"
        End If
        conn = New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        adp1 = New SqlDataAdapter(strSQL, conn)
        ' The original card number is bound as a parameter, so the Card table normally holds zero
        ' or one row. With zero rows no card command is sent and no outcome row is added for
        ' controllers that answer.
        adp1.SelectCommand.Parameters.AddWithValue("@CardNo", Session("OriCardNo").ToString)
        ds = New DataSet
        ' Both adapters share one connection and fill separate tables of the same DataSet. Fill
        ' opens a closed connection itself and closes it again afterwards.
        adp1.Fill(ds, "Card")
        ' Only controllers with Status 1 are targeted. An empty result leaves DT with no rows, and
        ' that empty table is still stored in Session.
        strSQL = "Select * from Controller where Status=1"
        adp2 = New SqlDataAdapter(strSQL, conn)
        adp2.Fill(ds, "Controller")

        If ds.Tables("Controller").Rows.Count = 0 Then
            'do nothing
        Else
            ' For each controller, sMsg, iRet and OpStatus are reset so a previous controller's
            ' result cannot carry over into this one.
            For i = 0 To ds.Tables("Controller").Rows.Count - 1
                sMsg = ""
                iRet = 0
                OpStatus = False
                Try
                    ' The page's progress value is set to a localized label plus the controller's
                    ' TagName and Controller_01. Any error while building it is swallowed, so
                    ' progress text can never stop the download.
                    progress = GetLocalResourceObject("String90").ToString & " : " & ds.Tables("Controller").Rows(i)("TagName").ToString & "(" & ds.Tables("Controller").Rows(i)("Controller_01").ToString & ")"
                Catch ex As Exception

                End Try

                ' The date and time read serves as a reachability check. A zero return marks the
                ' controller as answering, and any other return skips all card commands for it and
                ' logs a single String9 row instead. Controller_01 and Controller_02 of the
                ' controller row are passed to every call for this controller.
                iRet = FalcoCmd.FalcoGetDateTime(ds.Tables("Controller").Rows(i)("Controller_01").ToString, 2003, ds.Tables("Controller").Rows(i)("Controller_02").ToString, DTData, sMsg)
                If iRet <> 0 Then
                    OpStatus = False
                Else
                    OpStatus = True
                End If

                If OpStatus = True Then
                    ' Each card row is sent to this controller in turn. The index iCount is used
                    ' only for the Card table.
                    For iCount = 0 To ds.Tables("Card").Rows.Count - 1
                        ' CITC installs the temporary card after removing the original. CDTC
                        ' removes the temporary card and reinstates the original with the expiry
                        ' stored in its own row.
                        Select Case cmd
                            Case "CITC"
                                Dim iOriCard As Integer
                                Dim lOriCard As Long
                                Dim iNewCard As Integer
                                Dim lNewCard As Long
                                ' Card numbers above Int32.MaxValue are folded into an Integer by
                                ' taking the low four bytes of their Long form. For example,
                                ' 3000000000 becomes 3000000000 minus 4294967296, which is
                                ' -1294967296. Numbers of 4294967296 and above lose their upper
                                ' bits, so 4294967297 becomes 1. Smaller numbers are assigned
                                ' directly.
                                If Val(Session("OriCardNo")) > 2147483647 Then
                                    lOriCard = Val(Session("OriCardNo"))
                                    iOriCard = BitConverter.ToInt32(BitConverter.GetBytes(lOriCard), 0)
                                Else
                                    iOriCard = Val(Session("OriCardNo"))
                                End If
                                ' The temporary card number is folded the same way, so both
                                ' numbers sent to the controller fit an Integer.
                                If Val(Session("TempCardNo")) > 2147483647 Then
                                    lNewCard = Val(Session("TempCardNo"))
                                    iNewCard = BitConverter.ToInt32(BitConverter.GetBytes(lNewCard), 0)
                                Else
                                    iNewCard = Val(Session("TempCardNo"))
                                End If
                                ' Three install modes are checked in this order. If
                                ' TempCardAsVisitorCard is YES, a visitor record is written.
                                ' Otherwise, if TempCardAsMixCard is YES, a standard or a visitor
                                ' record is written. Otherwise a 64-bit record is written. Both
                                ' settings are upper-cased before comparing, so yes and Yes also
                                ' match.
                                If UCase(System.Configuration.ConfigurationManager.AppSettings("TempCardAsVisitorCard")) = "YES" Then
                                    CardData.CardNo = iNewCard
                                    CardData.PinNo = Val(ds.Tables("Card").Rows(iCount)("PinCardNo").ToString)
                                    CardData.DualCardGID = Val(ds.Tables("Card").Rows(iCount)("DualCardGroup").ToString)

                                    ' A card row whose Status is false gets access time zone 0
                                    ' instead of the zone looked up for its AccessLevel on this
                                    ' controller's TagName.
                                    If ds.Tables("Card").Rows(iCount)("Status") = True Then
                                        CardData.AccessTimeZone = GetAccessLevelTZ(ds.Tables("Controller").Rows(i)("TagName").ToString, ds.Tables("Card").Rows(iCount)("AccessLevel").ToString)
                                    Else
                                        CardData.AccessTimeZone = 0
                                    End If

                                    CardData.LiftAccessLvl = GetLiftAccessLevelTZ(ds.Tables("Controller").Rows(i)("TagName").ToString, ds.Tables("Card").Rows(iCount)("CardDB_01").ToString)
                                    ' Mode is built from an eight-character string of 0 and 1
                                    ' digits: position two is AlarmCard, position three is
                                    ' BypassAP, and the rest are zeros. For AlarmCard true and
                                    ' BypassAP false, Bin_To_Dec receives 01000000. The flag
                                    ' columns are compared through their text, so only text that
                                    ' converts to True sets a 1.
                                    Dim sTemp As String = "0" & IIf(ds.Tables("Card").Rows(iCount)("AlarmCard").ToString = True, "1", "0") & IIf(ds.Tables("Card").Rows(iCount)("BypassAP").ToString = True, "1", "0") & "00000"
                                    CardData.Mode = Bin_To_Dec(sTemp)

                                    ' Before writing, both the original and the temporary number
                                    ' are cleared from both the standard and the visitor store.
                                    ' Each call overwrites iRet, so only the result of the write
                                    ' call below decides the logged outcome.
                                    iRet = FalcoCmd.FalcoQuickClearCardDb(ds.Tables("Controller").Rows(i)("Controller_01").ToString, "2003", Val(ds.Tables("Controller").Rows(i)("Controller_02").ToString), iOriCard, sMsg)
                                    iRet = FalcoCmd.FalcoQuickClearVisitorCardDb(ds.Tables("Controller").Rows(i)("Controller_01").ToString, "2003", Val(ds.Tables("Controller").Rows(i)("Controller_02").ToString), iOriCard, sMsg)
                                    iRet = FalcoCmd.FalcoQuickClearCardDb(ds.Tables("Controller").Rows(i)("Controller_01").ToString, "2003", Val(ds.Tables("Controller").Rows(i)("Controller_02").ToString), iNewCard, sMsg)
                                    iRet = FalcoCmd.FalcoQuickClearVisitorCardDb(ds.Tables("Controller").Rows(i)("Controller_01").ToString, "2003", Val(ds.Tables("Controller").Rows(i)("Controller_02").ToString), iNewCard, sMsg)
                                    ' The visitor record carries the same card number, PIN,
                                    ' dual-card group and lift level as the standard one, plus an
                                    ' expiry taken from TempExpiryDate.
                                    VCardData.CardNo = iNewCard
                                    VCardData.PinNo = Val(ds.Tables("Card").Rows(iCount)("PinCardNo").ToString)
                                    VCardData.DualCardGID = Val(ds.Tables("Card").Rows(iCount)("DualCardGroup").ToString)
                                    VCardData.AccessTimeZone = GetAccessLevelTZ(ds.Tables("Controller").Rows(i)("TagName").ToString, ds.Tables("Card").Rows(iCount)("AccessLevel").ToString)
                                    VCardData.LiftAccessLvl = GetLiftAccessLevelTZ(ds.Tables("Controller").Rows(i)("TagName").ToString, ds.Tables("Card").Rows(iCount)("CardDB_01").ToString)
                                    ' Year, month, day and minute are formatted as zero-padded
                                    ' text of four, two, two and two digits, and the hour comes
                                    ' from formatting the whole date with HH. For a time of 9:07
                                    ' in month 3, the hour, minute and month fields receive 09, 07
                                    ' and 03.
                                    VCardData.Year = Format(CDate(Session("TempExpiryDate")).Year, "0000")
                                    VCardData.Mon = Format(CDate(Session("TempExpiryDate")).Month, "00")
                                    VCardData.Day = Format(CDate(Session("TempExpiryDate")).Day, "00")
                                    VCardData.Hour = Format(CDate(Session("TempExpiryDate")), "HH")
                                    VCardData.Min = Format(CDate(Session("TempExpiryDate")).Minute, "00")
                                    ' In visitor mode only the visitor record is written, and its
                                    ' return alone decides the log row.
                                    iRet = FalcoCmd.FalcoQuickSetVisitorCardDb(ds.Tables("Controller").Rows(i)("Controller_01").ToString, "2003", Val(ds.Tables("Controller").Rows(i)("Controller_02").ToString), VCardData, sMsg)
                                    ' A non-zero return logs String23 with String6 as status, and
                                    ' zero logs String24 with String8. Both messages name the
                                    ' temporary card and the controller's TagName.
                                    If iRet <> 0 Then
                                        dr = DT.NewRow
                                        dr("Log") = GetLocalResourceObject("String23").ToString & Session("TempCardNo") & " to controller " & ds.Tables("Controller").Rows(i)("TagName").ToString
                                        dr("Status") = GetLocalResourceObject("String6").ToString
                                        DT.Rows.Add(dr)
                                    Else
                                        dr = DT.NewRow
                                        dr("Log") = GetLocalResourceObject("String24").ToString & Session("TempCardNo") & " to controller " & ds.Tables("Controller").Rows(i)("TagName").ToString
                                        dr("Status") = GetLocalResourceObject("String8").ToString
                                        DT.Rows.Add(dr)
                                    End If
                                ElseIf UCase(System.Configuration.ConfigurationManager.AppSettings("TempCardAsMixCard")) = "YES" Then
                                    ' Mixed mode builds both records and clears both numbers from
                                    ' both stores before choosing which record to write.
                                    CardData.CardNo = iNewCard
                                    CardData.PinNo = Val(ds.Tables("Card").Rows(iCount)("PinCardNo").ToString)
                                    CardData.DualCardGID = Val(ds.Tables("Card").Rows(iCount)("DualCardGroup").ToString)

                                    If ds.Tables("Card").Rows(iCount)("Status") = True Then
                                        CardData.AccessTimeZone = GetAccessLevelTZ(ds.Tables("Controller").Rows(i)("TagName").ToString, ds.Tables("Card").Rows(iCount)("AccessLevel").ToString)
                                    Else
                                        CardData.AccessTimeZone = 0
                                    End If

                                    CardData.LiftAccessLvl = GetLiftAccessLevelTZ(ds.Tables("Controller").Rows(i)("TagName").ToString, ds.Tables("Card").Rows(iCount)("CardDB_01").ToString)
                                    Dim sTemp As String = "0" & IIf(ds.Tables("Card").Rows(iCount)("AlarmCard").ToString = True, "1", "0") & IIf(ds.Tables("Card").Rows(iCount)("BypassAP").ToString = True, "1", "0") & "00000"
                                    CardData.Mode = Bin_To_Dec(sTemp)
                                    VCardData.CardNo = iNewCard
                                    VCardData.PinNo = Val(ds.Tables("Card").Rows(iCount)("PinCardNo").ToString)

                                    VCardData.DualCardGID = Val(ds.Tables("Card").Rows(iCount)("DualCardGroup").ToString)
                                    VCardData.AccessTimeZone = GetAccessLevelTZ(ds.Tables("Controller").Rows(i)("TagName").ToString, ds.Tables("Card").Rows(iCount)("AccessLevel").ToString)
                                    VCardData.LiftAccessLvl = GetLiftAccessLevelTZ(ds.Tables("Controller").Rows(i)("TagName").ToString, ds.Tables("Card").Rows(iCount)("CardDB_01").ToString)
                                    VCardData.Year = Format(CDate(Session("TempExpiryDate")).Year, "0000")
                                    VCardData.Mon = Format(CDate(Session("TempExpiryDate")).Month, "00")
                                    VCardData.Day = Format(CDate(Session("TempExpiryDate")).Day, "00")
                                    VCardData.Hour = Format(CDate(Session("TempExpiryDate")), "HH")
                                    VCardData.Min = Format(CDate(Session("TempExpiryDate")).Minute, "00")
                                    iRet = FalcoCmd.FalcoQuickClearCardDb(ds.Tables("Controller").Rows(i)("Controller_01").ToString, "2003", Val(ds.Tables("Controller").Rows(i)("Controller_02").ToString), iOriCard, sMsg)
                                    iRet = FalcoCmd.FalcoQuickClearVisitorCardDb(ds.Tables("Controller").Rows(i)("Controller_01").ToString, "2003", Val(ds.Tables("Controller").Rows(i)("Controller_02").ToString), iOriCard, sMsg)
                                    iRet = FalcoCmd.FalcoQuickClearCardDb(ds.Tables("Controller").Rows(i)("Controller_01").ToString, "2003", Val(ds.Tables("Controller").Rows(i)("Controller_02").ToString), iNewCard, sMsg)
                                    iRet = FalcoCmd.FalcoQuickClearVisitorCardDb(ds.Tables("Controller").Rows(i)("Controller_01").ToString, "2003", Val(ds.Tables("Controller").Rows(i)("Controller_02").ToString), iNewCard, sMsg)
                                    ' A card row whose BypassAP text converts to True is written
                                    ' as a standard card record. Every other row is written as a
                                    ' visitor record carrying the temporary expiry.
                                    If ds.Tables("Card").Rows(iCount)("BypassAP").ToString = True Then
                                        iRet = FalcoCmd.FalcoQuickSetCardDb(ds.Tables("Controller").Rows(i)("Controller_01").ToString, "2003", Val(ds.Tables("Controller").Rows(i)("Controller_02").ToString), CardData, sMsg)
                                    Else
                                        iRet = FalcoCmd.FalcoQuickSetVisitorCardDb(ds.Tables("Controller").Rows(i)("Controller_01").ToString, "2003", Val(ds.Tables("Controller").Rows(i)("Controller_02").ToString), VCardData, sMsg)
                                    End If


                                    ' Only the return of the single write call just above is
                                    ' checked, whichever record type it sent.
                                    If iRet <> 0 Then
                                        dr = DT.NewRow
                                        dr("Log") = GetLocalResourceObject("String23").ToString & Session("TempCardNo") & " to controller " & ds.Tables("Controller").Rows(i)("TagName").ToString
                                        dr("Status") = GetLocalResourceObject("String6").ToString
                                        DT.Rows.Add(dr)
                                    Else
                                        dr = DT.NewRow
                                        dr("Log") = GetLocalResourceObject("String24").ToString & Session("TempCardNo") & " to controller " & ds.Tables("Controller").Rows(i)("TagName").ToString
                                        dr("Status") = GetLocalResourceObject("String8").ToString
                                        DT.Rows.Add(dr)
                                    End If
                                Else
                                    'both are permanent card
                                    CardData64.CardType = 0
                                    ' The card number is split into two segments: the first is set
                                    ' to 0 and the second holds the folded temporary number.
                                    ' CardType is 0.
                                    CardData64.CardNoSeg1 = 0
                                    CardData64.CardNoSeg2 = iNewCard
                                    CardData64.PinNo = Val(ds.Tables("Card").Rows(iCount)("PinCardNo").ToString)
                                    CardData64.DualCardGID = Val(ds.Tables("Card").Rows(iCount)("DualCardGroup").ToString)
                                    If ds.Tables("Card").Rows(iCount)("Status") = True Then
                                        CardData64.AccessTimeZone = GetAccessLevelTZ(ds.Tables("Controller").Rows(i)("TagName").ToString, ds.Tables("Card").Rows(iCount)("AccessLevel").ToString)
                                    Else
                                        CardData64.AccessTimeZone = 0
                                    End If
                                    CardData64.LiftAccessLvl = GetLiftAccessLevelTZ(ds.Tables("Controller").Rows(i)("TagName").ToString, ds.Tables("Card").Rows(iCount)("CardDB_01").ToString)
                                    Dim sTemp As String = "0" & IIf(ds.Tables("Card").Rows(iCount)("AlarmCard").ToString = True, "1", "0") & IIf(ds.Tables("Card").Rows(iCount)("BypassAP").ToString = True, "1", "0") & "00000"
                                    CardData64.Mode = Bin_To_Dec(sTemp)
                                    ' In either NonExpired case the record's year, month and day
                                    ' come from TempExpiryDate, formatted to four, two and two
                                    ' digits. No hour or minute is set on this record.
                                    If ds.Tables("Card").Rows(iCount)("NonExpired") = True Then
                                        CardData64.Year = Format(CDate(Session("TempExpiryDate")).Year, "0000")
                                        CardData64.Mon = Format(CDate(Session("TempExpiryDate")).Month, "00")
                                        CardData64.Day = Format(CDate(Session("TempExpiryDate")).Day, "00")
                                    Else
                                        CardData64.Year = Format(CDate(Session("TempExpiryDate")).Year, "0000")
                                        CardData64.Mon = Format(CDate(Session("TempExpiryDate")).Month, "00")
                                        CardData64.Day = Format(CDate(Session("TempExpiryDate")).Day, "00")
                                    End If
                                    ' In this mode only the original number is cleared, and only
                                    ' from the standard store, before the 64-bit record is
                                    ' written. Only the write call's return is logged.
                                    iRet = FalcoCmd.FalcoQuickClearCardDb(ds.Tables("Controller").Rows(i)("Controller_01").ToString, "2003", Val(ds.Tables("Controller").Rows(i)("Controller_02").ToString), iOriCard, sMsg)
                                    iRet = FalcoCmd.FalcoSetCardDb64(ds.Tables("Controller").Rows(i)("Controller_01").ToString, "2003", Val(ds.Tables("Controller").Rows(i)("Controller_02").ToString), CardData64, sMsg)
                                    If iRet <> 0 Then
                                        dr = DT.NewRow
                                        dr("Log") = GetLocalResourceObject("String23").ToString & Session("TempCardNo") & " to controller " & ds.Tables("Controller").Rows(i)("TagName").ToString
                                        dr("Status") = GetLocalResourceObject("String6").ToString
                                        DT.Rows.Add(dr)
                                    Else
                                        dr = DT.NewRow
                                        dr("Log") = GetLocalResourceObject("String24").ToString & Session("TempCardNo") & " to controller " & ds.Tables("Controller").Rows(i)("TagName").ToString
                                        dr("Status") = GetLocalResourceObject("String8").ToString
                                        DT.Rows.Add(dr)
                                    End If
                                End If

                            ' CDTC reverses the change: the original card is rebuilt from its
                            ' CardDB row and the temporary number is removed from this controller.
                            Case "CDTC"
                                Dim iCardId As Integer
                                Dim lCardID As Long
                                Dim iTempCard As Integer
                                Dim lTempCard As Long
                                ' Both numbers are folded to Integer exactly as in CITC, so a
                                ' number above Int32.MaxValue maps to the same negative value in
                                ' both commands.
                                If Val(Session("OriCardNo")) > 2147483647 Then
                                    lCardID = Val(Session("OriCardNo"))
                                    iCardId = BitConverter.ToInt32(BitConverter.GetBytes(lCardID), 0)
                                Else
                                    iCardId = Val(Session("OriCardNo"))
                                End If
                                If Val(Session("TempCardNo")) > 2147483647 Then
                                    lTempCard = Val(Session("TempCardNo"))
                                    iTempCard = BitConverter.ToInt32(BitConverter.GetBytes(lTempCard), 0)
                                Else
                                    iTempCard = Val(Session("TempCardNo"))
                                End If
                                ' A standard and a 64-bit record are both built for the original
                                ' card number, and the install mode below decides which one is
                                ' sent.
                                CardData.CardNo = iCardId
                                CardData.PinNo = Val(ds.Tables("Card").Rows(iCount)("PinCardNo").ToString)
                                CardData.DualCardGID = Val(ds.Tables("Card").Rows(iCount)("DualCardGroup").ToString)

                                If ds.Tables("Card").Rows(iCount)("Status") = True Then
                                    CardData.AccessTimeZone = GetAccessLevelTZ(ds.Tables("Controller").Rows(i)("TagName").ToString, ds.Tables("Card").Rows(iCount)("AccessLevel").ToString)
                                Else
                                    CardData.AccessTimeZone = 0
                                End If

                                CardData.LiftAccessLvl = GetLiftAccessLevelTZ(ds.Tables("Controller").Rows(i)("TagName").ToString, ds.Tables("Card").Rows(iCount)("CardDB_01").ToString)
                                Dim sTemp As String = "0" & IIf(ds.Tables("Card").Rows(iCount)("AlarmCard").ToString = True, "1", "0") & IIf(ds.Tables("Card").Rows(iCount)("BypassAP").ToString = True, "1", "0") & "00000"
                                CardData.Mode = Bin_To_Dec(sTemp)

                                CardData64.CardType = 0
                                CardData64.CardNoSeg1 = 0
                                CardData64.CardNoSeg2 = iCardId
                                CardData64.PinNo = Val(ds.Tables("Card").Rows(iCount)("PinCardNo").ToString)
                                CardData64.DualCardGID = Val(ds.Tables("Card").Rows(iCount)("DualCardGroup").ToString)
                                If ds.Tables("Card").Rows(iCount)("Status") = True Then
                                    CardData64.AccessTimeZone = GetAccessLevelTZ(ds.Tables("Controller").Rows(i)("TagName").ToString, ds.Tables("Card").Rows(iCount)("AccessLevel").ToString)
                                Else
                                    CardData64.AccessTimeZone = 0
                                End If
                                CardData64.LiftAccessLvl = GetLiftAccessLevelTZ(ds.Tables("Controller").Rows(i)("TagName").ToString, ds.Tables("Card").Rows(iCount)("CardDB_01").ToString)
                                ' The 64-bit record reuses the Mode value built from sTemp for the
                                ' standard record.
                                CardData64.Mode = Bin_To_Dec(sTemp)
                                If ds.Tables("Card").Rows(iCount)("NonExpired") = True Then
                                    ' For a NonExpired row the expiry fields get all-ones values
                                    ' instead of a date. &HFFFF is the Integer 65535, and its low
                                    ' two bytes read as Int16 give -1 for Year. Day and Mon get
                                    ' 255.
                                    CardData64.Year = BitConverter.ToInt16(BitConverter.GetBytes(&HFFFF), 0)
                                    CardData64.Day = &HFF
                                    CardData64.Mon = &HFF
                                Else
                                    ' Otherwise the expiry is the row's own ExpiryDate, not the
                                    ' temporary one. CDate of a null ExpiryDate throws, which
                                    ' leaves the Try without storing DResult.
                                    CardData64.Year = Format(CDate(ds.Tables("Card").Rows(iCount)("ExpiryDate")).Year, "0000")
                                    CardData64.Mon = Format(CDate(ds.Tables("Card").Rows(iCount)("ExpiryDate")).Month, "00")
                                    CardData64.Day = Format(CDate(ds.Tables("Card").Rows(iCount)("ExpiryDate")).Day, "00")
                                End If
                                ' Visitor and mixed modes both clear the temporary number from the
                                ' standard and visitor stores and write the standard record. The
                                ' default mode clears it from the 64-bit store with segment 1 set
                                ' to 0 and from the visitor store, then writes the 64-bit record.
                                If UCase(System.Configuration.ConfigurationManager.AppSettings("TempCardAsVisitorCard")) = "YES" Then
                                    iRet = FalcoCmd.FalcoQuickClearCardDb(ds.Tables("Controller").Rows(i)("Controller_01").ToString, "2003", Val(ds.Tables("Controller").Rows(i)("Controller_02").ToString), iTempCard, sMsg)
                                    iRet = FalcoCmd.FalcoQuickClearVisitorCardDb(ds.Tables("Controller").Rows(i)("Controller_01").ToString, "2003", Val(ds.Tables("Controller").Rows(i)("Controller_02").ToString), iTempCard, sMsg)
                                    iRet = FalcoCmd.FalcoQuickSetCardDb(ds.Tables("Controller").Rows(i)("Controller_01").ToString, "2003", Val(ds.Tables("Controller").Rows(i)("Controller_02").ToString), CardData, sMsg)
                                ElseIf UCase(System.Configuration.ConfigurationManager.AppSettings("TempCardAsMixCard")) = "YES" Then
                                    iRet = FalcoCmd.FalcoQuickClearCardDb(ds.Tables("Controller").Rows(i)("Controller_01").ToString, "2003", Val(ds.Tables("Controller").Rows(i)("Controller_02").ToString), iTempCard, sMsg)
                                    iRet = FalcoCmd.FalcoQuickClearVisitorCardDb(ds.Tables("Controller").Rows(i)("Controller_01").ToString, "2003", Val(ds.Tables("Controller").Rows(i)("Controller_02").ToString), iTempCard, sMsg)
                                    iRet = FalcoCmd.FalcoQuickSetCardDb(ds.Tables("Controller").Rows(i)("Controller_01").ToString, "2003", Val(ds.Tables("Controller").Rows(i)("Controller_02").ToString), CardData, sMsg)
                                Else
                                    iRet = FalcoCmd.FalcoClearCardDb64(ds.Tables("Controller").Rows(i)("Controller_01").ToString, "2003", Val(ds.Tables("Controller").Rows(i)("Controller_02").ToString), 0, iTempCard, sMsg)
                                    iRet = FalcoCmd.FalcoQuickClearVisitorCardDb(ds.Tables("Controller").Rows(i)("Controller_01").ToString, "2003", Val(ds.Tables("Controller").Rows(i)("Controller_02").ToString), iTempCard, sMsg)
                                    iRet = FalcoCmd.FalcoSetCardDb64(ds.Tables("Controller").Rows(i)("Controller_01").ToString, "2003", Val(ds.Tables("Controller").Rows(i)("Controller_02").ToString), CardData64, sMsg)
                                End If
                                ' Only the return of the final write decides the row. Unlike CITC,
                                ' the message names the original card number.
                                If iRet <> 0 Then
                                    dr = DT.NewRow
                                    dr("Log") = GetLocalResourceObject("String23").ToString & Session("OriCardNo") & " to controller " & ds.Tables("Controller").Rows(i)("TagName").ToString
                                    dr("Status") = GetLocalResourceObject("String6").ToString
                                    DT.Rows.Add(dr)
                                Else
                                    dr = DT.NewRow
                                    dr("Log") = GetLocalResourceObject("String24").ToString & Session("OriCardNo") & " to controller " & ds.Tables("Controller").Rows(i)("TagName").ToString
                                    dr("Status") = GetLocalResourceObject("String8").ToString
                                    DT.Rows.Add(dr)
                                End If
                        End Select
                    Next
                Else
                    ' A controller that did not answer the date and time read gets one String9 row
                    ' with String6 status, however many card rows there are.
                    dr = DT.NewRow
                    dr("Log") = GetLocalResourceObject("String9").ToString & ds.Tables("Controller").Rows(i)("TagName").ToString & ""
                    dr("Status") = GetLocalResourceObject("String6").ToString
                    DT.Rows.Add(dr)
                End If
            Next
        End If

        ' These lines run only if nothing above throws. An exception leaves Session("DResult")
        ' holding the previous result; the COM client is released either way.
        conn.Close()
        ' Storing the table replaces any earlier result in Session. This happens once, after every
        ' controller has been tried.
        Session("DResult") = DT
        Finally
            ' There is no Catch, so an exception still reaches the caller once the release has
            ' run.
            System.Runtime.InteropServices.Marshal.ReleaseComObject(FalcoCmd)
        End Try
    End Sub


#End Region


End Class
