' Reads card records in a number range from SQL Server, asks each selected access controller for
' its stored copy of every card, and builds a two-column log table for display. All three methods
' follow one path. They take the controller list from Session("DController") and the range from
' Session("From") and Session("To"). Each controller is first probed with a date-time request. For
' each controller that answers, a connection is opened, the matching rows are read, and one
' per-card query is sent through a single FalcoCommandClient. Every outcome becomes a Log/Status
' row in a DataTable stored in Session("DResult"), so those session values must be set before any
' method runs.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Configuration
Imports DevExpress.Web.ASPxEditors
Imports DevExpress.Web.ASPxGridView
Imports TorteRix

Partial Public Class UploadStatus
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Builds the user card report with FalcoQuickGetCardDb. A card the controller returns with
    ''' access time zone 255 gives no row and is not counted. A failed read gives an error row whose
    ''' status is the localized String49.
    ''' </summary>
    Protected Sub UploadUserCard() 'For BW
        ' Every controller in the list is addressed on this same port; only IP and DOORID change
        ' from row to row.
        Const ControllerPort As Integer = 2003
        Dim wfunc As Integer
        Dim ControllerList As DataTable
        Dim dr1 As DataRow
        Dim Result As New DataTable("DResult")
        Result.Columns.Add("Log", GetType(System.String))
        Result.Columns.Add("Status", GetType(System.String))
        Dim cConnectionString As String
        Dim NoOfCard() As Integer
        Dim NoOfFPrint() As Integer
        Dim No As Integer = 0
        Dim vpinNo As String
        Dim Ver As Integer
        Dim FPC As Integer
        Dim b1P1() As Byte, b1P2() As Byte, b2P1() As Byte, b2P2() As Byte, b3P1() As Byte, b3P2() As Byte
        Dim lgFinger1() As Byte, lgPerson1() As Byte, lgFinger2() As Byte, lgPerson2() As Byte, lgFinger3() As Byte, lgPerson3() As Byte
        Dim cHour As Integer
        Dim cMinute As Integer
        Dim cSecond As Integer
        Dim cDay As Integer
        Dim cMonth As Integer
        Dim cYear As Integer
        Dim HasFPrint() As Byte
        Dim cmd1 As SqlCommand, rs1 As SqlDataReader
        Dim query1 As String
        Dim cNetFalco As New FalcoCommandClient
        Dim Result1 As Integer = 0
        Dim DateTime As DateTimeStruct
        Dim MessageDetail As String = ""
        Dim PinCardNo As Integer

        Dim CredentialId As String
        Dim dr_connected As Boolean = False

        ' Expected to be a DataTable with at least the IP, TagName and DOORID columns. A missing
        ' entry makes the loop raise NullReferenceException, and the Finally still releases the
        ' client.
        ControllerList = Session("DController")

        Try
        For a As Integer = 0 To ControllerList.Rows.Count - 1       ' RA.controller
            Dim ControllerIP As String
            Dim ControllerName As String
            ControllerIP = ControllerList.Rows(a).Item("IP")
            ControllerName = ControllerList.Rows(a).Item("TagName")
            Try
                ' Updates the page-level progress text. Any exception here, such as a missing
                ' resource key, is swallowed so the upload carries on.
                progress = Me.GetLocalResourceObject("String90").ToString + " : " & ControllerList.Rows(a).Item("TagName") & "(" & ControllerIP & ")" 'GetDateTime
            Catch ex As Exception

            End Try

            ' The date-time read serves only as a reachability probe: the returned DateTime is not
            ' used, and a zero result code means the controller answered.
            Result1 = cNetFalco.FalcoGetDateTime(ControllerIP, ControllerPort, Val(ControllerList.Rows(a).Item("DOORID")), DateTime, MessageDetail)
            If (Result1 <> 0) Then
                dr_connected = False
            Else
                dr_connected = True
            End If


            ' Only reachable controllers cost a database round trip. An unreachable one gets a
            ' single failure row from the Else branch instead of one row per card.
            If dr_connected = True Then
                Dim cn As SqlConnection
                Dim cmd As SqlCommand
                Dim rs As SqlDataReader
                Dim TZ As Object
                Dim From As String
                Dim strTo As String
                Dim query As String

                ' Each reachable controller gets its own connection and runs the same query, so
                ' the card range is read again for every controller.
                cn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
                cn.Open()

                TZ = New TimezoneStruct

                From = Session("From")
                strTo = Session("To")

                query = "SELECT CardNo,PinCardNo,AccessLevel,Name,Title,BirthDate,HireDate,Address,City,Region,PostalCode,Country,HomePhone,Extension,Notes,DepartmentID_,EmployeeSystemID,TitleOfCourtesy,AlarmCard,ReportMode,LiftID,GTCard,CardDB_01 FROM CardDB Where CardNo >= @From AND CardNo <= @To"
                cmd = New SqlCommand(query, cn)
                ' Concatenating with "" turns a missing session value into a String parameter
                ' rather than Nothing.
                cmd.Parameters.AddWithValue("@From", From & "")
                cmd.Parameters.AddWithValue("@To", strTo & "")
                Try
                rs = cmd.ExecuteReader()
                While rs.Read = True
                    Dim Card As Integer
                    ' Card numbers above Int32.MaxValue are folded into the Int32 that the
                    ' controller call takes by keeping the low four bytes of the Int64. Example:
                    ' 3000000000 is 0xB2D05E00, so Card becomes 3000000000 − 4294967296 =
                    ' −1294967296. Values up to 4294967295 map one-to-one this way; larger ones
                    ' lose their high bytes.
                    If Val(rs.Item("CardNo").ToString) > 2147483647 Then
                        Dim b As Int64
                        Dim b1() As Byte
                        b = Val(rs.Item("CardNo").ToString)
                        b1 = BitConverter.GetBytes(b)
                        Card = BitConverter.ToInt32(b1, 0)
                    Else
                        ' Val stops at the first non-numeric character, so a CardNo that does not
                        ' start with digits becomes 0.
                        Card = Val(rs.Item("CardNo").ToString)
                    End If
                    Dim msg As CardDbStruct
                    Dim str As String
                    Try
                        progress = Me.GetLocalResourceObject("String91").ToString + " : " + rs.Item("CardNo").ToString 'GetCardDb
                    Catch ex As Exception

                    End Try

                    ' Reads the controller's record for this card into msg; any non-zero result
                    ' code yields the error row below. Logs show the database CardNo padded to ten
                    ' digits, e.g. 12345 as 0000012345, not the folded Card value.
                    Result1 = cNetFalco.FalcoQuickGetCardDb(ControllerIP, ControllerPort, Val(ControllerList.Rows(a).Item("DOORID")), Card, msg, MessageDetail)
                    If Result1 <> 0 Then
                        dr1 = Result.NewRow
                        dr1.Item("Log") = Me.GetLocalResourceObject("String27").ToString & Format(Val(rs.Item("CardNo").ToString), "0000000000") & " from controller : " & ControllerName
                        dr1.Item("Status") = Me.GetLocalResourceObject("String49").ToString
                        Result.Rows.Add(dr1)
                    ElseIf msg.AccessTimeZone <> 255 Then
                        ' Mode is written in binary, reparsed by Val as a decimal number and
                        ' zero-padded to eight characters, so each character position maps to one
                        ' bit counted from the top. Example: Mode 96 gives "1100000", then
                        ' 1100000, then "01100000". Substring(1,1) then reads bit 6 and
                        ' Substring(2,1) reads bit 5, and both are "1" here.
                        str = Format(Val(System.Convert.ToString(msg.Mode, 2)), "00000000")
                        dr1 = Result.NewRow
                        ' Each flag shows String53 when its character is "1" and String54
                        ' otherwise. PinNo is padded to four digits, and the time zone and lift
                        ' level to two.
                        dr1.Item("Log") = Me.GetLocalResourceObject("String28").ToString & Format(Val(rs.Item("CardNo").ToString), "0000000000") & " | " & Me.GetLocalResourceObject("String55").ToString & Format(msg.AccessTimeZone, "00") & " | " & Me.GetLocalResourceObject("String30").ToString & Format(msg.LiftAccessLvl, "00") & " | " & Me.GetLocalResourceObject("String31").ToString & Format(Val(msg.PinNo.ToString), "0000") _
                            & " | " & Me.GetLocalResourceObject("String32").ToString & IIf(str.Substring(1, 1).ToString = "1", Me.GetLocalResourceObject("String53").ToString, Me.GetLocalResourceObject("String54").ToString) & " | " _
                            & "ByPass Antipassback : " & IIf(str.Substring(2, 1).ToString = "1", Me.GetLocalResourceObject("String53").ToString, Me.GetLocalResourceObject("String54").ToString) & " | Dual Card Group :" & msg.DualCardGID
                        dr1.Item("Status") = ControllerName
                        Result.Rows.Add(dr1)
                        ' No counts only logged cards and is never reset between controllers. The
                        ' summary after a later controller therefore reports the running total
                        ' across all controllers so far.
                        No = No + 1
                    End If
                End While
                ' Two blank rows separate the summary line from the card rows in the displayed
                ' grid.
                If No > 0 Then
                    dr1 = Result.NewRow
                    dr1.Item("Log") = ""
                    dr1.Item("Status") = ""
                    Result.Rows.Add(dr1)
                    dr1 = Result.NewRow
                    dr1.Item("Log") = ""
                    dr1.Item("Status") = ""
                    Result.Rows.Add(dr1)
                    dr1 = Result.NewRow
                    dr1.Item("Log") = "Total " & No & " card uploaded ."
                    dr1.Item("Status") = ""
                    Result.Rows.Add(dr1)
                End If
                Finally
                    ' rs stays Nothing when ExecuteReader throws, so only the connection is closed
                    ' then. cn.Open sits outside this Try, so a failed open leaves nothing here to
                    ' close.
                    If rs IsNot Nothing Then rs.Close()
                    cn.Close()
                End Try
            Else
                dr1 = Result.NewRow
                ' The timestamp records when the probe failed, written in the server's current
                ' culture format.
                dr1.Item("Log") = Me.GetLocalResourceObject("String99").ToString & ControllerName & " <<" & Date.Now.ToString & ">>"
                dr1.Item("Status") = Me.GetLocalResourceObject("String49").ToString
                Result.Rows.Add(dr1)
            End If
        Next
        Finally
        ' Runs after every controller, or when the loop fails; cNetFalco must not be used after this.
        Runtime.InteropServices.Marshal.ReleaseComObject(cNetFalco)
        End Try
        ' This runs after the Finally, so if the loop throws, the exception propagates and the
        ' session keeps its previous DResult.
        Session("DResult") = Result
    End Sub
    ''' <summary>
    ''' Same flow as UploadUserCard, but each card is read with FalcoGetCardDb64 into a
    ''' CardDB64Struct. That struct adds a date and a rack access level to the logged fields, and
    ''' the summary line is built from the localized resources String87 and String88.
    ''' </summary>
    Protected Sub UploadUserCardExt()
        Const ControllerPort As Integer = 2003
        Dim wfunc As Integer
        Dim ControllerList As DataTable
        Dim dr1 As DataRow
        Dim Result As New DataTable("DResult")
        Result.Columns.Add("Log", GetType(System.String))
        Result.Columns.Add("Status", GetType(System.String))
        Dim cConnectionString As String
        Dim NoOfCard() As Integer
        Dim NoOfFPrint() As Integer
        Dim No As Integer = 0
        Dim vpinNo As String
        Dim Ver As Integer
        Dim FPC As Integer
        Dim b1P1() As Byte, b1P2() As Byte, b2P1() As Byte, b2P2() As Byte, b3P1() As Byte, b3P2() As Byte
        Dim lgFinger1() As Byte, lgPerson1() As Byte, lgFinger2() As Byte, lgPerson2() As Byte, lgFinger3() As Byte, lgPerson3() As Byte
        Dim cHour As Integer
        Dim cMinute As Integer
        Dim cSecond As Integer
        Dim cDay As Integer
        Dim cMonth As Integer
        Dim cYear As Integer
        Dim HasFPrint() As Byte
        Dim cmd1 As SqlCommand, rs1 As SqlDataReader
        Dim query1 As String
        Dim cNetFalco As New FalcoCommandClient
        Dim Result1 As Integer = 0
        Dim DateTime As DateTimeStruct
        Dim MessageDetail As String = ""
        Dim PinCardNo As Integer

        Dim CredentialId As String
        Dim dr_connected As Boolean = False

        ControllerList = Session("DController")

        Try
        For a As Integer = 0 To ControllerList.Rows.Count - 1       ' RA.controller
            Dim ControllerIP As String
            Dim ControllerName As String
            ControllerIP = ControllerList.Rows(a).Item("IP")
            ControllerName = ControllerList.Rows(a).Item("TagName")
            Try
                progress = Me.GetLocalResourceObject("String90").ToString + " : " & ControllerList.Rows(a).Item("TagName") & "(" & ControllerIP & ")" 'GetDateTime
            Catch ex As Exception

            End Try

            Result1 = cNetFalco.FalcoGetDateTime(ControllerIP, ControllerPort, Val(ControllerList.Rows(a).Item("DOORID")), DateTime, MessageDetail)
            If (Result1 <> 0) Then
                dr_connected = False
            Else
                dr_connected = True
            End If


            If dr_connected = True Then
                Dim cn As SqlConnection
                Dim cmd As SqlCommand
                Dim rs As SqlDataReader
                Dim TZ As Object
                Dim From As String
                Dim strTo As String
                Dim query As String

                cn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
                cn.Open()

                TZ = New TimezoneStruct

                From = Session("From")
                strTo = Session("To")

                query = "SELECT CardNo,PinCardNo,AccessLevel,Name,Title,BirthDate,HireDate,Address,City,Region,PostalCode,Country,HomePhone,Extension,Notes,DepartmentID_,EmployeeSystemID,TitleOfCourtesy,AlarmCard,ReportMode,LiftID,GTCard,CardDB_01 FROM CardDB Where CardNo >= @From AND CardNo <= @To"
                cmd = New SqlCommand(query, cn)
                cmd.Parameters.AddWithValue("@From", From & "")
                cmd.Parameters.AddWithValue("@To", strTo & "")
                Try
                rs = cmd.ExecuteReader()
                While rs.Read = True
                    Dim Card As Integer
                    ' Same low-four-byte folding as in UploadUserCard, so 3000000000 is sent as
                    ' −1294967296.
                    If Val(rs.Item("CardNo").ToString) > 2147483647 Then
                        Dim b As Int64
                        Dim b1() As Byte
                        b = Val(rs.Item("CardNo").ToString)
                        b1 = BitConverter.GetBytes(b)
                        Card = BitConverter.ToInt32(b1, 0)
                    Else
                        Card = Val(rs.Item("CardNo").ToString)
                    End If
                    Dim msg As CardDB64Struct
                    Dim str As String
                    Try
                        progress = Me.GetLocalResourceObject("String91").ToString + " : " + rs.Item("CardNo").ToString 'GetCardDb
                    Catch ex As Exception

                    End Try

                    ' The extra argument 0 is passed unchanged for every card; the other arguments
                    ' match the probe above.
                    Result1 = cNetFalco.FalcoGetCardDb64(ControllerIP, ControllerPort, Val(ControllerList.Rows(a).Item("DOORID")), 0, Card, msg, MessageDetail)
                    If Result1 <> 0 Then
                        dr1 = Result.NewRow
                        dr1.Item("Log") = Me.GetLocalResourceObject("String27").ToString & Format(Val(rs.Item("CardNo").ToString), "0000000000") & " from controller : " & ControllerName
                        dr1.Item("Status") = Me.GetLocalResourceObject("String49").ToString
                        Result.Rows.Add(dr1)
                    ElseIf msg.AccessTimeZone <> 255 Then
                        ' Same binary padding as in UploadUserCard. For example, Mode 6 gives
                        ' "00000110", so both flags read "0" and show String54.
                        str = Format(Val(System.Convert.ToString(msg.Mode, 2)), "00000000")
                        dr1 = Result.NewRow
                        ' After the String86 label the date is shown as day/month/year, each part
                        ' padded to two digits. The dual card group and rack access level are
                        ' appended unformatted.
                        dr1.Item("Log") = Me.GetLocalResourceObject("String28").ToString & Format(Val(rs.Item("CardNo").ToString), "0000000000") & " | " & Me.GetLocalResourceObject("String55").ToString & Format(msg.AccessTimeZone, "00") & " | " & Me.GetLocalResourceObject("String30").ToString & Format(msg.LiftAccessLvl, "00") & " | " & Me.GetLocalResourceObject("String31").ToString & Format(Val(msg.PinNo.ToString), "0000") _
                            & " | " & Me.GetLocalResourceObject("String32").ToString & IIf(str.Substring(1, 1).ToString = "1", Me.GetLocalResourceObject("String53").ToString, Me.GetLocalResourceObject("String54").ToString) & " | " _
                            & "ByPass Antipassback : " & IIf(str.Substring(2, 1).ToString = "1", Me.GetLocalResourceObject("String53").ToString, Me.GetLocalResourceObject("String54").ToString) & " | " & Me.GetLocalResourceObject("String86").ToString & Format(msg.Day, "00") & "/" & Format(msg.Mon, "00") & "/" & Format(msg.Year, "00") & " | Dual Card Group :" & msg.DualCardGID & " | Rack Access Level :" & msg.RackAccessLvl
                        dr1.Item("Status") = ControllerName
                        Result.Rows.Add(dr1)
                        No = No + 1
                    End If
                End While
                If No > 0 Then
                    dr1 = Result.NewRow
                    dr1.Item("Log") = ""
                    dr1.Item("Status") = ""
                    Result.Rows.Add(dr1)
                    dr1 = Result.NewRow
                    dr1.Item("Log") = ""
                    dr1.Item("Status") = ""
                    Result.Rows.Add(dr1)
                    dr1 = Result.NewRow
                    ' No is cumulative across controllers here as well, so each summary reports
                    ' the total so far.
                    dr1.Item("Log") = Me.GetLocalResourceObject("String87").ToString & " " & No & " " & Me.GetLocalResourceObject("String88").ToString
                    dr1.Item("Status") = ""
                    Result.Rows.Add(dr1)
                End If
                Finally
                    ' Cleanup order matches UploadUserCard: the reader first when it was opened,
                    ' then the connection.
                    If rs IsNot Nothing Then rs.Close()
                    cn.Close()
                End Try
            Else
                dr1 = Result.NewRow
                dr1.Item("Log") = Me.GetLocalResourceObject("String99").ToString & ControllerName & " <<" & Date.Now.ToString & ">>"
                dr1.Item("Status") = Me.GetLocalResourceObject("String49").ToString
                Result.Rows.Add(dr1)
            End If
        Next
        Finally
        ' Runs after every controller, or when the loop fails; cNetFalco must not be used after this.
        Runtime.InteropServices.Marshal.ReleaseComObject(cNetFalco)
        End Try
        ' Replaces the previous DResult only when the whole loop completes without an exception.
        Session("DResult") = Result
    End Sub

    ''' <summary>
    ''' Reports visitor cards from VisitorDetails using FalcoQuickGetVisitorCardDb. Unlike the user
    ''' card methods, it logs every successful read, with no time zone filter, no counter and no
    ''' summary rows.
    ''' </summary>
    Protected Sub UploadVisitorCard()
        Const ControllerPort As Integer = 2003
        Dim wfunc As Integer
        Dim ControllerList As DataTable
        Dim dr As DataRow
        Dim Result As New DataTable("DResult")
        Result.Columns.Add("Log", GetType(System.String))
        Result.Columns.Add("Status", GetType(System.String))
        Dim cNetFalco As New FalcoCommandClient
        Dim Result1 As Integer = 0
        Dim DateTime As DateTimeStruct
        Dim MessageDetail As String = ""
        Dim CredentialId As String
        Dim dr_connected As Boolean = False

        ControllerList = Session("DController")
        Try
        For a As Integer = 0 To ControllerList.Rows.Count - 1       ' RA.controller
            Dim ControllerIP As String
            Dim ControllerName As String
            ControllerIP = ControllerList.Rows(a).Item("IP")
            ControllerName = ControllerList.Rows(a).Item("TagName")
            Try
                progress = Me.GetLocalResourceObject("String90").ToString + " : " & ControllerList.Rows(a).Item("TagName") & "(" & ControllerIP & ")"
            Catch ex As Exception

            End Try

            Result1 = cNetFalco.FalcoGetDateTime(ControllerIP, ControllerPort, Val(ControllerList.Rows(a).Item("DOORID")), DateTime, MessageDetail)
            If (Result1 <> 0) Then
                dr_connected = False
            Else
                dr_connected = True
            End If

            If dr_connected = True Then
                Dim cn As SqlConnection
                Dim cmd As SqlCommand
                Dim rs As SqlDataReader
                Dim TZ As Object
                Dim From As String
                Dim strTo As String
                Dim query As String

                cn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
                cn.Open()

                TZ = New TimezoneStruct

                From = Session("From")
                strTo = Session("To")

                ' SELECT * reads every column, but only CardNo is used below.
                query = "Select * from VisitorDetails Where CardNo >= @From AND CardNo <= @To"
                cmd = New SqlCommand(query, cn)
                cmd.Parameters.AddWithValue("@From", From & "")
                cmd.Parameters.AddWithValue("@To", strTo & "")
                Try
                rs = cmd.ExecuteReader
                While rs.Read = True
                    Dim Card As Integer
                    ' Same folding of numbers above Int32.MaxValue into a signed Int32 as in the
                    ' user card methods.
                    If Val(rs.Item("CardNo").ToString) > 2147483647 Then
                        Dim b As Int64
                        Dim b1() As Byte
                        b = Val(rs.Item("CardNo").ToString)
                        b1 = BitConverter.GetBytes(b)
                        Card = BitConverter.ToInt32(b1, 0)
                    Else
                        Card = Val(rs.Item("CardNo").ToString)
                    End If
                    Dim msg As VisitorCardDbStruct
                    Try
                        progress = Me.GetLocalResourceObject("String91").ToString + " : " + rs.Item("CardNo").ToString 'GetVisitorCardDb
                    Catch ex As Exception

                    End Try

                    Result1 = cNetFalco.FalcoQuickGetVisitorCardDb(ControllerIP, ControllerPort, Val(ControllerList.Rows(a).Item("DOORID")), Card, msg, MessageDetail)
                    ' A failed read uses String33 as its prefix instead of the String27 used for
                    ' user cards.
                    If Result1 <> 0 Then
                        dr = Result.NewRow
                        dr.Item("Log") = Me.GetLocalResourceObject("String33").ToString & Format(Val(rs.Item("CardNo").ToString), "0000000000") & " from controller : " & ControllerName
                        dr.Item("Status") = Me.GetLocalResourceObject("String49").ToString
                        Result.Rows.Add(dr)
                    Else
                        dr = Result.NewRow
                        ' Besides the fields shown for user cards, this logs the card status and a
                        ' date and time. Each date and time part goes through Val and is padded to
                        ' two digits.
                        dr.Item("Log") = Me.GetLocalResourceObject("String28").ToString & Format(Val(rs.Item("CardNo").ToString), "0000000000") & " | " & Me.GetLocalResourceObject("String55").ToString & Format(msg.AccessTimeZone, "00") & " | " & Me.GetLocalResourceObject("String29").ToString & msg.CardStatus.ToString & " | " & Me.GetLocalResourceObject("String30").ToString & Format(msg.LiftAccessLvl, "00") & " | " & Me.GetLocalResourceObject("String31").ToString & Format(Val(msg.PinNo.ToString), "0000") & " | " & Me.GetLocalResourceObject("String35").ToString & Format(Val(msg.Day), "00") & "/" & Format(Val(msg.Mon), "00") & "/" & Format(Val(msg.Year), "00") & "  " & Format(Val(msg.Hour), "00") & ":" & Format(Val(msg.Min), "00")
                        dr.Item("Status") = ControllerName
                        Result.Rows.Add(dr)
                    End If
                End While
                Finally
                    If rs IsNot Nothing Then rs.Close()
                    cn.Close()
                End Try

            Else
                dr = Result.NewRow
                ' Unreachable controllers are reported the same way as in the user card methods,
                ' with String49 as status.
                dr.Item("Log") = Me.GetLocalResourceObject("String99").ToString & ControllerName & " <<" & Date.Now.ToString & ">>"
                dr.Item("Status") = Me.GetLocalResourceObject("String49").ToString
                Result.Rows.Add(dr)
            End If
        Next
        Finally
        ' Released once, after all controllers or a failure; cNetFalco must not be used after this.
        Runtime.InteropServices.Marshal.ReleaseComObject(cNetFalco)
        End Try
        ' Visitor results use the same DResult session key, so they overwrite any earlier user
        ' card results.
        Session("DResult") = Result
    End Sub
End Class
