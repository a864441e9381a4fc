Imports System.Data
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Runtime.InteropServices
Imports TorteRix

Partial Public Class UploadStatus

    Protected Sub UploadDateTime()
        UploadControllerData("DateTime")
    End Sub

    Protected Sub UploadVersion()
        UploadControllerData("CV")
    End Sub

    Protected Sub UploadAlarmHoliday()
        UploadControllerData("AlarmHoliday")
    End Sub

    Protected Sub UploadDoorParameter()
        UploadControllerData("CP")
    End Sub

    ''' <summary>
    ''' Reads back from each controller of Session("DController") what cmd names (DateTime, CV,
    ''' AlarmHoliday, CP) into Session("DResult").
    ''' </summary>
    Protected Sub UploadControllerData(ByVal cmd As String)
        Dim dTable As New DataTable("DResult")
        dTable.Columns.Add("Log", GetType(String))
        dTable.Columns.Add("Status", GetType(String))
        Dim cf As New TorteRix.FalcoCommandClient
        Dim ret As Integer = 0
        Dim sRes As String = ""
        Dim cn As DataTable = Session("DController")
        Dim drow2 As DataRow

        Try
        ' Each row of Session("DController") must supply IP, TagName and DOORID. A row that fails
        ' its checks still produces log rows, and the loop moves on to the next controller.
        For i As Integer = 0 To cn.Rows.Count - 1
            Dim IP As String = cn.Rows(i)("IP")
            Dim TagName As String = cn.Rows(i)("TagName")
            Dim dateTime As DateTimeStruct
            Try
                ' progress is the shared status text that another request can read during the
                ' loop. If the resource lookup throws, the text keeps its previous value and the
                ' controller is still processed.
                progress = GetLocalResourceObject("String90").ToString + " : " & TagName & "(" & IP & ")"
            Catch ex As Exception
            End Try

            ' The date and time are read for every command, not only "DateTime". A nonzero result
            ' sends the controller to the single failure row in the Else branch, and no
            ' command-specific call is made. Val takes the leading digits of DOORID, and text with
            ' no leading digits gives 0. The value 2003 is passed unchanged to every controller
            ' call in this method.
            ret = cf.FalcoGetDateTime(IP, 2003, Val(cn.Rows(i)("DOORID")), dateTime, sRes)
            If ret = 0 Then
                ' A cmd value not listed here adds no rows for a reachable controller.
                Select Case cmd
                    ' "DateTime" reuses the value fetched by the reachability call instead of
                    ' asking the controller again.
                    Case "DateTime"
                        drow2 = dTable.NewRow
                        drow2("Log") = GetLocalResourceObject("String48").ToString + TagName + "   :   <Date Time>"
                        drow2("Status") = GetLocalResourceObject("String50").ToString
                        dTable.Rows.Add(drow2)

                        drow2 = dTable.NewRow
                        ' Each part is zero-padded to a fixed width, so hour 7 and minute 5 show
                        ' as "07:05".
                        drow2("Log") = GetLocalResourceObject("String39").ToString + Format(dateTime.Year, "0000") + "/" + Format(dateTime.Month, "00") + "/" + Format(dateTime.Day, "00") + " " + Format(dateTime.Hour, "00") + ":" + Format(dateTime.Minute, "00") + ":" + Format(dateTime.Second, "00")
                        drow2("Status") = ""
                        dTable.Rows.Add(drow2)
                    Case "CV"
                        Dim sVersion As String = ""
                        ' A failed version read adds one row stamped with the server's current
                        ' time and no detail row.
                        ret = cf.FalcoGetFirmwareVersion(IP, 2003, Val(cn.Rows(i)("DOORID")), sVersion, sRes)
                        If ret <> 0 Then
                            drow2 = dTable.NewRow
                            drow2("Log") = GetLocalResourceObject("String37").ToString + TagName + " <<" + Date.Now.ToString + ">>"
                            drow2("Status") = GetLocalResourceObject("String49").ToString()
                            dTable.Rows.Add(drow2)
                        Else
                            drow2 = dTable.NewRow
                            drow2("Log") = GetLocalResourceObject("String48").ToString + TagName + "   :   <Version>"
                            drow2("Status") = GetLocalResourceObject("String50").ToString
                            dTable.Rows.Add(drow2)

                            drow2 = dTable.NewRow
                            drow2("Log") = GetLocalResourceObject("String40").ToString + sVersion
                            drow2("Status") = ""
                            dTable.Rows.Add(drow2)
                        End If
                    Case "AlarmHoliday"
                        ' A new database connection is opened for each reachable controller, and
                        ' the Using blocks dispose it and the reader even if a call throws.
                        Using cn2 As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
                        cn2.Open()
                        Dim cmd2 As New SqlCommand("select * from AlarmHoliday", cn2)
                        Using odr2 As SqlDataReader = cmd2.ExecuteReader()
                        ' Each AlarmHoliday row causes one controller call. An empty table adds no
                        ' rows at all for this controller, not even a header.
                        Do While odr2.Read() = True
                            Dim Temp As New TorteRix.HolidayTimesetStruct
                            ' HolNo is read as text and passed through Val, so a null or
                            ' non-numeric value is sent as 0.
                            ret = cf.FalcoQuickGetAlarmHolidayTimeSet(IP, 2003, Val(cn.Rows(i)("DOORID")), Val(odr2("HolNo").ToString), Temp, sRes)
                            ' A failure affects only this holiday number. The loop continues with
                            ' the next row, so one controller can have both failed and successful
                            ' entries.
                            If ret <> 0 Then
                                drow2 = dTable.NewRow
                                drow2("Log") = GetLocalResourceObject("String41").ToString + " [" + odr2("HolNo").ToString + "] : " + TagName
                                drow2("Status") = GetLocalResourceObject("String49").ToString()
                                dTable.Rows.Add(drow2)
                            Else
                                drow2 = dTable.NewRow
                                drow2("Log") = GetLocalResourceObject("String72").ToString + " [" + odr2("HolNo").ToString + "]  : " + TagName
                                drow2("Status") = GetLocalResourceObject("String50").ToString()
                                dTable.Rows.Add(drow2)

                                drow2 = dTable.NewRow
                                drow2("Log") = GetLocalResourceObject("String73").ToString + CStr(Temp.HolidayNo)
                                drow2("Status") = ""
                                dTable.Rows.Add(drow2)
                                drow2 = dTable.NewRow
                                ' Day comes before month, each padded to two digits, so day 3 of
                                ' month 12 shows as "03/12".
                                drow2("Log") = GetLocalResourceObject("String74").ToString + Format(Val(Temp.HolidayDay.ToString), "00") + "/" + Format(Val(Temp.HolidayMon.ToString), "00")
                                drow2("Status") = ""
                                dTable.Rows.Add(drow2)
                                drow2 = dTable.NewRow
                                drow2("Log") = GetLocalResourceObject("String75").ToString + Format(Val(Temp.HolidayTimeSet.ToString), "00")
                                drow2("Status") = ""
                                dTable.Rows.Add(drow2)
                            End If
                        Loop
                        odr2.Close()
                        End Using
                        cn2.Close()
                        End Using
                    Case "CP"
                        Dim dp As New DoorParameterStruct
                        ' The door parameter read is a second call after the date check. Its
                        ' failure adds one row with the current server time.
                        ret = cf.FalcoGetDoorParameter(IP, 2003, Val(cn.Rows(i)("DOORID")), dp, sRes)
                        If ret <> 0 Then
                            drow2 = dTable.NewRow
                            drow2("Log") = GetLocalResourceObject("String38").ToString + TagName + " <<" + Date.Now.ToString + ">>"
                            drow2("Status") = GetLocalResourceObject("String49").ToString
                            dTable.Rows.Add(drow2)
                        Else
                            drow2 = dTable.NewRow
                            drow2("Log") = GetLocalResourceObject("String48").ToString + TagName + "   :   <Door Parameter>"
                            drow2("Status") = GetLocalResourceObject("String50").ToString
                            dTable.Rows.Add(drow2)

                            drow2 = dTable.NewRow
                            ' Because + binds tighter than Xor, this computes (Mode + 1) Xor Mode.
                            ' The result is 1 only when bit 0 is clear. For example, Mode 2 gives
                            ' 3 Xor 2 = 1, so "Card Only", and Mode 3 gives 4 Xor 3 = 7, so "01".
                            drow2("Log") = GetLocalResourceObject("String56").ToString & IIf((dp.Mode + 1 Xor dp.Mode) = 1, "Card Only", "01")
                            drow2("Status") = ""
                            dTable.Rows.Add(drow2)

                            drow2 = dTable.NewRow
                            drow2("Log") = GetLocalResourceObject("String57").ToString + Format(dp.InCnP_Tz, "00")
                            drow2("Status") = ""
                            dTable.Rows.Add(drow2)

                            drow2 = dTable.NewRow
                            drow2("Log") = GetLocalResourceObject("String58").ToString + Format(dp.OutCnP_Tz, "00")
                            drow2("Status") = ""
                            dTable.Rows.Add(drow2)

                            drow2 = dTable.NewRow
                            ' Bit 1 clear gives "Disabled". The rows below test bits 2, 3, 5 and 6
                            ' the same way.
                            drow2("Log") = GetLocalResourceObject("String59").ToString & IIf((dp.Mode + 2 Xor dp.Mode) = 2, "Disabled", "Enable")
                            drow2("Status") = ""
                            dTable.Rows.Add(drow2)

                            drow2 = dTable.NewRow
                            drow2("Log") = GetLocalResourceObject("String60").ToString & IIf((dp.Mode + 4 Xor dp.Mode) = 4, "No", "Yes")
                            drow2("Status") = ""
                            dTable.Rows.Add(drow2)

                            drow2 = dTable.NewRow
                            ' This row is inverted compared with the others: bit 3 clear gives
                            ' "Yes".
                            drow2("Log") = GetLocalResourceObject("String61").ToString & IIf((dp.Mode + 8 Xor dp.Mode) = 8, "Yes", "No")
                            drow2("Status") = ""
                            dTable.Rows.Add(drow2)

                            drow2 = dTable.NewRow
                            drow2("Log") = GetLocalResourceObject("String62").ToString + Format(dp.Antipass_Tz, "00")
                            drow2("Status") = ""
                            dTable.Rows.Add(drow2)

                            drow2 = dTable.NewRow
                            drow2("Log") = GetLocalResourceObject("String63").ToString + Format(dp.GlobalAntipass_Tz, "00")
                            drow2("Status") = ""
                            dTable.Rows.Add(drow2)

                            drow2 = dTable.NewRow
                            drow2("Log") = GetLocalResourceObject("String64").ToString & IIf((dp.Mode + 32 Xor dp.Mode) = 32, "No", "Yes")
                            drow2("Status") = ""
                            dTable.Rows.Add(drow2)

                            drow2 = dTable.NewRow
                            drow2("Log") = GetLocalResourceObject("String65").ToString & IIf((dp.Mode + 64 Xor dp.Mode) = 64, "No", "Yes")
                            drow2("Status") = ""
                            dTable.Rows.Add(drow2)

                            drow2 = dTable.NewRow
                            drow2("Log") = GetLocalResourceObject("String66").ToString + Format(dp.LockRel_Tz, "00")
                            drow2("Status") = ""
                            dTable.Rows.Add(drow2)

                            drow2 = dTable.NewRow
                            drow2("Log") = GetLocalResourceObject("String67").ToString + dp.DoorOpenTime.ToString
                            drow2("Status") = ""
                            dTable.Rows.Add(drow2)

                            drow2 = dTable.NewRow
                            drow2("Log") = GetLocalResourceObject("String68").ToString + Format(dp.ExitButton_Tz, "00")
                            drow2("Status") = ""
                            dTable.Rows.Add(drow2)

                            drow2 = dTable.NewRow
                            drow2("Log") = GetLocalResourceObject("String69").ToString + dp.LockRelTime.ToString
                            drow2("Status") = ""
                            dTable.Rows.Add(drow2)

                            drow2 = dTable.NewRow
                            ' The same bit test on Mode2 looks only at bit 0. Bit 0 clear gives
                            ' "No".
                            drow2("Log") = GetLocalResourceObject("String70").ToString & IIf((dp.Mode2 + 1 Xor dp.Mode2) = 1, "No", "Yes")
                            drow2("Status") = ""
                            dTable.Rows.Add(drow2)

                            drow2 = dTable.NewRow
                            ' Only the first FacilityCode element is shown.
                            drow2("Log") = GetLocalResourceObject("String71").ToString + Format(dp.FacilityCode(0), "00")
                            drow2("Status") = ""
                            dTable.Rows.Add(drow2)
                            ' One row is added per AutoPin entry, numbered from 1, so index 0
                            ' prints as "Pin No 1". The count follows the array's length rather
                            ' than a fixed number.
                            For p As Integer = 0 To dp.AutoPin.Length - 1
                                drow2 = dTable.NewRow
                                drow2("Log") = "Pin No " & (p + 1) & " : " + dp.AutoPin(p).AutoPinNo.ToString + "  TZ : " + Format(dp.AutoPin(p).AutoPin_TZ, "00")
                                drow2("Status") = ""
                                dTable.Rows.Add(drow2)
                            Next
                        End If
                End Select
            Else
                ' An unreachable controller gets one row with the same status text as the failed
                ' reads above.
                drow2 = dTable.NewRow
                drow2("Log") = GetLocalResourceObject("String99").ToString + TagName + " <<" + Date.Now.ToString + ">>"
                drow2("Status") = GetLocalResourceObject("String49").ToString()
                dTable.Rows.Add(drow2)
            End If
        Next

        Finally
        ' The single client is shared by all controllers and released here even when the loop
        ' throws.
        Marshal.ReleaseComObject(cf)
        End Try
        ' This line is reached only when the loop finishes. If an exception escapes,
        ' Session("DResult") keeps whatever an earlier upload stored.
        Session("DResult") = dTable
    End Sub
End Class
