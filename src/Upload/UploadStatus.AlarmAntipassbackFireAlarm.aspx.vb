' Reads settings and status back from each access controller listed in the session's "DController"
' table and turns the results into display rows kept in session. Each upload routine walks the
' controller rows in order. It first calls FalcoGetDateTime as a reachability check, then reads a
' parameter block only from controllers that answered, and appends localized lines to a two-column
' "Log"/"Status" table. UploadFA and UploadGAP read door parameters, while UploadAP reads alarm
' parameters and live alarm status and also fills a per-point "DPoint" table. Each routine uses
' one COM client, releases it in a Finally block, and publishes results only after every
' controller has been processed.
Option Explicit On

Imports System.Data
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports TorteRix
Imports System.Runtime.InteropServices
Imports System.Web.SessionState
Imports System.Web

Partial Public Class UploadStatus
    Inherits System.Web.UI.Page
    Implements IRequiresSessionState, IReadOnlySessionState


    ''' <summary>
    ''' Builds the door-parameter result table. A controller whose parameters are read gets a header
    ''' row, a mode line and a facility-code line; a controller that fails the probe or the
    ''' parameter read gets one row carrying the String49 status.
    ''' </summary>
    Protected Sub UploadFA()
        Dim IP As String
        Dim TagName As String

        ' The table name matches the session key it is stored under, and the "Log" and "Status"
        ' columns are the only fields each row fills.
        Dim dTable As New DataTable("DResult")

        dTable.Columns.Add("Log", GetType(String))
        dTable.Columns.Add("Status", GetType(String))

        ' One COM client serves every controller in the loop, so the release in the Finally block
        ' must stay after the loop and not inside it.
        Dim cf As New TorteRix.FalcoCommandClient
        Dim ret As Integer = 0
        Dim success As Boolean = False
        Dim sRes As String = ""
        Dim dateTime As DateTimeStruct
        ' Each controller row must supply IP, TagName and DOORID. If the session entry is missing,
        ' cn is Nothing and the loop throws before "DResult" is assigned, so the session keeps
        ' whatever result it held before.
        Dim cn As DataTable = Session("DController")
        Dim drow2 As DataRow

        Try
        For i As Integer = 0 To cn.Rows.Count - 1

            IP = cn.Rows(i)("IP")
            TagName = cn.Rows(i)("TagName")
            Try
                ' Sets the progress text to the controller's name and IP before it is queried. The
                ' empty Catch keeps a failed resource lookup from stopping the upload.
                progress = GetLocalResourceObject("String90").ToString + " : " & cn.Rows(i)("TagName") & "(" & IP & ")"
            Catch ex As Exception
            End Try

            ' Only the return code of this call is used: zero means the controller answered, and
            ' the returned dateTime is never read. Val turns DOORID into a number, so non-numeric
            ' text becomes 0.
            ret = cf.FalcoGetDateTime(IP, 2003, Val(cn.Rows(i)("DOORID")), dateTime, sRes)

            If ret <> 0 Then
                success = False
            Else
                success = True
            End If

            If success = True Then '----------GetDateTime------------
                Dim dp_old As New DoorParameterStruct
                ' The parameter read is attempted only after the probe succeeded, and a nonzero
                ' return produces the String3 error row instead of the detail lines.
                ret = cf.FalcoGetDoorParameter(IP, 2003, Val(cn.Rows(i)("DOORID")), dp_old, sRes)

                If ret <> 0 Then
                    drow2 = dTable.NewRow
                    ' The local named dateTime hides the DateTime type here because VB names are
                    ' case-insensitive, which is why Date.Now is used for the timestamp.
                    drow2("Log") = GetLocalResourceObject("String3").ToString + TagName + " <<" + Date.Now.ToString + ">>"
                    drow2("Status") = GetLocalResourceObject("String49").ToString()
                    dTable.Rows.Add(drow2)
                Else
                    drow2 = dTable.NewRow
                    drow2("Log") = TagName + "   :   <Door Parameter>"
                    drow2("Status") = GetLocalResourceObject("String50").ToString
                    dTable.Rows.Add(drow2)

                    drow2 = dTable.NewRow
                    ' Adding 1 and XOR-ing with the original yields exactly 1 only when bit 0 is
                    ' clear. For example, Mode2 = 4 gives 5 Xor 4 = 1 and chooses String51, while
                    ' Mode2 = 5 gives 6 Xor 5 = 3 and chooses String52.
                    drow2("Log") = GetLocalResourceObject("String4").ToString & IIf((dp_old.Mode2 + 1 Xor dp_old.Mode2) = 1, GetLocalResourceObject("String51").ToString, GetLocalResourceObject("String52").ToString)
                    drow2("Status") = ""
                    dTable.Rows.Add(drow2)

                    drow2 = dTable.NewRow
                    ' Only the first element of FacilityCode is shown, padded to two digits, so 7
                    ' appears as "07".
                    drow2("Log") = GetLocalResourceObject("String5").ToString + Format(dp_old.FacilityCode(0), "00")
                    drow2("Status") = ""
                    dTable.Rows.Add(drow2)

                End If
            Else
                drow2 = dTable.NewRow
                drow2("Log") = GetLocalResourceObject("String99").ToString + TagName + " <<" + Date.Now.ToString + ">>"
                drow2("Status") = GetLocalResourceObject("String49").ToString()
                dTable.Rows.Add(drow2)
            End If
        Next
        Finally
        ' Runs whether the loop completes or throws, so the COM reference is released on every
        ' path.
        Marshal.ReleaseComObject(cf)
        End Try
        ' This line is reached only when the loop finished without an exception.
        Session("DResult") = dTable
    End Sub

    ''' <summary>
    ''' Follows the same probe-then-read flow as UploadFA but reports the antipassback time zones
    ''' and one mode flag. A controller that fails the parameter read gets a String38 row, and one
    ''' that fails the probe gets a String99 row.
    ''' </summary>
    Protected Sub UploadGAP()
        Dim IP As String
        Dim TagName As String

        Dim dTable As New DataTable("DResult")
        dTable.Columns.Add("Log", GetType(String))
        dTable.Columns.Add("Status", GetType(String))

        Dim cf As New TorteRix.FalcoCommandClient
        Dim ret As Integer = 0
        Dim success As Boolean = False
        Dim sRes As String = ""
        Dim dateTime As DateTimeStruct
        Dim cn As DataTable = Session("DController")
        Dim drow2 As DataRow

        Try
        For i As Integer = 0 To cn.Rows.Count - 1

            IP = cn.Rows(i)("IP")
            TagName = cn.Rows(i)("TagName")
            Try
                progress = GetLocalResourceObject("String90").ToString + " : " & cn.Rows(i)("TagName") & "(" & IP & ")"
            Catch ex As Exception
            End Try

            ret = cf.FalcoGetDateTime(IP, 2003, Val(cn.Rows(i)("DOORID")), dateTime, sRes)

            If ret <> 0 Then
                success = False
            Else
                success = True
            End If

            If success = True Then '----------GetDateTime------------
                Dim dp_old As New DoorParameterStruct
                ret = cf.FalcoGetDoorParameter(IP, 2003, Val(cn.Rows(i)("DOORID")), dp_old, sRes)

                If ret <> 0 Then

                    drow2 = dTable.NewRow
                    drow2("Log") = GetLocalResourceObject("String38").ToString + TagName + " <<" + Date.Now.ToString + ">>"
                    drow2("Status") = GetLocalResourceObject("String49").ToString()
                    dTable.Rows.Add(drow2)
                Else


                    drow2 = dTable.NewRow
                    drow2("Log") = GetLocalResourceObject("String48").ToString + TagName + "   :   <Door Parameter>"
                    drow2("Status") = GetLocalResourceObject("String50").ToString
                    dTable.Rows.Add(drow2)

                    drow2 = dTable.NewRow
                    ' The time zone is formatted to two digits, so 3 appears as "03".
                    drow2("Log") = GetLocalResourceObject("String7").ToString + Format(dp_old.Antipass_Tz, "00")
                    drow2("Status") = ""
                    dTable.Rows.Add(drow2)

                    drow2 = dTable.NewRow
                    ' The value passes through ToString and Val before formatting, so a numeric
                    ' field such as 12 still ends up as "12". Any text that Val cannot parse
                    ' becomes "00".
                    drow2("Log") = GetLocalResourceObject("String8").ToString + Format(Val(dp_old.GlobalAntipass_Tz.ToString), "00")
                    drow2("Status") = ""
                    dTable.Rows.Add(drow2)

                    drow2 = dTable.NewRow
                    ' Adding 32 leaves the other bits alone only when bit 5 is clear, giving an
                    ' XOR of exactly 32 and "No". For example, Mode = 1 gives 33 Xor 1 = 32, so
                    ' "No", while Mode = 32 gives 64 Xor 32 = 96, so "Yes".
                    drow2("Log") = GetLocalResourceObject("String9").ToString & IIf((dp_old.Mode + 32 Xor dp_old.Mode) = 32, "No", "Yes")
                    drow2("Status") = ""
                    dTable.Rows.Add(drow2)

                End If
            Else

                drow2 = dTable.NewRow
                drow2("Log") = GetLocalResourceObject("String99").ToString + TagName + " <<" + Date.Now.ToString + ">>"
                drow2("Status") = GetLocalResourceObject("String49").ToString()
                dTable.Rows.Add(drow2)
            End If
        Next

        Finally
        Marshal.ReleaseComObject(cf)
        End Try
        ' Like UploadFA, this assignment is skipped if any controller call threw.
        Session("DResult") = dTable
    End Sub

    ''' <summary>
    ''' Reads the alarm parameters of each reachable controller and, only if that succeeds, its live
    ''' alarm status. Summary lines go into the result table and 32 per-point rows go into dPoint.
    ''' </summary>
    Protected Sub UploadAP()
        Dim IP As String
        Dim TagName As String

        Dim dTable As New DataTable("DResult")
        dTable.Columns.Add("Log", GetType(String))
        dTable.Columns.Add("Status", GetType(String))

        Dim drow, drow2 As DataRow

        ' For each point, F1 holds its number (1 to 32), F2 to F5 hold the mask, 24-hour mask,
        ' input logic and output logic settings, and F6 holds the live input state.
        Dim dPoint As New DataTable("DPoint")
        dPoint.Columns.Add("F1", GetType(String))
        dPoint.Columns.Add("F2", GetType(String))
        dPoint.Columns.Add("F3", GetType(String))
        dPoint.Columns.Add("F4", GetType(String))
        dPoint.Columns.Add("F5", GetType(String))
        dPoint.Columns.Add("F6", GetType(String))


        Dim cf As New TorteRix.FalcoCommandClient
        Dim ret As Integer = 0
        Dim success As Boolean = False
        Dim sRes As String = ""
        Dim dateTimeData As DateTimeStruct
        Dim cn As DataTable = Session("DController")


        Try
        For i As Integer = 0 To cn.Rows.Count - 1
            Dim armed, antipassback, inputstate, outputstate As Byte
            Dim code As Byte
            Dim input1, input2, input3, inputmtr As Byte

            IP = cn.Rows(i)("IP")
            TagName = cn.Rows(i)("TagName")

            ' Unlike the other two routines, the probe runs before the progress text is set, but
            ' the success test still follows it immediately.
            ret = cf.FalcoGetDateTime(IP, 2003, Val(cn.Rows(i)("DOORID")), dateTimeData, sRes)

            Try
                progress = GetLocalResourceObject("String90").ToString + " : " & cn.Rows(i)("TagName") & "(" & IP & ")"
            Catch ex As Exception
            End Try

            If ret <> 0 Then
                success = False
            Else
                success = True
            End If

            If success = True Then
                'GetAlarmParameter
                With cf
                    Dim dp_old As AlarmParameterStruct

                    ' A failed alarm-parameter read adds a single String12 row, and the status
                    ' read is then skipped for this controller.
                    If .FalcoGetAlarmParameter(IP, 2003, Val(cn.Rows(i)("DOORID")), dp_old, sRes) <> 0 Then
                        drow = dTable.NewRow
                        drow("Log") = GetLocalResourceObject("String12").ToString + TagName

                        drow("Status") = GetLocalResourceObject("String49").ToString()
                        dTable.Rows.Add(drow)
                    Else
                        drow = dTable.NewRow
                        drow("Log") = GetLocalResourceObject("String48").ToString + "[" + TagName + "]"
                        drow("Status") = GetLocalResourceObject("String50").ToString
                        dTable.Rows.Add(drow)

                        Dim Mode As Integer
                        ' Bit 0 selects String13 or String14, and bits 2 and 3 add suffixes only
                        ' when bit 0 is set. For example, Mode = 13 (1+4+8) gives String13 with
                        ' both suffixes, while Mode = 12 gives String14 alone.
                        Mode = dp_old.AlarmMode
                        If (Mode And 1) <> 0 Then
                            drow = dTable.NewRow
                            drow("Log") = GetLocalResourceObject("String13").ToString
                            If (Mode And &H4) <> 0 Then 'Card + Pin 
                                drow("Log") = drow("Log") & " , " & "Card + Pin"
                            End If
                            If (Mode And &H8) <> 0 Then 'Auto Arm
                                drow("Log") = drow("Log") & " , " & "Auto Pin"
                            End If
                            drow("Status") = ""
                            dTable.Rows.Add(drow)
                        Else

                            drow = dTable.NewRow
                            drow("Log") = GetLocalResourceObject("String14").ToString
                            drow("Status") = ""
                            dTable.Rows.Add(drow)
                        End If



                        drow = dTable.NewRow
                        drow("Log") = GetLocalResourceObject("String15").ToString + Format(dp_old.ArmingTimeZone, "00")
                        drow("Status") = ""
                        dTable.Rows.Add(drow)

                        drow = dTable.NewRow
                        drow("Log") = GetLocalResourceObject("String16").ToString + dp_old.ArmExitDelay.ToString
                        drow("Status") = ""
                        dTable.Rows.Add(drow)


                        drow = dTable.NewRow
                        drow("Log") = GetLocalResourceObject("String17").ToString + dp_old.ArmSchDelay.ToString
                        drow("Status") = ""
                        dTable.Rows.Add(drow)

                        drow = dTable.NewRow
                        drow("Log") = GetLocalResourceObject("String18").ToString + dp_old.ArmAutoDelay.ToString
                        drow("Status") = ""
                        dTable.Rows.Add(drow)


                        ' LBound and UBound make the loop list every element of AlarmPin whatever
                        ' its size. Each PIN is shown with four digits and its time zone with two.
                        For j As Integer = LBound(dp_old.AlarmPin) To UBound(dp_old.AlarmPin)
                            drow = dTable.NewRow
                            drow("Log") = GetLocalResourceObject("String19").ToString & j & " : " & Format(dp_old.AlarmPin(j).AutoPinNo, "0000") & " (" & Format(dp_old.AlarmPin(j).AutoPin_TZ, "00") & ")"
                            drow("Status") = ""
                            dTable.Rows.Add(drow)
                        Next

                        Dim sts As String = ""

                        ' The status values come back through the Byte variables declared at the
                        ' top of the loop, and they feed both the summary rows and the F6 column.
                        Dim statusRet As Integer = .FalcoGetAlarmStatus(IP, 2003, Val(cn.Rows(i)("DOORID")), armed, input1, inputstate, input2, antipassback, input3, outputstate, inputmtr, code, sts)

                        ' When the status read fails, this controller gets no status rows, no
                        ' point rows and no error row.
                        If statusRet = 0 Then
                            drow = dTable.NewRow
                            drow("Log") = GetLocalResourceObject("String20").ToString & IIf(armed, "Armed()", "Disarmed()")
                            drow("Status") = ""
                            dTable.Rows.Add(drow)

                            drow = dTable.NewRow
                            drow("Log") = GetLocalResourceObject("String21").ToString & IIf(inputstate <> 0, GetLocalResourceObject("String22").ToString, GetLocalResourceObject("String23").ToString)
                            drow("Status") = ""
                            dTable.Rows.Add(drow)

                            ' The 32 points are split into four banks of eight, each with its own
                            ' mask, logic and input byte. For example, n = 10 falls in the second
                            ' bank, tests bit 2 (value 4) of AlarmInputMask1 and the other
                            ' bank-two fields, and is labelled point 11.
                            For n As Integer = 0 To 31
                                If n <= 7 Then '-------------------------I
                                    drow2 = dPoint.NewRow

                                    drow2("F1") = n + 1
                                    ' 2 ^ n yields a Double that is converted for the And. The
                                    ' result is nonzero exactly when bit n of the mask byte is
                                    ' set.
                                    drow2("F2") = IIf(((dp_old.AlarmInputMask) And (2 ^ n)) > 0, GetLocalResourceObject("String53").ToString, GetLocalResourceObject("String54").ToString)
                                    drow2("F3") = IIf(((dp_old.AlarmInputMask24Hr) And (2 ^ n)) > 0, GetLocalResourceObject("String53").ToString, GetLocalResourceObject("String54").ToString)
                                    drow2("F4") = IIf(((dp_old.AlarmInputLogic) And (2 ^ n)) > 0, GetLocalResourceObject("String24").ToString, GetLocalResourceObject("String25").ToString)
                                    drow2("F5") = IIf(((dp_old.AlarmOutputLogic) And (2 ^ n)) > 0, GetLocalResourceObject("String53").ToString, GetLocalResourceObject("String54").ToString)
                                    drow2("F6") = IIf(((input1) And (2 ^ n)) > 0, GetLocalResourceObject("String22").ToString, GetLocalResourceObject("String23").ToString)
                                    dPoint.Rows.Add(drow2)

                                ElseIf n <= 15 Then '-----------------------------------------II
                                    drow2 = dPoint.NewRow
                                    drow2("F1") = n + 1
                                    drow2("F2") = IIf(((dp_old.AlarmInputMask1) And (2 ^ (n - 8))) > 0, GetLocalResourceObject("String53").ToString, GetLocalResourceObject("String54").ToString)
                                    drow2("F3") = IIf(((dp_old.AlarmInputMask24Hr1) And (2 ^ (n - 8))) > 0, GetLocalResourceObject("String53").ToString, GetLocalResourceObject("String54").ToString)
                                    drow2("F4") = IIf(((dp_old.AlarmInputLogic1) And (2 ^ (n - 8))) > 0, GetLocalResourceObject("String24").ToString, GetLocalResourceObject("String25").ToString)
                                    drow2("F5") = IIf(((dp_old.AlarmOutputLogic1) And (2 ^ (n - 8))) > 0, GetLocalResourceObject("String53").ToString, GetLocalResourceObject("String54").ToString)
                                    drow2("F6") = IIf(((input2) And (2 ^ (n - 8))) > 0, GetLocalResourceObject("String22").ToString, GetLocalResourceObject("String23").ToString)
                                    dPoint.Rows.Add(drow2)

                                ElseIf n <= 23 Then '------------------------------------------------III
                                    drow2 = dPoint.NewRow
                                    drow2("F1") = n + 1
                                    drow2("F2") = IIf(((dp_old.AlarmInputMask2) And (2 ^ (n - 16))) > 0, GetLocalResourceObject("String53").ToString, GetLocalResourceObject("String54").ToString)
                                    drow2("F3") = IIf(((dp_old.AlarmInputMask24Hr2) And (2 ^ (n - 16))) > 0, GetLocalResourceObject("String53").ToString, GetLocalResourceObject("String54").ToString)
                                    drow2("F4") = IIf(((dp_old.AlarmInputLogic2) And (2 ^ (n - 16))) > 0, GetLocalResourceObject("String24").ToString, GetLocalResourceObject("String25").ToString)
                                    drow2("F5") = IIf(((dp_old.AlarmOutputLogic2) And (2 ^ (n - 16))) > 0, GetLocalResourceObject("String53").ToString, GetLocalResourceObject("String54").ToString)
                                    drow2("F6") = IIf(((input3) And (2 ^ (n - 16))) > 0, GetLocalResourceObject("String22").ToString, GetLocalResourceObject("String23").ToString)
                                    dPoint.Rows.Add(drow2)

                                ElseIf n <= 31 Then '----------------------------------------------IV MTR
                                    drow2 = dPoint.NewRow
                                    drow2("F1") = n + 1
                                    drow2("F2") = IIf(((dp_old.AlarmInputMask3) And (2 ^ (n - 24))) > 0, GetLocalResourceObject("String53").ToString, GetLocalResourceObject("String54").ToString)
                                    drow2("F3") = IIf(((dp_old.AlarmInputMask24Hr3) And (2 ^ (n - 24))) > 0, GetLocalResourceObject("String53").ToString, GetLocalResourceObject("String54").ToString)
                                    drow2("F4") = IIf(((dp_old.AlarmInputLogic3) And (2 ^ (n - 24))) > 0, GetLocalResourceObject("String24").ToString, GetLocalResourceObject("String25").ToString)
                                    drow2("F5") = IIf(((dp_old.AlarmOutputLogic3) And (2 ^ (n - 24))) > 0, GetLocalResourceObject("String53").ToString, GetLocalResourceObject("String54").ToString)
                                    drow2("F6") = IIf(((inputmtr) And (2 ^ (n - 24))) > 0, GetLocalResourceObject("String22").ToString, GetLocalResourceObject("String23").ToString)
                                    dPoint.Rows.Add(drow2)
                                End If

                            Next
                        End If
                    End If
                End With
            Else
                drow = dTable.NewRow
                ' Here the local is named dateTimeData, so DateTime refers to the type and
                ' DateTime.Now resolves normally.
                drow("Log") = GetLocalResourceObject("String99").ToString + TagName + " <<" + DateTime.Now.ToString + ">>"
                drow("Status") = GetLocalResourceObject("String49").ToString()
                dTable.Rows.Add(drow)
            End If
        Next

        Finally
        Marshal.ReleaseComObject(cf)
        End Try
        ' Both tables are stored only when the loop finished without an exception.
        Session("DResult") = dTable
        ' Point rows from every controller accumulate in this one table with no controller column,
        ' so their order follows the controller order, 32 rows at a time.
        Session("DPoint") = dPoint
    End Sub


    ''' <summary>
    ''' Returns s_in at exactly expected_length characters, truncating from the right when it is too
    ''' long and padding otherwise. For example, ("7", 3) gives "  7", ("12345", 3) gives "123", and
    ''' ("7", 3, False, "0") gives "700".
    ''' </summary>
    Function FormatParamEx(ByVal s_in As String, ByVal expected_length As Integer, Optional ByVal padleft As Boolean = True, Optional ByVal delim As String = " ") As String
        Dim pre_string As String
        Dim orig_string_length As Integer

        orig_string_length = Len(s_in)

        ' An input already at the target length is returned unchanged through Left.
        If orig_string_length >= expected_length Then
            FormatParamEx = Left(s_in, expected_length)
        Else
            ' CChar keeps only the first character of delim, so a longer delimiter still pads one
            ' character per missing position.
            pre_string = New String(CChar(delim), (expected_length - orig_string_length))
            If padleft Then
                FormatParamEx = pre_string + s_in
            Else
                FormatParamEx = s_in + pre_string
            End If
        End If
    End Function
End Class
