' Writes visitor card records from the database to access controllers, or removes them, and builds
' a per-card outcome table in session state. VCardCommand reads a card-number range and a grouping
' mode from session and loads the matching VisitorDetails rows. It then picks the controllers by
' unit number range, by access number range, or by the single card's access level. Each controller
' is first probed with FalcoGetDateTime, and only if that succeeds are card commands sent, one
' card at a time, through a single FalcoCommandClient released in the Finally block. Every outcome
' becomes a Log/Status row in the DResult table, which is stored in Session only when the whole
' run ends without an exception.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Resources
Imports System.Configuration
Imports System.Runtime.InteropServices
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports DevExpress.Web.ASPxGridView
Imports DevExpress.Web.ASPxEditors
Imports DevExpress.Web.ASPxClasses
Imports DevExpress.Export


Partial Public Class DownloadStatus
    Inherits System.Web.UI.Page

#Region "VisitorCardCommand"
    ''' <summary>
    ''' cmd selects the action: "VIC" and "VUC" write each card and "VDC" removes it. Any other
    ''' value still probes every controller but adds no per-card rows. The branch taken depends on
    ''' Session("GroupBy") being "Controller", "Filter" or "". Any other value queries nothing and
    ''' stores an empty table.
    ''' </summary>
    Protected Sub VCardCommand(ByVal cmd As String)
        ' One client is shared by every controller and card in the call. It is released in the
        ' Finally block, so it cannot outlive this method.
        Dim FalcoCmd As New TorteRix.FalcoCommandClient

        ' controller holds the tag of the controller being processed. It feeds the progress text
        ' and the access level and lift level lookups.
        Dim controller As String
        Dim dr As DataRow

        ' Result table holds one row per card command plus one row per controller that failed the
        ' probe. Log carries the message and Status a localized outcome text.
        Dim dt As New DataTable("DResult")
        dt.Columns.Add("Log", GetType(String))
        dt.Columns.Add("Status", GetType(String))
        ' The Try has no Catch. A database, conversion or cast error leaves the method after the
        ' COM object is released, and the final assignment to Session("DResult") is skipped, so it
        ' keeps whatever it held before.
        Try

        ' GroupBy is compared as text. Each of the three branches opens its own connection and
        ' reads the same card range.
        If Session("GroupBy") = "Controller" Then

            Dim objUtility1 As Utility
            objUtility1 = New Utility
            ' The audit entry is written before any database or controller work, so it is recorded
            ' even when the download later fails.
            objUtility1.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Download\Visitor Card", "Download Utility", "Download visitor card filter by controller")
            objUtility1 = Nothing

            ' Both bounds are inclusive. The same card query is used by all three branches.
            Dim SQL1 As String = "Select * from VisitorDetails Where CardNo >= @StartCardNo AND CardNo <= @EndCardNo"


            Dim DBConnection As SqlConnection = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            Dim DBCommand As SqlDataAdapter = New SqlDataAdapter(SQL1, DBConnection)
            ' Appending "" turns a missing session value into an empty string, so AddWithValue
            ' always gets a String rather than Nothing.
            DBCommand.SelectCommand.Parameters.AddWithValue("@StartCardNo", Session("StartCardNo") & "")
            DBCommand.SelectCommand.Parameters.AddWithValue("@EndCardNo", Session("EndCardNo") & "")
            Dim DBSet As DataSet = New DataSet
            ' Fill opens and closes the connection itself, so no explicit Open is needed before
            ' it.
            DBCommand.Fill(DBSet, "Card")


            ' Controllers are chosen by unit number, inclusive at both ends; From 1 and To 3
            ' selects units 1, 2 and 3. The cast adds an extra unnamed column that the loop never
            ' reads.
            Dim SQL2 As String = "Select * , Cast(UnitNo as Int)from Controller Where UnitNo >= @From AND UnitNo <= @To"
            Dim DBCommand2 As SqlDataAdapter = New SqlDataAdapter(SQL2, DBConnection)
            ' CInt throws on a non-numeric session value, which ends the whole method through the
            ' Finally block.
            DBCommand2.SelectCommand.Parameters.AddWithValue("@From", CInt(Session("From")))
            DBCommand2.SelectCommand.Parameters.AddWithValue("@To", CInt(Session("To")))
            DBCommand2.Fill(DBSet, "Controller")

            ' An empty controller set skips the loop and leaves dt without rows.
            If DBSet.Tables("Controller").Rows.Count <> 0 Then
                For j As Integer = 0 To DBSet.Tables("Controller").Rows.Count - 1

                    ' These are declared inside the loop, so each controller starts with status 0,
                    ' flag False and an empty reply.
                    Dim ReplyMsg As String = ""
                    Dim status As Integer = 0
                    Dim flag As Boolean = False
                    Dim CardTime As TorteRix.DateTimeStruct

                    controller = DBSet.Tables("Controller").Rows(j)("TagName").ToString
                    Try
                        ' progress is refreshed for each controller before it is contacted. Any
                        ' exception while building the text, such as a missing resource, is
                        ' swallowed so it cannot stop the download.
                        progress = Me.GetLocalResourceObject("String90").ToString & " : " & controller & "(" & DBSet.Tables("Controller").Rows(j)("Controller_01").ToString & ")"
                    Catch ex As Exception

                    End Try

                    ' Serves as a reachability check: only the returned status is used, and
                    ' CardTime and ReplyMsg are not read afterwards. Controller_01 and
                    ' Controller_02 fill the argument positions that IpAddress and DoorID fill in
                    ' the Filter branch.
                    status = FalcoCmd.FalcoGetDateTime(DBSet.Tables("Controller").Rows(j)("Controller_01").ToString, 2003, DBSet.Tables("Controller").Rows(j)("Controller_02").ToString, CardTime, ReplyMsg)

                    ' Zero means success. Any non-zero status marks the controller as failed for
                    ' the rest of this pass.
                    If status <> 0 Then
                        flag = False
                    Else
                        flag = True
                    End If

                    ' Cards are sent only to controllers that answered the probe. The others get a
                    ' single failure row and no card commands.
                    If flag = True Then

                        Dim cardval As Integer
                        Dim intcardno As Integer

                        ' Every card in the range is sent to this controller, so the rows added
                        ' equal the controllers reached times the cards.
                        For i As Integer = 0 To DBSet.Tables("Card").Rows.Count - 1
                            ' Insert and update share one path. An unknown cmd matches no case and
                            ' adds nothing.
                            Select Case cmd
                                Case "VIC", "VUC" 'insert visitor card to controller
                                    ' Val parses the leading number of the text as a Double.
                                    ' Numbers above Integer.MaxValue (2147483647) are reduced to
                                    ' their low 32 bits: on a little-endian host, 3000000000
                                    ' becomes -1294967296. A value above 4294967295 also loses its
                                    ' upper bits, so 4294967297 becomes 1.
                                    If Val(DBSet.Tables("Card").Rows(i)("CardNo").ToString) > Integer.MaxValue Then
                                        Dim tmp64 As Int64 = Val(DBSet.Tables("Card").Rows(i)("CardNo").ToString)
                                        cardval = BitConverter.ToInt32(BitConverter.GetBytes(tmp64), 0)
                                    Else
                                        ' For in-range values, Val's Double is converted
                                        ' implicitly to Integer. An empty or non-numeric CardNo
                                        ' gives 0.
                                        cardval = Val(DBSet.Tables("Card").Rows(i)("CardNo").ToString)
                                    End If

                                    Dim vcard As TorteRix.VisitorCardDbStruct
                                    vcard.CardNo = cardval
                                    vcard.PinNo = Val(DBSet.Tables("Card").Rows(i)("PinCardNo").ToString)
                                    ' GetAccessLevelTZ maps the card's access level to a value for
                                    ' this specific controller. Its result is parsed by Val, so a
                                    ' non-numeric result yields 0.
                                    vcard.AccessTimeZone = Val(GetAccessLevelTZ(controller, DBSet.Tables("Card").Rows(i)("AccessLevel").ToString))
                                    ' LiftAccessLvl comes from the card's VisitorDetails_01 column
                                    ' and this controller's tag, the same value held in
                                    ' controller.
                                    vcard.LiftAccessLvl = GetLiftAccessLevelTZ(DBSet.Tables("Controller").Rows(j)("TagName").ToString, DBSet.Tables("Card").Rows(i)("VisitorDetails_01").ToString)
                                    ' The expiry is split into zero-padded text parts. For an
                                    ' expiry at 9:05 PM, Hour is "21" because the HH pattern is
                                    ' 24-hour, and Min is "05". CDate throws on a null ExpiryDate,
                                    ' which aborts the whole method.
                                    vcard.Year = Format(CDate(DBSet.Tables("Card").Rows(i)("ExpiryDate")).Year, "0000")
                                    vcard.Mon = Format(CDate(DBSet.Tables("Card").Rows(i)("ExpiryDate")).Month, "00")
                                    vcard.Day = Format(CDate(DBSet.Tables("Card").Rows(i)("ExpiryDate")).Day, "00")
                                    vcard.Hour = Format(CDate(DBSet.Tables("Card").Rows(i)("ExpiryDate")), "HH")
                                    vcard.Min = Format(CDate(DBSet.Tables("Card").Rows(i)("ExpiryDate")).Minute, "00")

                                    ' The clear call runs before the set call with the same card
                                    ' value. status is overwritten by the set call, so the log
                                    ' reflects only the set result.
                                    status = FalcoCmd.FalcoQuickClearVisitorCardDb(DBSet.Tables("Controller").Rows(j)("Controller_01").ToString, "2003", Val(DBSet.Tables("Controller").Rows(j)("Controller_02").ToString), cardval, ReplyMsg)
                                    status = FalcoCmd.FalcoQuickSetVisitorCardDb(DBSet.Tables("Controller").Rows(j)("Controller_01").ToString, "2003", Val(DBSet.Tables("Controller").Rows(j)("Controller_02").ToString), vcard, ReplyMsg)

                                    ' Log text is a resource prefix, the raw CardNo text as stored
                                    ' (not the converted cardval), and the controller tag. String6
                                    ' is used for every non-zero status and String8 for zero.
                                    If status <> 0 Then
                                        dr = dt.NewRow
                                        dr("Log") = Me.GetLocalResourceObject("String23").ToString & DBSet.Tables("Card").Rows(i)("CardNo").ToString & " to controller " & DBSet.Tables("Controller").Rows(j)("TagName").ToString
                                        dr("Status") = Me.GetLocalResourceObject("String6").ToString
                                        dt.Rows.Add(dr)
                                    Else
                                        dr = dt.NewRow
                                        dr("Log") = Me.GetLocalResourceObject("String24").ToString & DBSet.Tables("Card").Rows(i)("CardNo").ToString & " to controller " & DBSet.Tables("Controller").Rows(j)("TagName").ToString
                                        dr("Status") = Me.GetLocalResourceObject("String8").ToString
                                        dt.Rows.Add(dr)
                                    End If

                                ' Delete repeats the card number conversion used for insert.
                                Case "VDC"  'delete visitor card from controller

                                    If Val(DBSet.Tables("Card").Rows(i)("CardNo").ToString) > Integer.MaxValue Then
                                        Dim tmp64 As Int64 = Val(DBSet.Tables("Card").Rows(i)("CardNo").ToString)
                                        intcardno = BitConverter.ToInt32(BitConverter.GetBytes(tmp64), 0)
                                    Else
                                        intcardno = Val(DBSet.Tables("Card").Rows(i)("CardNo").ToString)
                                    End If

                                    ' FalcoQuickClearCardDb and then FalcoQuickClearVisitorCardDb
                                    ' are issued for the same number. The first status is
                                    ' overwritten, so only the second call decides the logged
                                    ' outcome.
                                    status = FalcoCmd.FalcoQuickClearCardDb(DBSet.Tables("Controller").Rows(j)("Controller_01").ToString, "2003", Val(DBSet.Tables("Controller").Rows(j)("Controller_02").ToString), intcardno, ReplyMsg)
                                    status = FalcoCmd.FalcoQuickClearVisitorCardDb(DBSet.Tables("Controller").Rows(j)("Controller_01").ToString, "2003", Val(DBSet.Tables("Controller").Rows(j)("Controller_02").ToString), intcardno, ReplyMsg)

                                    If status <> 0 Then
                                        dr = dt.NewRow
                                        dr("Log") = Me.GetLocalResourceObject("String27").ToString & DBSet.Tables("Card").Rows(i)("CardNo").ToString & " at controller " & DBSet.Tables("Controller").Rows(j)("TagName").ToString
                                        dr("Status") = Me.GetLocalResourceObject("String6").ToString
                                        dt.Rows.Add(dr)
                                    Else
                                        dr = dt.NewRow
                                        dr("Log") = Me.GetLocalResourceObject("String28").ToString & DBSet.Tables("Card").Rows(i)("CardNo").ToString & " at controller " & DBSet.Tables("Controller").Rows(j)("TagName").ToString
                                        dr("Status") = Me.GetLocalResourceObject("String8").ToString
                                        dt.Rows.Add(dr)
                                    End If
                            End Select
                        Next
                    Else
                        ' A controller that fails the probe gets one row naming its tag, however
                        ' many cards are in the range.
                        dr = dt.NewRow
                        dr("Log") = Me.GetLocalResourceObject("String9").ToString & DBSet.Tables("Controller").Rows(j)("TagName").ToString & ""
                        dr("Status") = Me.GetLocalResourceObject("String6").ToString
                        dt.Rows.Add(dr)
                    End If


                Next
            End If
            ' Fill has already closed the connection, and this call leaves it closed.
            DBConnection.Close()
        ElseIf Session("GroupBy") = "Filter" Then

            Dim objUtility As Utility
            objUtility = New Utility
            ' Follows the same flow as the controller branch, but controllers come from
            ' AccessNoTmptbl rows rather than the Controller table.
            objUtility.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Download\Visitor Card", "Download Utility", "Download visitor card filter by access level")
            objUtility = Nothing

            Dim SQL1 As String = "Select * from VisitorDetails Where CardNo >= @StartCardNo AND CardNo <= @EndCardNo"

            Dim DBConnection As SqlConnection = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            Dim DBCommand As SqlDataAdapter = New SqlDataAdapter(SQL1, DBConnection)
            DBCommand.SelectCommand.Parameters.AddWithValue("@StartCardNo", Session("StartCardNo") & "")
            DBCommand.SelectCommand.Parameters.AddWithValue("@EndCardNo", Session("EndCardNo") & "")
            Dim DBSet As DataSet = New DataSet
            DBCommand.Fill(DBSet, "Card")

            ' Rows are chosen by access number, inclusive. A controller tag that appears in
            ' several rows inside the range is probed and sent every card once per row. The access
            ' number only selects which controllers are visited; the cards sent are not filtered
            ' by it.
            Dim SQL2 As String = "Select * , Cast(AccessNoCardDBTmp as Int) from AccessNoTmptbl Where AccessNoCardDBTmp >= @From AND AccessNoCardDBTmp <= @To"
            Dim DBCommand2 As SqlDataAdapter = New SqlDataAdapter(SQL2, DBConnection)
            DBCommand2.SelectCommand.Parameters.AddWithValue("@From", CInt(Session("From")))
            DBCommand2.SelectCommand.Parameters.AddWithValue("@To", CInt(Session("To")))
            DBCommand2.Fill(DBSet, "Controller")
            If DBSet.Tables("Controller").Rows.Count <> 0 Then
                For j As Integer = 0 To DBSet.Tables("Controller").Rows.Count - 1

                    Dim ReplyMsg As String = ""
                    Dim status As Integer = 0
                    Dim flag As Boolean = False
                    Dim CardTime As TorteRix.DateTimeStruct

                    controller = DBSet.Tables("Controller").Rows(j)("AccessControllerTmp").ToString
                    ' GetDoorIDByTag and GetIPByTag resolve the tag once per row. Their results
                    ' address every call to this controller.
                    Dim DoorID As String = GetDoorIDByTag(DBSet.Tables("Controller").Rows(j)("AccessControllerTmp").ToString)
                    Dim IpAddress As String = GetIPByTag(DBSet.Tables("Controller").Rows(j)("AccessControllerTmp").ToString)
                    Try
                        progress = Me.GetLocalResourceObject("String90").ToString & " : " & controller & "(" & DBSet.Tables("Controller").Rows(j)("Controller_01").ToString & ")"
                    Catch ex As Exception

                    End Try

                    ' Same probe as in the controller branch, addressed by the looked-up values.
                    status = FalcoCmd.FalcoGetDateTime(IpAddress, 2003, DoorID, CardTime, ReplyMsg)

                    If status <> 0 Then
                        flag = False
                    Else
                        flag = True
                    End If

                    If flag = True Then

                        Dim cardval As Integer
                        Dim intcardno As Integer

                        For i As Integer = 0 To DBSet.Tables("Card").Rows.Count - 1
                            Select Case cmd
                                Case "VIC", "VUC" 'insert visitor card to controller
                                    ' Same card number conversion as in the controller branch.
                                    If Val(DBSet.Tables("Card").Rows(i)("CardNo").ToString) > Integer.MaxValue Then
                                        Dim tmp64 As Int64 = Val(DBSet.Tables("Card").Rows(i)("CardNo").ToString)
                                        cardval = BitConverter.ToInt32(BitConverter.GetBytes(tmp64), 0)
                                    Else
                                        cardval = Val(DBSet.Tables("Card").Rows(i)("CardNo").ToString)
                                    End If

                                    Dim vcard As TorteRix.VisitorCardDbStruct
                                    vcard.CardNo = cardval
                                    vcard.PinNo = Val(DBSet.Tables("Card").Rows(i)("PinCardNo").ToString)
                                    vcard.AccessTimeZone = Val(GetAccessLevelTZ(controller, DBSet.Tables("Card").Rows(i)("AccessLevel").ToString))
                                    ' Here controller is the AccessControllerTmp tag, and it is
                                    ' passed to both the access level and lift level lookups.
                                    vcard.LiftAccessLvl = GetLiftAccessLevelTZ(controller, DBSet.Tables("Card").Rows(i)("VisitorDetails_01").ToString)
                                    vcard.Year = Format(CDate(DBSet.Tables("Card").Rows(i)("ExpiryDate")).Year, "0000")
                                    vcard.Mon = Format(CDate(DBSet.Tables("Card").Rows(i)("ExpiryDate")).Month, "00")
                                    vcard.Day = Format(CDate(DBSet.Tables("Card").Rows(i)("ExpiryDate")).Day, "00")
                                    vcard.Hour = Format(CDate(DBSet.Tables("Card").Rows(i)("ExpiryDate")), "HH")
                                    vcard.Min = Format(CDate(DBSet.Tables("Card").Rows(i)("ExpiryDate")).Minute, "00")

                                    ' The door and address strings are passed as they are, where
                                    ' the other branches pass Val of Controller_02.
                                    status = FalcoCmd.FalcoQuickClearVisitorCardDb(IpAddress, "2003", DoorID, cardval, ReplyMsg)
                                    status = FalcoCmd.FalcoQuickSetVisitorCardDb(IpAddress, "2003", DoorID, vcard, ReplyMsg)

                                    If status <> 0 Then
                                        dr = dt.NewRow
                                        dr("Log") = Me.GetLocalResourceObject("String23").ToString & DBSet.Tables("Card").Rows(i)("CardNo").ToString & " to controller " & DBSet.Tables("Controller").Rows(j)("AccessControllerTmp").ToString
                                        dr("Status") = Me.GetLocalResourceObject("String6").ToString
                                        dt.Rows.Add(dr)
                                    Else
                                        dr = dt.NewRow
                                        dr("Log") = Me.GetLocalResourceObject("String24").ToString & DBSet.Tables("Card").Rows(i)("CardNo").ToString & " to controller " & DBSet.Tables("Controller").Rows(j)("AccessControllerTmp").ToString
                                        dr("Status") = Me.GetLocalResourceObject("String8").ToString
                                        dt.Rows.Add(dr)
                                    End If

                                Case "VDC"  'delete visitor card from controller

                                    If Val(DBSet.Tables("Card").Rows(i)("CardNo").ToString) > Integer.MaxValue Then
                                        Dim tmp64 As Int64 = Val(DBSet.Tables("Card").Rows(i)("CardNo").ToString)
                                        intcardno = BitConverter.ToInt32(BitConverter.GetBytes(tmp64), 0)
                                    Else
                                        intcardno = Val(DBSet.Tables("Card").Rows(i)("CardNo").ToString)
                                    End If

                                    status = FalcoCmd.FalcoQuickClearCardDb(IpAddress, "2003", DoorID, intcardno, ReplyMsg)
                                    status = FalcoCmd.FalcoQuickClearVisitorCardDb(IpAddress, "2003", DoorID, intcardno, ReplyMsg)

                                    If status <> 0 Then
                                        dr = dt.NewRow
                                        dr("Log") = Me.GetLocalResourceObject("String27").ToString & DBSet.Tables("Card").Rows(i)("CardNo").ToString & " at controller " & DBSet.Tables("Controller").Rows(j)("AccessControllerTmp").ToString
                                        dr("Status") = Me.GetLocalResourceObject("String6").ToString
                                        dt.Rows.Add(dr)
                                    Else
                                        dr = dt.NewRow
                                        dr("Log") = Me.GetLocalResourceObject("String28").ToString & DBSet.Tables("Card").Rows(i)("CardNo").ToString & " at controller " & DBSet.Tables("Controller").Rows(j)("AccessControllerTmp").ToString
                                        dr("Status") = Me.GetLocalResourceObject("String8").ToString
                                        dt.Rows.Add(dr)
                                    End If
                            End Select
                        Next
                    Else
                        dr = dt.NewRow
                        ' The failure row names the AccessControllerTmp tag.
                        dr("Log") = Me.GetLocalResourceObject("String9").ToString & DBSet.Tables("Controller").Rows(j)("AccessControllerTmp").ToString & ""
                        dr("Status") = Me.GetLocalResourceObject("String6").ToString
                        dt.Rows.Add(dr)
                    End If
                Next
            End If
            DBConnection.Close()
        ElseIf Session("GroupBy") = "" Then
            Dim objUtility2 As Utility
            objUtility2 = New Utility
            ' Unlike the query parameters, ToString here throws if either card-number session
            ' value is missing, before any database work.
            objUtility2.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Download\Visitor Card", "Download Utility", "Download visitor card from " & Session("StartCardNo").ToString & " to " & Session("EndCardNo").ToString)
            objUtility2 = Nothing

            Dim SQL1 As String = "Select * from VisitorDetails Where CardNo >= @StartCardNo AND CardNo <= @EndCardNo"

            Dim DBConnection As SqlConnection = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            Dim DBCommand As SqlDataAdapter = New SqlDataAdapter(SQL1, DBConnection)
            DBCommand.SelectCommand.Parameters.AddWithValue("@StartCardNo", Session("StartCardNo") & "")
            DBCommand.SelectCommand.Parameters.AddWithValue("@EndCardNo", Session("EndCardNo") & "")
            Dim DBSet As DataSet = New DataSet
            DBCommand.Fill(DBSet, "Card")

            ' AccessLevel stays "" unless a single existing card is selected.
            Dim AccessLevel As String = ""
            ' A single-card range narrows the controllers to those linked in AccessNoTmptbl to
            ' that card's access level. With start and end both "1001" and an AccessLevel of "5",
            ' only controllers whose tag has a row with access number 5 are visited. A missing
            ' card or a wider range visits every controller.
            If Session("StartCardNo").ToString = Session("EndCardNo") Then
                If DBSet.Tables("Card").Rows.Count <> 0 Then
                    AccessLevel = DBSet.Tables("Card").Rows(0)("AccessLevel").ToString
                    SQL1 = "select * from Controller inner join AccessNoTmptbl on Controller.TagName = AccessNoTmptbl.AccessControllerTmp where AccessNoTmptbl.AccessNoCardDBTmp = @AccessLevel"
                Else
                    SQL1 = "Select * from Controller"
                End If
            Else
                SQL1 = "Select * from Controller"
            End If


            Dim DBCommand2 As SqlDataAdapter = New SqlDataAdapter(SQL1, DBConnection)
            ' The parameter is added in every case. When SQL1 is the plain Controller query it is
            ' not referenced, and AccessLevel stays "".
            DBCommand2.SelectCommand.Parameters.AddWithValue("@AccessLevel", AccessLevel)
            DBCommand2.Fill(DBSet, "Controller")
            If DBSet.Tables("Controller").Rows.Count <> 0 Then
                For j As Integer = 0 To DBSet.Tables("Controller").Rows.Count - 1

                    Dim ReplyMsg As String = ""
                    Dim status As Integer = 0
                    Dim flag As Boolean = False
                    Dim CardTime As TorteRix.DateTimeStruct

                    ' In this branch the loop reads TagName, Controller_01 and Controller_02 from
                    ' either the Controller table or the join result.
                    controller = DBSet.Tables("Controller").Rows(j)("TagName").ToString
                    Try
                        progress = Me.GetLocalResourceObject("String90").ToString & " : " & controller & "(" & DBSet.Tables("Controller").Rows(j)("Controller_01").ToString & ")"
                    Catch ex As Exception

                    End Try

                    status = FalcoCmd.FalcoGetDateTime(DBSet.Tables("Controller").Rows(j)("Controller_01").ToString, 2003, DBSet.Tables("Controller").Rows(j)("Controller_02").ToString, CardTime, ReplyMsg)

                    If status <> 0 Then
                        flag = False
                    Else
                        flag = True
                    End If

                    If flag = True Then

                        Dim cardval As Integer
                        Dim intcardno As Integer

                        For i As Integer = 0 To DBSet.Tables("Card").Rows.Count - 1
                            Select Case cmd
                                Case "VIC", "VUC" 'insert visitor card to controller
                                    If Val(DBSet.Tables("Card").Rows(i)("CardNo").ToString) > Integer.MaxValue Then
                                        Dim tmp64 As Int64 = Val(DBSet.Tables("Card").Rows(i)("CardNo").ToString)
                                        cardval = BitConverter.ToInt32(BitConverter.GetBytes(tmp64), 0)
                                    Else
                                        cardval = Val(DBSet.Tables("Card").Rows(i)("CardNo").ToString)
                                    End If

                                    Dim vcard As TorteRix.VisitorCardDbStruct
                                    vcard.CardNo = cardval
                                    vcard.PinNo = Val(DBSet.Tables("Card").Rows(i)("PinCardNo").ToString)
                                    vcard.AccessTimeZone = Val(GetAccessLevelTZ(controller, DBSet.Tables("Card").Rows(i)("AccessLevel").ToString))
                                    vcard.LiftAccessLvl = GetLiftAccessLevelTZ(controller, DBSet.Tables("Card").Rows(i)("VisitorDetails_01").ToString)
                                    vcard.Year = Format(CDate(DBSet.Tables("Card").Rows(i)("ExpiryDate")).Year, "0000")
                                    vcard.Mon = Format(CDate(DBSet.Tables("Card").Rows(i)("ExpiryDate")).Month, "00")
                                    vcard.Day = Format(CDate(DBSet.Tables("Card").Rows(i)("ExpiryDate")).Day, "00")
                                    vcard.Hour = Format(CDate(DBSet.Tables("Card").Rows(i)("ExpiryDate")), "HH")
                                    vcard.Min = Format(CDate(DBSet.Tables("Card").Rows(i)("ExpiryDate")).Minute, "00")

                                    status = FalcoCmd.FalcoQuickClearVisitorCardDb(DBSet.Tables("Controller").Rows(j)("Controller_01").ToString, "2003", Val(DBSet.Tables("Controller").Rows(j)("Controller_02").ToString), cardval, ReplyMsg)
                                    status = FalcoCmd.FalcoQuickSetVisitorCardDb(DBSet.Tables("Controller").Rows(j)("Controller_01").ToString, "2003", Val(DBSet.Tables("Controller").Rows(j)("Controller_02").ToString), vcard, ReplyMsg)

                                    If status <> 0 Then
                                        dr = dt.NewRow
                                        ' Insert messages in this branch use String25 and String26
                                        ' instead of String23 and String24. The Status texts are
                                        ' the same.
                                        dr("Log") = Me.GetLocalResourceObject("String25").ToString & DBSet.Tables("Card").Rows(i)("CardNo").ToString & " to controller " & DBSet.Tables("Controller").Rows(j)("TagName").ToString
                                        dr("Status") = Me.GetLocalResourceObject("String6").ToString
                                        dt.Rows.Add(dr)
                                    Else
                                        dr = dt.NewRow
                                        dr("Log") = Me.GetLocalResourceObject("String26").ToString & DBSet.Tables("Card").Rows(i)("CardNo").ToString & " to controller " & DBSet.Tables("Controller").Rows(j)("TagName").ToString
                                        dr("Status") = Me.GetLocalResourceObject("String8").ToString
                                        dt.Rows.Add(dr)
                                    End If

                                Case "VDC" 'delete visitor card from controller
                                    If Val(DBSet.Tables("Card").Rows(i)("CardNo").ToString) > Integer.MaxValue Then
                                        Dim tmp64 As Int64 = Val(DBSet.Tables("Card").Rows(i)("CardNo").ToString)
                                        intcardno = BitConverter.ToInt32(BitConverter.GetBytes(tmp64), 0)
                                    Else
                                        intcardno = Val(DBSet.Tables("Card").Rows(i)("CardNo").ToString)
                                    End If

                                    status = FalcoCmd.FalcoQuickClearCardDb(DBSet.Tables("Controller").Rows(j)("Controller_01").ToString, "2003", Val(DBSet.Tables("Controller").Rows(j)("Controller_02").ToString), intcardno, ReplyMsg)
                                    status = FalcoCmd.FalcoQuickClearVisitorCardDb(DBSet.Tables("Controller").Rows(j)("Controller_01").ToString, "2003", Val(DBSet.Tables("Controller").Rows(j)("Controller_02").ToString), intcardno, ReplyMsg)

                                    If status <> 0 Then
                                        dr = dt.NewRow
                                        dr("Log") = Me.GetLocalResourceObject("String27").ToString & DBSet.Tables("Card").Rows(i)("CardNo").ToString & " at controller " & DBSet.Tables("Controller").Rows(j)("TagName").ToString
                                        dr("Status") = Me.GetLocalResourceObject("String6").ToString
                                        dt.Rows.Add(dr)
                                    Else
                                        dr = dt.NewRow
                                        dr("Log") = Me.GetLocalResourceObject("String28").ToString & DBSet.Tables("Card").Rows(i)("CardNo").ToString & " at controller " & DBSet.Tables("Controller").Rows(j)("TagName").ToString
                                        dr("Status") = Me.GetLocalResourceObject("String8").ToString
                                        dt.Rows.Add(dr)
                                    End If
                            End Select
                        Next
                    Else
                        dr = dt.NewRow
                        dr("Log") = Me.GetLocalResourceObject("String9").ToString & DBSet.Tables("Controller").Rows(j)("TagName").ToString & ""
                        dr("Status") = Me.GetLocalResourceObject("String6").ToString
                        dt.Rows.Add(dr)
                    End If
                Next
            End If
            DBConnection.Close()
        End If

        Finally
        ' The COM proxy is released once, after every branch. FalcoCmd must not be used after this
        ' line.
        Marshal.ReleaseComObject(FalcoCmd)
        End Try

        ' Reached only when no exception occurred. The table replaces any earlier DResult, and an
        ' unmatched GroupBy stores it with no rows.
        Session("DResult") = dt

    End Sub

#End Region

End Class
