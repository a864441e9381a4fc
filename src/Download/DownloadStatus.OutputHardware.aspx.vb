' Runs one of three commands against every controller row in the DController session table and
' stores a per-controller outcome table in Session("DResult"). Each method creates one command
' client and first probes each controller with a date-time read. Only when that read returns zero
' does it send its command: an alarm output switch with final argument 1 or 0, or a hardware
' parameter block chosen by Session("HardwareParameterMode") and sent between a login and a
' logout. Each attempted command adds a Log/Status row and an audit entry, while an unreachable
' controller gets a timestamped row and no audit entry. The client is released in Finally, and
' only then is the result table stored.
Partial Public Class DownloadStatus
    Inherits System.Web.UI.Page

    Protected Sub DownloadActivateOutput()

        ' The result table is built fresh on each call and has one row per controller in
        ' DController order. Callers read it from Session("DResult") after the method returns.
        Dim dt As DataTable = New DataTable("DResult")
        dt.Columns.Add("Log", GetType(System.String))
        dt.Columns.Add("Status", GetType(System.String))
        Dim objFalco As New TorteRix.FalcoCommandClient
        Dim Result As Integer = 0
        Dim Stat As Boolean = False
        Dim ErrMessage As String = ""
        ' Expects a DataTable with IP, TagName and DOORID columns, one row per controller. If the
        ' session entry is missing, dtb.Rows throws inside the Try, so the client is still
        ' released but no DResult is written.
        Dim dtb As DataTable = Session("DController")
        Dim rows As DataRow
        Dim IPAddress As String
        Dim TagName As String
        Try
        For i = 0 To dtb.Rows.Count - 1
            IPAddress = dtb.Rows(i).Item("IP")
            TagName = dtb.Rows(i).Item("TagName")

            Try
                ' Updates the progress text before each controller is contacted. A failed resource
                ' lookup is swallowed here so that it cannot stop the loop.
                progress = Me.GetLocalResourceObject("String90").ToString & " : " & dtb.Rows(i).Item("TagName") & "(" & IPAddress & ")"
            Catch ex As Exception

            End Try


            Dim dTime As TorteRix.DateTimeStruct
            ' The date-time read serves only as a reachability check: dTime is never read
            ' afterwards, and only the zero or nonzero return decides whether the command is sent.
            ' Val turns DOORID into a number, so "3" gives 3 and text with no leading digits gives
            ' 0.
            Result = objFalco.FalcoGetDateTime(IPAddress, 2003, Val(dtb.Rows(i).Item("DOORID")), dTime, ErrMessage)
            If Result <> 0 Then
                Stat = False
            Else
                Stat = True
            End If

            If Stat = True Then
                Dim iResult As Integer = 0
                ' This call differs from the deactivate call only in its last argument, 1 here and
                ' 0 there. A nonzero return counts as failure and is logged with String15 and
                ' Status String6, while zero logs String16 with String8.
                iResult = objFalco.FalcoAlarmOutputControl(IPAddress, 2003, Val(dtb.Rows(i).Item("DOORID")), 0, 1, 1, ErrMessage)
                If iResult <> 0 Then
                    rows = dt.NewRow()
                    rows("Log") = Me.GetLocalResourceObject("String15").ToString() & TagName
                    rows("Status") = Me.GetLocalResourceObject("String6").ToString()
                    dt.Rows.Add(rows)
                    Dim Audit As Utility = New Utility
                    ' Both outcomes of an attempted command are audited with the log text just
                    ' built. The unreachable branch below writes no audit entry.
                    Audit.AuditTrial(Request.UserHostName.ToString(), Session("Username").ToString(), "Download\Activate Output", "Download Utility", rows("Log").ToString)
                    Audit = Nothing
                Else
                    rows = dt.NewRow()
                    rows("Log") = Me.GetLocalResourceObject("String16").ToString() & TagName
                    rows("Status") = Me.GetLocalResourceObject("String8").ToString()
                    dt.Rows.Add(rows)
                    Dim Audit As Utility = New Utility
                    Audit.AuditTrial(Request.UserHostName.ToString(), Session("Username").ToString(), "Download\Activate Output", "Download Utility", rows("Log").ToString)
                    Audit = Nothing
                End If
            Else
                rows = dt.NewRow()
                ' An unreachable controller gets String9, the tag name and the current time
                ' between << and >>, for example the String9 text, then Door1 and then <<time>>.
                ' It shares failure status String6 with the command branch.
                rows("Log") = Me.GetLocalResourceObject("String9").ToString() & TagName & " <<" & DateTime.Now.ToString() & ">>"
                rows("Status") = Me.GetLocalResourceObject("String6").ToString()
                dt.Rows.Add(rows)
            End If
        Next
        Finally
        ' One client serves all controllers and is released once after the loop. An exception
        ' inside the loop still releases it but skips the Session write below, which leaves any
        ' earlier DResult in place.
        System.Runtime.InteropServices.Marshal.ReleaseComObject(objFalco)
        End Try
        Session("DResult") = dt
    End Sub

    ''' <summary>
    ''' Follows DownloadActivateOutput step for step. It differs only in the output argument, the
    ''' String17/String18 log texts and the audit action name.
    ''' </summary>
    Protected Sub DownloadDeActivateOutput()

        Dim dt As DataTable = New DataTable("DResult")
        dt.Columns.Add("Log", GetType(System.String))
        dt.Columns.Add("Status", GetType(System.String))
        Dim objFalco As New TorteRix.FalcoCommandClient
        Dim Result As Integer = 0
        Dim Stat As Boolean = False
        Dim ErrMessage As String = ""
        Dim dtb As DataTable = Session("DController")
        Dim rows As DataRow
        Dim IPAddress As String
        Dim TagName As String
        Try
        For i = 0 To dtb.Rows.Count - 1
            IPAddress = dtb.Rows(i).Item("IP")
            TagName = dtb.Rows(i).Item("TagName")

            Try
                progress = Me.GetLocalResourceObject("String90").ToString & " : " & dtb.Rows(i).Item("TagName") & "(" & IPAddress & ")"
            Catch ex As Exception

            End Try


            Dim dTime As TorteRix.DateTimeStruct
            Result = objFalco.FalcoGetDateTime(IPAddress, 2003, Val(dtb.Rows(i).Item("DOORID")), dTime, ErrMessage)
            If Result <> 0 Then
                Stat = False
            Else
                Stat = True
            End If

            If Stat = True Then
                Dim iResult As Integer = 0
                ' Passes 0 as the final argument where activation passes 1. A nonzero return is
                ' logged as failure with String17, and zero is logged with String18.
                iResult = objFalco.FalcoAlarmOutputControl(IPAddress, 2003, Val(dtb.Rows(i).Item("DOORID")), 0, 1, 0, ErrMessage)
                If iResult <> 0 Then
                    rows = dt.NewRow()
                    rows("Log") = Me.GetLocalResourceObject("String17").ToString() & TagName
                    rows("Status") = Me.GetLocalResourceObject("String6").ToString()
                    dt.Rows.Add(rows)
                    Dim Audit As Utility = New Utility
                    Audit.AuditTrial(Request.UserHostName.ToString(), Session("Username").ToString(), "Download\DeActivate Output", "Download Utility", rows("Log").ToString)
                    Audit = Nothing
                Else
                    rows = dt.NewRow()
                    rows("Log") = Me.GetLocalResourceObject("String18").ToString() & TagName
                    rows("Status") = Me.GetLocalResourceObject("String8").ToString()
                    dt.Rows.Add(rows)
                    Dim Audit As Utility = New Utility
                    Audit.AuditTrial(Request.UserHostName.ToString(), Session("Username").ToString(), "Download\DeActivate Output", "Download Utility", rows("Log").ToString)
                    Audit = Nothing
                End If
            Else
                rows = dt.NewRow()
                rows("Log") = Me.GetLocalResourceObject("String9").ToString() & TagName & " <<" & DateTime.Now.ToString() & ">>"
                rows("Status") = Me.GetLocalResourceObject("String6").ToString()
                dt.Rows.Add(rows)
            End If
        Next
        Finally
        System.Runtime.InteropServices.Marshal.ReleaseComObject(objFalco)
        End Try
        Session("DResult") = dt
    End Sub

    ''' <summary>
    ''' Pushes one hardware parameter block to each reachable controller. The block is picked per
    ''' controller from Session("HardwareParameterMode"); the client then logs in, sends the block
    ''' and logs out, and a failed login skips the send.
    ''' </summary>
    Protected Sub DownloadHardwareParameter()

        Dim dt As DataTable = New DataTable("DResult")
        dt.Columns.Add("Log", GetType(System.String))
        dt.Columns.Add("Status", GetType(System.String))
        Dim objFalco As New TorteRix.FalcoCommandClient
        Dim Result As Integer = 0
        Dim Stat As Boolean = False
        Dim ErrMessage As String = ""
        Dim dtb As DataTable = Session("DController")
        Dim rows As DataRow
        Dim IPAddress As String
        Dim TagName As String
        Try
        For i = 0 To dtb.Rows.Count - 1
            IPAddress = dtb.Rows(i).Item("IP")
            TagName = dtb.Rows(i).Item("TagName")

            Try
                progress = Me.GetLocalResourceObject("String90").ToString & " : " & dtb.Rows(i).Item("TagName") & "(" & IPAddress & ")"
            Catch ex As Exception

            End Try


            Dim dTime As TorteRix.DateTimeStruct
            Result = objFalco.FalcoGetDateTime(IPAddress, 2003, Val(dtb.Rows(i).Item("DOORID")), dTime, ErrMessage)
            If Result <> 0 Then
                Stat = False
            Else
                Stat = True
            End If

            If Stat = True Then
                Dim iResult As Integer = 0
                Dim iStatus As Integer
                ' Filled by the Select Case below. If the mode matches none of "1" to "9", no
                ' field is set here and str is sent as declared.
                Dim str As TorteRix.HardwareParameterStruct
                ' In every case ReaderTotalBit equals FirstPartBit, and KeypadMode2, KeypadMode3
                ' and the network, hardware, card number, checksum and reserved fields hold the
                ' same values. The cases differ only in ReaderMode1, ReaderMode2, FirstPartBit,
                ' SecondPartBit and KeypadMode1.
                Select Case Session("HardwareParameterMode")
                    Case "1" 'Existing Controller - Tap 1 to 3
                        str.CardNoBit = 0
                        str.CardNoTotalBit = 0
                        str.ChecksumBit = 0
                        str.FirstPartBit = 12
                        str.HardwareMode1 = 0
                        str.HardwareMode2 = 0
                        str.KeypadMode1 = 6
                        str.KeypadMode2 = 4
                        str.KeypadMode3 = 0
                        str.NetworkMode = 0
                        str.NetworkSpeed = 0
                        str.ReaderMode1 = 1
                        str.ReaderMode2 = 26
                        str.ReaderTotalBit = 12
                        str.Reserved = 0
                        str.SecondPartBit = 16

                    ' Same values as mode 1 except SecondPartBit, which is 24 instead of 16.
                    Case "2" 'Monitoring Only_12key output 
                        str.NetworkMode = 0
                        str.NetworkSpeed = 0
                        str.HardwareMode1 = 0
                        str.HardwareMode2 = 0
                        str.ReaderMode1 = 1
                        str.ReaderMode2 = 26
                        str.ReaderTotalBit = 12
                        str.FirstPartBit = 12
                        str.SecondPartBit = 24
                        str.CardNoTotalBit = 0
                        str.CardNoBit = 0
                        str.ChecksumBit = 0
                        str.KeypadMode1 = 6
                        str.KeypadMode2 = 4
                        str.KeypadMode3 = 0
                        str.Reserved = 0

                    ' First of the 16-bit modes with ReaderMode2 34. Mode 4 differs from it only
                    ' in SecondPartBit 24, and mode 6 only in SecondPartBit 16.
                    Case "3" 'Controller Only_Anti Passback=OFF_12key output 
                        str.NetworkMode = 0
                        str.NetworkSpeed = 0
                        str.HardwareMode1 = 0
                        str.HardwareMode2 = 0
                        str.ReaderMode1 = 1
                        str.ReaderMode2 = 34
                        str.ReaderTotalBit = 16
                        str.FirstPartBit = 16
                        str.SecondPartBit = 32
                        str.CardNoTotalBit = 0
                        str.CardNoBit = 0
                        str.ChecksumBit = 0
                        str.KeypadMode1 = 6
                        str.KeypadMode2 = 4
                        str.KeypadMode3 = 0
                        str.Reserved = 0

                    Case "4" 'Controller Only_Anti Passback =OFF_24key output 
                        str.NetworkMode = 0
                        str.NetworkSpeed = 0
                        str.HardwareMode1 = 0
                        str.HardwareMode2 = 0
                        str.ReaderMode1 = 1
                        str.ReaderMode2 = 34
                        str.ReaderTotalBit = 16
                        str.FirstPartBit = 16
                        str.SecondPartBit = 24
                        str.CardNoTotalBit = 0
                        str.CardNoBit = 0
                        str.ChecksumBit = 0
                        str.KeypadMode1 = 6
                        str.KeypadMode2 = 4
                        str.KeypadMode3 = 0
                        str.Reserved = 0

                    ' The only mode that uses 20 for ReaderTotalBit and FirstPartBit, together
                    ' with ReaderMode2 42.
                    Case "5" 'Controller Only_Anti Passback=ON_Wiegand w/o Pulse_Weigand 
                        str.NetworkMode = 0
                        str.NetworkSpeed = 0
                        str.HardwareMode1 = 0
                        str.HardwareMode2 = 0
                        str.ReaderMode1 = 1
                        str.ReaderMode2 = 42
                        str.ReaderTotalBit = 20
                        str.FirstPartBit = 20
                        str.SecondPartBit = 24
                        str.CardNoTotalBit = 0
                        str.CardNoBit = 0
                        str.ChecksumBit = 0
                        str.KeypadMode1 = 6
                        str.KeypadMode2 = 4
                        str.KeypadMode3 = 0
                        str.Reserved = 0

                    Case "6" 'Controller Only_Anti Passback=OFF_Wiegand w/o Pulse_Weigand 
                        str.NetworkMode = 0
                        str.NetworkSpeed = 0
                        str.HardwareMode1 = 0
                        str.HardwareMode2 = 0
                        str.ReaderMode1 = 1
                        str.ReaderMode2 = 34
                        str.ReaderTotalBit = 16
                        str.FirstPartBit = 16
                        str.SecondPartBit = 16
                        str.CardNoTotalBit = 0
                        str.CardNoBit = 0
                        str.ChecksumBit = 0
                        str.KeypadMode1 = 6
                        str.KeypadMode2 = 4
                        str.KeypadMode3 = 0
                        str.Reserved = 0

                    ' ReaderMode1 is 0 from this case on. Mode 7 differs from mode 8 only in
                    ' ReaderMode2, 32 against 34.
                    Case "7" 'Controller Only_Anti Passback=OFF_24key_Reader Connected_Weigand 
                        str.NetworkMode = 0
                        str.NetworkSpeed = 0
                        str.HardwareMode1 = 0
                        str.HardwareMode2 = 0
                        str.ReaderMode1 = 0
                        str.ReaderMode2 = 32
                        str.ReaderTotalBit = 16
                        str.FirstPartBit = 16
                        str.SecondPartBit = 32
                        str.CardNoTotalBit = 0
                        str.CardNoBit = 0
                        str.ChecksumBit = 0
                        str.KeypadMode1 = 6
                        str.KeypadMode2 = 4
                        str.KeypadMode3 = 0
                        str.Reserved = 0

                    Case "8" 'Controller Only_Anti Passback=OFF_12key_Reader Connected_Weigand 
                        str.NetworkMode = 0
                        str.NetworkSpeed = 0
                        str.HardwareMode1 = 0
                        str.HardwareMode2 = 0
                        str.ReaderMode1 = 0
                        str.ReaderMode2 = 34
                        str.ReaderTotalBit = 16
                        str.FirstPartBit = 16
                        str.SecondPartBit = 32
                        str.CardNoTotalBit = 0
                        str.CardNoBit = 0
                        str.ChecksumBit = 0
                        str.KeypadMode1 = 6
                        str.KeypadMode2 = 4
                        str.KeypadMode3 = 0
                        str.Reserved = 0

                    ' Identical to mode 8 except KeypadMode1, which is 4 instead of 6.
                    Case "9" ' 9 6 7 15 8 : 0: For Cotroller Only - 4key Output/Pin/Wiegand format not set
                        str.NetworkMode = 0
                        str.NetworkSpeed = 0
                        str.HardwareMode1 = 0
                        str.HardwareMode2 = 0
                        str.ReaderMode1 = 0
                        str.ReaderMode2 = 34
                        str.ReaderTotalBit = 16
                        str.FirstPartBit = 16
                        str.SecondPartBit = 32
                        str.CardNoTotalBit = 0
                        str.CardNoBit = 0
                        str.ChecksumBit = 0
                        str.KeypadMode1 = 4
                        str.KeypadMode2 = 4
                        str.KeypadMode3 = 0
                        str.Reserved = 0
                End Select

                iStatus = 0
                ' A login is made before the parameter write, though the probe above needs none.
                ' Any nonzero status skips both the write and the logout.
                iStatus = objFalco.FalcoLogin(IPAddress, 2003, 0, "0123456789", "")
                If iStatus = 0 Then
                    ' Sends the block for the door taken from DOORID. A nonzero result is logged
                    ' with String19/String6 and zero with String20/String8, and both outcomes are
                    ' audited.
                    iResult = objFalco.FalcoSetHardwareParameter(IPAddress, 2003, Val(dtb.Rows(i).Item("DOORID")), str, ErrMessage)
                    If iResult <> 0 Then
                        rows = dt.NewRow()
                        rows("Log") = Me.GetLocalResourceObject("String19").ToString() & TagName
                        rows("Status") = Me.GetLocalResourceObject("String6").ToString()
                        dt.Rows.Add(rows)
                        Dim Audit As Utility = New Utility
                        Audit.AuditTrial(Request.UserHostName.ToString(), Session("Username").ToString(), "Download\Hardware Parameter", "Download Utility", rows("Log").ToString)
                        Audit = Nothing
                    Else
                        rows = dt.NewRow()
                        rows("Log") = Me.GetLocalResourceObject("String20").ToString() & TagName
                        rows("Status") = Me.GetLocalResourceObject("String8").ToString()
                        dt.Rows.Add(rows)
                        Dim Audit As Utility = New Utility
                        Audit.AuditTrial(Request.UserHostName.ToString(), Session("Username").ToString(), "Download\Hardware Parameter", "Download Utility", rows("Log").ToString)
                        Audit = Nothing
                    End If
                    ' Runs after either outcome of the write, so each successful login is paired
                    ' with exactly one logout. Its return value is ignored.
                    objFalco.FalcoLogout(IPAddress, 2003, 0, "")
                Else
                    rows = dt.NewRow()
                    ' A failed login reuses the write-failure text String19 and status String6.
                    ' Unlike a failed write, it adds no audit entry.
                    rows("Log") = Me.GetLocalResourceObject("String19").ToString() & TagName
                    rows("Status") = Me.GetLocalResourceObject("String6").ToString()
                    dt.Rows.Add(rows)
                End If
            Else
                rows = dt.NewRow()
                rows("Log") = Me.GetLocalResourceObject("String9").ToString() & TagName & " <<" & DateTime.Now.ToString() & ">>"
                rows("Status") = Me.GetLocalResourceObject("String6").ToString()
                dt.Rows.Add(rows)
            End If
        Next
        Finally
        ' Released once, after the whole loop, because the same client handles the probe, login,
        ' write and logout for every controller.
        System.Runtime.InteropServices.Marshal.ReleaseComObject(objFalco)
        End Try
        Session("DResult") = dt
    End Sub
End Class
