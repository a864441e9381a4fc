' Pushes one temporary card, read from CardDB by the session's OriCardNo, to every controller row
' with Status=1, and stores a per-controller result table in Session("DResult"). Each controller
' is first probed with a date/time request. Offline controllers get a log row. Online ones get the
' card cleared and rewritten, in either the standard record or the 64-bit record with expiry,
' depending on the NormalCardExpiryDate setting. Username, OriCardNo and TempAccessLevel must
' already be in session, and the cmd argument decides which access level is written.
Imports System.Drawing
Imports System.Drawing.Color
Imports System.Data.SqlClient
Imports System.Math
Imports TorteRix
Imports DevExpress.Web
Imports DevExpress.Web.Data
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports DevExpress.Export
Imports DevExpress.XtraPrinting
Imports System.Text

Partial Class DownloadStatus
    Inherits System.Web.UI.Page

#Region "Function"

    ''' <summary>
    ''' When cmd is "CDTC" the card's own AccessLevel column is sent; any other value sends
    ''' Session("TempAccessLevel") instead, in both record layouts.
    ''' </summary>
    Protected Sub TempCardAccessCommand(ByVal cmd As String)
        Dim objFalco As New FalcoCommandClientClass
        Dim ReturnMessage As String
        Dim dr As DataRow
        ' Rows here carry a localized Log message and Status text. Offline controllers and failed
        ' writes add rows, and in the 64-bit layout successful writes add rows too.
        Dim dt As New DataTable("DResult")
        dt.Columns.Add("Log", GetType(String))
        dt.Columns.Add("Status", GetType(String))
        Try
        Dim sSQLstr As String
        Dim sConn As SqlConnection
        Dim CardDataAdaptor, ControllerDataAdaptor As SqlDataAdapter
        Dim CardDs As DataSet
        Dim rcnt As Integer
        Dim dbStatus As String
        Dim ControllerStatus As Integer
        Dim ControllerOnline As Boolean
        Dim Mode As String
        Dim CardDB As CardDbStruct
        Dim CardDB_64 As CardDB64Struct
        Dim ControllerTime As DateTimeStruct

        Dim Utility As New Utility
        ' The audit entry is written before any database or controller work, so it is recorded
        ' even if the download then fails; a missing Username or OriCardNo in session throws here
        ' before anything is sent.
        Utility.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Download\Card", "Download Utility", "Download Temporary Card No " + Session("OriCardNo").ToString + " to All Controller")
        Utility = Nothing

        'Get card db information and load card information to dataset
        sSQLstr = "SELECT CardNo,Status,PinCardNo,AccessLevel,DualCardGroup,Name," & _
                "Title,BirthDate,HireDate,Address,City,Region,PostalCode,Country,HomePhone," & _
                "Extension,Notes,DepartmentID_,EmployeeSystemID,TitleOfCourtesy,AlarmCard,BypassAP,ReportMode,LiftID,GTCard,CardDB_01,NonExpired,ExpiryDate " & _
                "FROM CardDB Where CardNo = @CardNo"

        ' Both adapters share this one connection; each Fill opens it if closed and closes it
        ' again afterwards.
        sConn = New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        CardDataAdaptor = New SqlDataAdapter(sSQLstr, sConn)
        ' If no CardDB row matches, the Card table is empty, so online controllers get no write
        ' and no log row at all.
        CardDataAdaptor.SelectCommand.Parameters.AddWithValue("@CardNo", Session("OriCardNo").ToString())
        CardDs = New DataSet
        CardDataAdaptor.Fill(CardDs, "Card")

        'Get controller db information and load controller information to dataset
        sSQLstr = "Select * from Controller where Status=1"
        ControllerDataAdaptor = New SqlDataAdapter(sSQLstr, sConn)
        ' Both result sets go into the same DataSet, as the "Card" and "Controller" tables, and
        ' all later lookups read from them.
        ControllerDataAdaptor.Fill(CardDs, "Controller")

        'write card to online controller only
        If CardDs.Tables("Controller").Rows.Count <> 0 Then
            For rcnt = 0 To CardDs.Tables("Controller").Rows.Count - 1

                ' Reset per controller so a previous controller's status cannot carry over into
                ' this one's online test.
                dbStatus = ""
                ControllerStatus = 0
                ControllerOnline = False

                Try
                    ' Wrapped so that a missing resource string, which would make ToString throw,
                    ' only skips the progress text and never stops the download.
                    progress = GetLocalResourceObject("String90").ToString() & " : " & CardDs.Tables("Controller").Rows(rcnt)("TagName").ToString() & "(" & CardDs.Tables("Controller").Rows(rcnt)("Controller_01").ToString() & ")"
                Catch ex As Exception
                End Try

                ' This call serves as the online probe: a zero return means the controller
                ' answered, any other value marks it offline for this pass.
                ControllerStatus = objFalco.FalcoGetDateTime(CardDs.Tables("Controller").Rows(rcnt)("Controller_01").ToString, 2003, CardDs.Tables("Controller").Rows(rcnt)("Controller_02").ToString, ControllerTime, dbStatus)

                If ControllerStatus <> 0 Then
                    ControllerOnline = False
                Else
                    ControllerOnline = True
                End If

                If ControllerOnline = True Then
                    ' Read once per online controller and only used when cmd is not "CDTC".
                    Dim AccessLv As String = Session("TempAccessLevel")

                    For CardRcnt As Long = 0 To CardDs.Tables("Card").Rows.Count - 1

                        Dim CardNo As Integer
                        ' Numbers above Int32.MaxValue keep only their low four bytes,
                        ' reinterpreted as a signed value; for example 3000000000 becomes
                        ' 3000000000 - 4294967296 = -1294967296 on a little-endian machine.
                        If Val(Session("OriCardNo")) > Integer.MaxValue Then
                            Dim l As Long = Val(Session("OriCardNo"))
                            CardNo = BitConverter.ToInt32(BitConverter.GetBytes(l), 0)
                        Else
                            CardNo = Val(Session("OriCardNo"))
                        End If

                        ' The check ignores case; any value other than "NO", including a missing
                        ' setting, selects the 64-bit layout below.
                        If UCase(System.Configuration.ConfigurationManager.AppSettings("NormalCardExpiryDate")) = "NO" Then
                            CardDB.CardNo = CardNo
                            CardDB.PinNo = Val(CardDs.Tables("Card").Rows(CardRcnt)("PinCardNo").ToString())
                            CardDB.DualCardGID = Val(CardDs.Tables("Card").Rows(CardRcnt)("DualCardGroup").ToString())
                            ' An inactive card is still written, but with access time zone 0.
                            If CardDs.Tables("Card").Rows(CardRcnt)("Status") = True Then
                                If cmd = "CDTC" Then
                                    CardDB.AccessTimeZone = GetAccessLevelTZ(CardDs.Tables("Controller").Rows(rcnt)("TagName").ToString(), CardDs.Tables("Card").Rows(CardRcnt)("AccessLevel").ToString())
                                Else
                                    CardDB.AccessTimeZone = GetAccessLevelTZ(CardDs.Tables("Controller").Rows(rcnt)("TagName").ToString(), AccessLv)
                                End If
                            Else
                                CardDB.AccessTimeZone = 0
                            End If
                            ' The lift level comes from the card's CardDB_01 column, looked up
                            ' against this controller's TagName.
                            CardDB.LiftAccessLvl = GetLiftAccessLevelTZ(CardDs.Tables("Controller").Rows(rcnt)("TagName").ToString(), CardDs.Tables("Card").Rows(CardRcnt)("CardDB_01").ToString())

                            ' Builds an eight-character string: a leading 0, the alarm flag, the
                            ' bypass flag, then five zeros; for example alarm set and bypass clear
                            ' gives "01000000".
                            Mode = "0" & IIf(CBool(CardDs.Tables("Card").Rows(CardRcnt)("AlarmCard").ToString()), "1", "0") & _
                                    IIf(CBool(CardDs.Tables("Card").Rows(CardRcnt)("BypassAP").ToString()), "1", "0") & "0" & "0" & "0" & _
                                    "0" & "0"

                            CardDB.Mode = Bin_To_Dec(Mode)

                            Try
                                progress = GetLocalResourceObject("String91").ToString() & " : " & CardDs.Tables("Card").Rows(CardRcnt)("CardNo").ToString()
                            Catch ex As Exception
                            End Try
                            ' Clear card for employee card
                            ControllerStatus = objFalco.FalcoQuickClearCardDb(CardDs.Tables("Controller").Rows(rcnt)("Controller_01").ToString(), "2003", Val(CardDs.Tables("Controller").Rows(rcnt)("Controller_02").ToString()), CardNo, dbStatus)
                            ' Clear card for visitor card
                            ControllerStatus = objFalco.FalcoQuickClearVisitorCardDb(CardDs.Tables("Controller").Rows(rcnt)("Controller_01").ToString(), "2003", Val(CardDs.Tables("Controller").Rows(rcnt)("Controller_02").ToString()), CardNo, dbStatus)
                            ' The status codes from the two clear calls above are overwritten
                            ' here, so only this write decides whether a failure row is logged; in
                            ' this layout a successful write adds no row.
                            ControllerStatus = objFalco.FalcoQuickSetCardDb(CardDs.Tables("Controller").Rows(rcnt)("Controller_01").ToString(), "2003", Val(CardDs.Tables("Controller").Rows(rcnt)("Controller_02").ToString()), CardDB, dbStatus)
                            If ControllerStatus <> 0 Then
                                dr = dt.NewRow
                                dr("Log") = GetLocalResourceObject("String23").ToString() & CardDs.Tables("Card").Rows(CardRcnt)("CardNo").ToString() & " to controller " & CardDs.Tables("Controller").Rows(rcnt)("TagName").ToString()
                                dr("Status") = GetLocalResourceObject("String6").ToString()
                                dt.Rows.Add(dr)
                            End If
                        Else
                            ' In the 64-bit layout the whole 32-bit number goes into the second
                            ' segment and the first segment is zero.
                            CardDB_64.CardType = 0  ' Format the credential card type
                            CardDB_64.CardNoSeg1 = 0
                            CardDB_64.CardNoSeg2 = CardNo
                            CardDB_64.PinNo = Val(CardDs.Tables("Card").Rows(CardRcnt)("PinCardNo").ToString())
                            CardDB_64.DualCardGID = Val(CardDs.Tables("Card").Rows(CardRcnt)("DualCardGroup").ToString())
                            If CardDs.Tables("Card").Rows(CardRcnt)("Status") = True Then
                                If cmd = "CDTC" Then
                                    CardDB_64.AccessTimeZone = GetAccessLevelTZ(CardDs.Tables("Controller").Rows(rcnt)("TagName").ToString(), CardDs.Tables("Card").Rows(CardRcnt)("AccessLevel").ToString())
                                Else
                                    CardDB_64.AccessTimeZone = GetAccessLevelTZ(CardDs.Tables("Controller").Rows(rcnt)("TagName").ToString(), AccessLv)
                                End If
                            Else
                                CardDB_64.AccessTimeZone = 0
                            End If
                            CardDB_64.LiftAccessLvl = GetLiftAccessLevelTZ(CardDs.Tables("Controller").Rows(rcnt)("TagName").ToString(), CardDs.Tables("Card").Rows(CardRcnt)("CardDB_01").ToString())

                            Mode = "0" & IIf(CBool(CardDs.Tables("Card").Rows(CardRcnt)("AlarmCard").ToString()), "1", "0") & _
                                    IIf(CBool(CardDs.Tables("Card").Rows(CardRcnt)("BypassAP").ToString()), "1", "0") & "0" & "0" & "0" & _
                                    "0" & "0"


                            CardDB_64.Mode = Bin_To_Dec(Mode)

                            ' For a non-expiring card, 65535 is reinterpreted through its first
                            ' two bytes as Int16, giving -1, and day and month are set to 255.
                            If CardDs.Tables("Card").Rows(CardRcnt)("NonExpired") = True Then
                                CardDB_64.Year = BitConverter.ToInt16(BitConverter.GetBytes(65535), 0)
                                CardDB_64.Day = Byte.MaxValue
                                CardDB_64.Mon = Byte.MaxValue
                            Else
                                ' Format yields padded text that is converted back to a number on
                                ' assignment, so the padding has no effect; an expiry on month 3,
                                ' day 7 stores Mon 3 and Day 7.
                                CardDB_64.Year = Format(CDate(CardDs.Tables("Card").Rows(CardRcnt)("ExpiryDate")).Year, "0000")
                                CardDB_64.Mon = Format(CDate(CardDs.Tables("Card").Rows(CardRcnt)("ExpiryDate")).Month, "00")
                                CardDB_64.Day = Format(CDate(CardDs.Tables("Card").Rows(CardRcnt)("ExpiryDate")).Day, "00")
                            End If

                            ' Clear card for employee card
                            ControllerStatus = objFalco.FalcoQuickClearCardDb(CardDs.Tables("Controller").Rows(rcnt)("Controller_01").ToString(), "2003", Val(CardDs.Tables("Controller").Rows(rcnt)("Controller_02").ToString), CardNo, dbStatus)
                            ' Only the employee entry is cleared in this layout before the 64-bit
                            ' write. The resulting code alone picks the failure or success row.
                            ControllerStatus = objFalco.FalcoSetCardDb64(CardDs.Tables("Controller").Rows(rcnt)("Controller_01").ToString(), "2003", Val(CardDs.Tables("Controller").Rows(rcnt)("Controller_02").ToString()), CardDB_64, dbStatus)
                            If ControllerStatus <> 0 Then
                                dr = dt.NewRow
                                ' The message uses the session card number rather than the row's
                                ' CardNo, so a number over Int32.MaxValue appears as entered, not
                                ' in its converted form.
                                dr("Log") = GetLocalResourceObject("String23").ToString() & Session("OriCardNo") & " to controller " & CardDs.Tables("Controller").Rows(rcnt)("TagName").ToString()
                                dr("Status") = GetLocalResourceObject("String6").ToString()
                                dt.Rows.Add(dr)
                            Else
                                dr = dt.NewRow
                                dr("Log") = GetLocalResourceObject("String24").ToString() & Session("OriCardNo") & " to controller " & CardDs.Tables("Controller").Rows(rcnt)("TagName").ToString()
                                dr("Status") = GetLocalResourceObject("String8").ToString()
                                dt.Rows.Add(dr)
                            End If
                        End If
                    Next
                Else
                    'write offline controller caption to datatable
                    dr = dt.NewRow
                    ' (fix bugs) replace controller name to controller tag name, due to tag name is enhanced
                    ' (fix bugs) and may not be same as normal name, so it should refer to tag name
                    dr("Log") = Me.GetLocalResourceObject("String9").ToString + CardDs.Tables("Controller").Rows(rcnt)("TagName").ToString + ""
                    ' Offline controllers get the same Status text as failed writes, so only the
                    ' Log message tells them apart.
                    dr("Status") = GetLocalResourceObject("String6").ToString()
                    dt.Rows.Add(dr)
                End If

            Next
        End If

        ' This line is reached only when nothing above threw.
        sConn.Close()
        Finally
        ' Runs whether or not an exception occurred, so objFalco must not be used after this
        ' point.
        System.Runtime.InteropServices.Marshal.ReleaseComObject(objFalco)
        End Try

        ' Assigned after the Finally block, so an exception leaves whatever result table was
        ' already in session untouched.
        Session("DResult") = dt
    End Sub

#End Region
End Class
