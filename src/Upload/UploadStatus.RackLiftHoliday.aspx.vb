Imports System.Data.SqlClient
Imports System.Data
Imports System.Configuration
Imports NetFalcoLibrary
Imports TorteRix
Imports DevExpress.Web.ASPxGridView
Imports DevExpress.Web.ASPxGridView.Export

Partial Public Class UploadStatus
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Reads the rack access intervals of every RackAccess row from each controller in
    ''' Session("DController"). That table must be present with IP, TagName and DOORID columns. The
    ''' Log/Status rows go to Session("DResult").
    ''' </summary>
    Protected Sub UploadRackAccess()
        Dim iErr As Integer
        Dim result As DataTable
        ' The result has only the two string columns Log and Status. Every row added below fills
        ' both, and detail lines use an empty Status.
        result = New DataTable("DResult")
        Dim LogRow As DataRow
        result.Columns.Add("Log", GetType(String))
        result.Columns.Add("Status", GetType(String))
        Dim ipAdd As String
        ' The client is created before the Try. If its construction throws, the Finally never runs
        ' and nothing is stored in the session.
        Dim nFalcoClass As New TorteRix.FalcoCommandClient
        iErr = 0
        Dim isControllerOK As Boolean = False
        Dim sMessage As String
        Dim Dt As DataTable
        ' sMessage is set once here and never reset, so the same variable is passed from call to
        ' call across all controllers and rows.
        sMessage = ""
        ' If the session holds no DController table, Dt is Nothing and Dt.Rows throws on entering
        ' the loop. The Finally still releases the client, but Session("DResult") is not replaced.
        Dt = Session("DController")
        ' An empty controller table skips the loop and still stores an empty result table with
        ' both columns.
        Try
        For i As Integer = 0 To Dt.Rows.Count - 1
            Dim tagname As String
            ' Assigning a DBNull IP or TagName to a String throws, which ends the whole run the
            ' same way a missing table does.
            ipAdd = Dt.Rows(i).Item("IP")
            tagname = Dt.Rows(i).Item("TagName")
            ' Any failure while building the progress text is swallowed, so a missing resource
            ' cannot stop the run.
            Try
                ' progress is the text that CallBackPanelProgressBar_Callback copies into
                ' lblProgressResult. It shows the tag name followed by the IP in brackets.
                progress = GetLocalResourceObject("String90").ToString() + " : " & Dt.Rows(i).Item("TagName") & "(" & ipAdd & ")"
            Catch ex As Exception

            End Try
            Dim cStamp As TorteRix.DateTimeStruct
            ' This call is only a reachability test, because cStamp is never read. A nonzero
            ' return skips every entry for this controller and logs one failure row instead.
            iErr = nFalcoClass.FalcoGetDateTime(ipAdd, 2003, Val(Dt.Rows(i)("DOORID")), cStamp, sMessage)

            ' Both branches assign the flag, so a result from an earlier controller never carries
            ' over to the next one.
            If iErr <> 0 Then
                isControllerOK = False
            Else
                isControllerOK = True
            End If

            If isControllerOK = True Then
                ' The six Start/End interval pairs logged below are read from this structure after
                ' each JGetRackParameter call.
                Dim Temp As NetFalcoLibrary.NetFalco.nRackAccessParameter
                ' Each reachable controller gets its own connection, which is opened and closed
                ' inside this iteration.
                Using cn2 As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
                ' If the ConnStr setting is absent or the database cannot be reached, Open throws
                ' and the loop is abandoned. Session("DResult") then keeps its earlier value.
                cn2.Open()
                Dim rb As Integer
                ' One parameter object is reused for every RackAccess row of this controller.
                Temp = New NetFalcoLibrary.NetFalco.nRackAccessParameter()
                ' The query has no WHERE or ORDER BY, so every RackAccess row is read for every
                ' reachable controller, in whatever order the server returns them.
                Dim sqlquery2 As String = "select * from RackAccess"
                Dim cmd2 As New SqlCommand(sqlquery2, cn2)
                Using odr2 As SqlDataReader = cmd2.ExecuteReader()

                Do While odr2.Read() = True
                    ' A separate NetFalco object is created for each row and disposed right after
                    ' its single call.
                    Dim addRA As New NetFalcoLibrary.NetFalco(2113)

                    rb = Val(odr2("LiftID").ToString)
                    ' Val reads the leading number of DOORID and LiftID. A LiftID of "07" is sent
                    ' as 7, and text with no leading digits is sent as 0.
                    iErr = addRA.JGetRackParameter(ipAdd, Val(Dt.Rows(i)("DOORID")), Val(odr2("LiftID").ToString), Temp, sMessage)
                    addRA.Dispose()
                    addRA = Nothing
                    If iErr = 0 Then
                        LogRow = result.NewRow()
                        ' LiftID appears here as stored text, and sMessage holds whatever the last
                        ' call left in it.
                        LogRow("Log") = "Fail to upload Rack Access [" & odr2("LiftID").ToString & "] from controller : " & tagname & " #" & sMessage
                        LogRow("Status") = GetLocalResourceObject("String49").ToString()
                        result.Rows.Add(LogRow)

                    Else
                        LogRow = result.NewRow()
                        ' This header row is followed by six interval rows, so each row that takes
                        ' this branch adds seven log rows in all.
                        LogRow("Log") = "Rack Access :  [" & odr2("LiftID").ToString & "] : " & tagname
                        LogRow("Status") = GetLocalResourceObject("String50").ToString()
                        result.Rows.Add(LogRow)

                        LogRow = result.NewRow()
                        ' Format "00" pads to two digits, so 7 prints as "07" and 12 as "12". A
                        ' value over 99 prints in full. Val turns non-numeric text into 0.
                        LogRow("Log") = GetLocalResourceObject("String76").ToString + " 1 : " + Format(Val(Temp.StartRackInterval1.ToString), "00") + ":" + Format(Val(Temp.EndRackInterval1.ToString), "00")
                        ' Detail rows leave Status empty, so only header and failure rows carry a
                        ' status.
                        LogRow("Status") = ""
                        result.Rows.Add(LogRow)
                        LogRow = result.NewRow()
                        ' The interval number is written as literal text, from 1 to 6, in the same
                        ' order as the structure's fields.
                        LogRow("Log") = GetLocalResourceObject("String76").ToString + " 2 : " + Format(Val(Temp.StartRackInterval2.ToString), "00") + ":" + Format(Val(Temp.EndRackInterval2.ToString), "00")
                        LogRow("Status") = ""
                        result.Rows.Add(LogRow)
                        LogRow = result.NewRow()
                        LogRow("Log") = GetLocalResourceObject("String76").ToString + " 3 : " + Format(Val(Temp.StartRackInterval3.ToString), "00") + ":" + Format(Val(Temp.EndRackInterval3.ToString), "00")
                        LogRow("Status") = ""
                        result.Rows.Add(LogRow)
                        LogRow = result.NewRow()
                        LogRow("Log") = GetLocalResourceObject("String76").ToString + " 4 : " + Format(Val(Temp.StartRackInterval4.ToString), "00") + ":" + Format(Val(Temp.EndRackInterval4.ToString), "00")
                        LogRow("Status") = ""
                        result.Rows.Add(LogRow)
                        LogRow = result.NewRow()
                        LogRow("Log") = GetLocalResourceObject("String76").ToString + " 5 : " + Format(Val(Temp.StartRackInterval5.ToString), "00") + ":" + Format(Val(Temp.EndRackInterval5.ToString), "00")
                        LogRow("Status") = ""
                        result.Rows.Add(LogRow)
                        LogRow = result.NewRow()
                        LogRow("Log") = GetLocalResourceObject("String76").ToString + " 6 : " + Format(Val(Temp.StartRackInterval6.ToString), "00") + ":" + Format(Val(Temp.EndRackInterval6.ToString), "00")
                        LogRow("Status") = ""
                        result.Rows.Add(LogRow)
                    End If


                Loop
                ' The reader is closed before the connection. The enclosing Using blocks still
                ' dispose both if a call inside the loop throws.
                odr2.Close()
                End Using
                cn2.Close()
                End Using
            Else
                ' The timestamp comes from the web server's clock, formatted with the current
                ' culture.
                LogRow = result.NewRow()
                LogRow("Log") = GetLocalResourceObject("String99").ToString + tagname + " <<" + DateTime.Now.ToString + ">>"
                ' Every failure row, whether from an unreachable controller or a failed read, uses
                ' the String49 status.
                LogRow("Status") = GetLocalResourceObject("String49").ToString()
                result.Rows.Add(LogRow)

            End If
        Next

        Finally
        ' The one client serves every controller above, so it is released only after the loop.
        Runtime.InteropServices.Marshal.ReleaseComObject(nFalcoClass)
        End Try
        ' Replaces any earlier result held in the session.
        Session("DResult") = result
    End Sub

    ''' <summary>
    ''' Same flow as UploadRackAccess, but reads lift access ranges through the shared client.
    ''' </summary>
    Protected Sub UploadLiftAccess()
        ' A fresh result table is built on each call, so no rows carry over from an earlier run.
        Dim iErr As Integer
        Dim result As DataTable
        result = New DataTable("DResult")
        Dim LogRow As DataRow
        result.Columns.Add("Log", GetType(String))
        result.Columns.Add("Status", GetType(String))
        Dim ipAdd As String
        Dim nFalcoClass As New TorteRix.FalcoCommandClient
        iErr = 0
        Dim isControllerOK As Boolean = False
        Dim sMessage As String
        Dim Dt As DataTable
        sMessage = ""
        ' The DController table must have IP, TagName and DOORID columns. A missing table or a
        ' DBNull value ends the run before Session("DResult") is written.
        Dt = Session("DController")
        Try
        For i As Integer = 0 To Dt.Rows.Count - 1
            Dim tagname As String
            ipAdd = Dt.Rows(i).Item("IP")
            tagname = Dt.Rows(i).Item("TagName")
            Try
                progress = GetLocalResourceObject("String90").ToString() + " : " & Dt.Rows(i).Item("TagName") & "(" & ipAdd & ")"
            Catch ex As Exception

            End Try
            Dim cStamp As TorteRix.DateTimeStruct
            ' A nonzero return here leads to the single unreachable row below, and no LiftAccess
            ' query is run for this controller.
            iErr = nFalcoClass.FalcoGetDateTime(ipAdd, 2003, Val(Dt.Rows(i)("DOORID")), cStamp, sMessage)

            If iErr <> 0 Then
                isControllerOK = False
            Else
                isControllerOK = True
            End If

            If isControllerOK = True Then
                Using cn2 As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
                cn2.Open()
                ' One structure is created per controller and passed to every lift read for it. It
                ' is new for each controller but shared across that controller's rows.
                Dim Temp As New TorteRix.LiftAccessRangeStruct
                ' LiftID is compared as text, so only the exact values '00' and '01' are left out.
                Dim sqlquery2 As String = "select * from LiftAccess Where LiftID<>'00' AND LiftID<>'01'"
                Dim cmd2 As New SqlCommand(sqlquery2, cn2)
                Using odr2 As SqlDataReader = cmd2.ExecuteReader()
                Do While odr2.Read() = True
                    ' A nonzero return means failure here. The failure row carries the tag name
                    ' and message but not the LiftID.
                    Dim xIRet As Integer = nFalcoClass.FalcoQuickGetLiftRangeSet(ipAdd, 2003, Val(Dt.Rows(i)("DOORID")), Val(odr2("LiftID").ToString), Temp, sMessage)
                    If xIRet <> 0 Then
                        LogRow = result.NewRow()
                        LogRow("Log") = GetLocalResourceObject("String42").ToString + tagname + " #" + sMessage
                        LogRow("Status") = GetLocalResourceObject("String49").ToString()
                        result.Rows.Add(LogRow)
                    Else
                        LogRow = result.NewRow()
                        ' The success header shows LiftID as stored text, so "07" stays "07" even
                        ' though 7 was sent to the device.
                        LogRow("Log") = GetLocalResourceObject("String34").ToString + " [" + odr2("LiftID").ToString + "] : " + tagname
                        LogRow("Status") = GetLocalResourceObject("String50").ToString()
                        result.Rows.Add(LogRow)
                        LogRow = result.NewRow()
                        ' Each range prints as start:end. For example, start 8 and end 17 prints
                        ' "08:17".
                        LogRow("Log") = GetLocalResourceObject("String76").ToString + " 1 : " + Format(Val(Temp.LiftStartRange1.ToString), "00") + ":" + Format(Val(Temp.LiftEndRange1.ToString), "00")
                        ' Six range rows follow, each with an empty Status, giving seven rows for
                        ' each lift that is read.
                        LogRow("Status") = ""
                        result.Rows.Add(LogRow)
                        LogRow = result.NewRow()
                        LogRow("Log") = GetLocalResourceObject("String76").ToString + " 2 : " + Format(Val(Temp.LiftStartRange2.ToString), "00") + ":" + Format(Val(Temp.LiftEndRange2.ToString), "00")
                        LogRow("Status") = ""
                        result.Rows.Add(LogRow)
                        LogRow = result.NewRow()
                        LogRow("Log") = GetLocalResourceObject("String76").ToString + " 3 : " + Format(Val(Temp.LiftStartRange3.ToString), "00") + ":" + Format(Val(Temp.LiftEndRange3.ToString), "00")
                        LogRow("Status") = ""
                        result.Rows.Add(LogRow)
                        LogRow = result.NewRow()
                        LogRow("Log") = GetLocalResourceObject("String76").ToString + " 4 : " + Format(Val(Temp.LiftStartRange4.ToString), "00") + ":" + Format(Val(Temp.LiftEndRange4.ToString), "00")
                        LogRow("Status") = ""
                        result.Rows.Add(LogRow)
                        LogRow = result.NewRow()
                        LogRow("Log") = GetLocalResourceObject("String76").ToString + " 5 : " + Format(Val(Temp.LiftStartRange5.ToString), "00") + ":" + Format(Val(Temp.LiftEndRange5.ToString), "00")
                        LogRow("Status") = ""
                        result.Rows.Add(LogRow)
                        LogRow = result.NewRow()
                        LogRow("Log") = GetLocalResourceObject("String76").ToString + " 6 : " + Format(Val(Temp.LiftStartRange6.ToString), "00") + ":" + Format(Val(Temp.LiftEndRange6.ToString), "00")
                        LogRow("Status") = ""
                        result.Rows.Add(LogRow)
                    End If

                Loop
                ' The reader is closed before cn2. The Using blocks dispose both if the loop
                ' throws part-way.
                odr2.Close()
                End Using
                cn2.Close()
                End Using
            Else
                LogRow = result.NewRow()
                ' This is the same unreachable row as in UploadRackAccess: resource text, tag
                ' name, then the server time in double angle brackets.
                LogRow("Log") = GetLocalResourceObject("String99").ToString + tagname + " <<" + DateTime.Now.ToString + ">>"
                LogRow("Status") = GetLocalResourceObject("String49").ToString()
                result.Rows.Add(LogRow)
            End If
        Next

        Finally
        ' This runs even if the loop throws, so the client is released on every path that enters
        ' the Try.
        Runtime.InteropServices.Marshal.ReleaseComObject(nFalcoClass)
        End Try
        ' This line is not reached when the loop throws, so in that case the earlier result stays
        ' in the session.
        Session("DResult") = result
    End Sub

    ''' <summary>
    ''' Same flow again, but reads one holiday time set per Holiday row. The row is looked up by
    ''' HolNo and labelled by Desc.
    ''' </summary>
    Protected Sub UploadHoliday()
        ' The flow and result table match the two methods above. Only the table read and the rows
        ' logged differ.
        Dim iErr As Integer
        Dim result As DataTable
        result = New DataTable("DResult")
        Dim LogRow As DataRow
        result.Columns.Add("Log", GetType(String))
        result.Columns.Add("Status", GetType(String))
        Dim ipAdd As String
        Dim nFalcoClass As New TorteRix.FalcoCommandClient
        iErr = 0
        Dim isControllerOK As Boolean = False
        Dim sMessage As String
        Dim Dt As DataTable
        sMessage = ""
        ' The same DController precondition applies: IP, TagName and DOORID columns must be
        ' present and not DBNull.
        Dt = Session("DController")
        Try
        For i As Integer = 0 To Dt.Rows.Count - 1
            Dim tagname As String
            ipAdd = Dt.Rows(i).Item("IP")
            tagname = Dt.Rows(i).Item("TagName")
            Try
                progress = GetLocalResourceObject("String90").ToString() + " : " & Dt.Rows(i).Item("TagName") & "(" & ipAdd & ")"
            Catch ex As Exception

            End Try
            Dim cStamp As TorteRix.DateTimeStruct
            ' Only the return code is checked. The date written to cStamp is not read.
            iErr = nFalcoClass.FalcoGetDateTime(ipAdd, 2003, Val(Dt.Rows(i)("DOORID")), cStamp, sMessage)

            If iErr <> 0 Then
                isControllerOK = False
            Else
                isControllerOK = True
            End If

            If isControllerOK = True Then
                Using cn2 As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
                cn2.Open()
                ' The structure is created once per controller. The number, day, month and time
                ' set logged below are read from it after each holiday call.
                Dim Temp As New TorteRix.HolidayTimesetStruct
                ' Every Holiday row is read for each reachable controller. Rows need HolNo, which
                ' is sent to the device as the holiday number, and Desc, which is used only as a
                ' label.
                Dim sqlquery2 As String = "select * from Holiday"
                Dim cmd2 As New SqlCommand(sqlquery2, cn2)
                Using odr2 As SqlDataReader = cmd2.ExecuteReader()
                Do While odr2.Read() = True
                    ' The same Temp structure is passed for every holiday row of this controller.
                    Dim xIRet As Integer = nFalcoClass.FalcoQuickGetHolidayTimeSet(ipAdd, 2003, Val(Dt.Rows(i)("DOORID")), Val(odr2("HolNo").ToString), Temp, sMessage)
                    If xIRet <> 0 Then
                        LogRow = result.NewRow()
                        ' Desc labels the row. A DBNull Desc prints as an empty label because
                        ' DBNull.ToString returns an empty string.
                        LogRow("Log") = GetLocalResourceObject("String43").ToString + " [" + odr2("Desc").ToString + "] : " + tagname
                        LogRow("Status") = GetLocalResourceObject("String49").ToString()
                        result.Rows.Add(LogRow)
                    Else
                        LogRow = result.NewRow()
                        ' On success this header is followed by three detail rows: the holiday
                        ' number, its date and its time set, four rows in all.
                        LogRow("Log") = GetLocalResourceObject("String77").ToString + " [" + odr2("Desc").ToString + "]  : " + tagname
                        LogRow("Status") = GetLocalResourceObject("String50").ToString()
                        result.Rows.Add(LogRow)

                        LogRow = result.NewRow()
                        ' CStr applies no padding, so holiday 3 prints as "3".
                        LogRow("Log") = GetLocalResourceObject("String73").ToString + CStr(Temp.HolidayNo)
                        LogRow("Status") = ""
                        result.Rows.Add(LogRow)
                        LogRow = result.NewRow()
                        ' Printed day first, then month. Day 5 of month 12 prints as "05/12".
                        LogRow("Log") = GetLocalResourceObject("String74").ToString + Format(Val(Temp.HolidayDay.ToString), "00") + "/" + Format(Val(Temp.HolidayMon.ToString), "00")
                        LogRow("Status") = ""
                        result.Rows.Add(LogRow)
                        LogRow = result.NewRow()
                        ' The time set number is padded like the date parts, so 4 is shown as
                        ' "04".
                        LogRow("Log") = GetLocalResourceObject("String75").ToString + Format(Val(Temp.HolidayTimeSet.ToString), "00")
                        LogRow("Status") = ""
                        result.Rows.Add(LogRow)
                    End If

                Loop
                ' The reader closes before the connection, and both are disposed by their Using
                ' blocks if a read throws.
                odr2.Close()
                End Using
                cn2.Close()
                End Using
            Else
                LogRow = result.NewRow()
                ' An unreachable controller gets this one row and no holiday rows, with the
                ' server's local time in the text.
                LogRow("Log") = GetLocalResourceObject("String99").ToString + tagname + " <<" + DateTime.Now.ToString + ">>"
                LogRow("Status") = GetLocalResourceObject("String49").ToString()
                result.Rows.Add(LogRow)
            End If
        Next

        Finally
        ' The client is released here after the last controller, or after an exception ends the
        ' loop.
        Runtime.InteropServices.Marshal.ReleaseComObject(nFalcoClass)
        End Try
        ' This overwrites any result left in the session by an earlier upload of any kind, since
        ' every method stores to the same key.
        Session("DResult") = result
    End Sub
End Class
