' Reads configuration back from each access controller listed in the session and turns it into a
' two-column Log/Status table for display. Both routines walk Session("DController") row by row
' using the IP, TagName and DOORID columns. Each first probes the controller with FalcoGetDateTime
' and reads further only when that call returns zero. UploadHardwareParameter reads the hardware
' parameter block through the COM client, while UploadDoorParameter64 reads the extended door
' parameters through a NetFalco instance created per controller. Both update the shared progress
' text for each controller and, once the loop finishes, store the finished table in
' Session("DResult").
Imports System.Data
Imports System.Data.SqlClient

Imports NetFalcoLibrary
Partial Class UploadStatus
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Shared, so one value is held per application domain and seen by every request to this page
    ''' rather than per user. Each routine overwrites it with a localized label plus the tag name
    ''' and IP of the controller being read.
    ''' </summary>
    Private Shared progress As String

    ''' <summary>
    ''' Builds one block of rows per controller. A controller that fails the date-time probe or the
    ''' hardware read gets a single failure row. Otherwise it gets a header row, a derived mode
    ''' code, one row per hardware field and a blank separator row.
    ''' </summary>
    Protected Sub UploadHardwareParameter()

        ' Same table name and columns as in UploadDoorParameter64, so both routines store a table
        ' of one shape under the same session key.
        Dim objResult As New System.Data.DataTable("DResult")
        objResult.Columns.Add("Log", System.Type.GetType("System.String"))
        objResult.Columns.Add("Status", System.Type.GetType("System.String"))
        Dim dRow As System.Data.DataRow
        ' One COM client serves every controller in the loop, and the Finally block releases it,
        ' so it must not be used after the loop.
        Dim oFC As New TorteRix.FalcoCommandClient
        Dim nResult As Integer = 0
        Dim bUploadOK As Boolean = False
        Dim strErr As String = ""
        ' Receives the controller's date and time from the probe; only the probe's return code is
        ' used below.
        Dim ctlDateTime As TorteRix.DateTimeStruct
        ' Declared outside the loop, so the same structure is passed to FalcoGetHardwareParameter
        ' for every controller.
        Dim hwParam As TorteRix.HardwareParameterStruct

        ' Expected to hold the columns IP, TagName and DOORID. If the session entry is missing,
        ' the Rows access inside the Try throws, the Finally still releases the client, and
        ' Session("DResult") is left unchanged. An empty table yields a result table with columns
        ' but no rows.
        Dim myDtb As System.Data.DataTable = Session("DController")
        Dim intI As Integer = 0

        Try
        For intI = 0 To myDtb.Rows.Count - 1
            Dim ip As String
            Dim tagName As String

            ' IP and TagName are converted implicitly to String, so a DBNull value in either
            ' column throws InvalidCastException and ends the whole run.
            ip = myDtb.Rows(intI).Item("IP")
            tagName = myDtb.Rows(intI).Item("TagName")

            Try
                ' Any failure while building the progress text is swallowed so it cannot stop the
                ' upload, and progress then keeps the previous controller's text.
                progress = Me.GetLocalResourceObject("String90").ToString + " : " & myDtb.Rows(intI).Item("TagName") & "(" & ip & ")"
            Catch ex As Exception

            End Try

            ' Reachability probe: zero means the controller answered. Val takes the number from
            ' the leading digits of DOORID, so "3" gives 3 and non-numeric text gives 0.
            nResult = oFC.FalcoGetDateTime(ip, 2003, Val(myDtb.Rows(intI).Item("DOORID")), ctlDateTime, strErr)

            If nResult <> 0 Then
                bUploadOK = False
            Else
                bUploadOK = True
            End If

            'Begin the other jobs from here
            If bUploadOK = True Then
                ' The mode code is derived below from FirstPartBit, SecondPartBit and ReaderMode2;
                ' for example, 12, 24 and 26 give "2". Branches are tested in order and the first
                ' match wins. Codes 3 and 8 share 16, 32 and 34 and differ only by ReaderMode1.
                Dim strMCode As String

                ' Runs only after a successful probe. A nonzero return writes one failure row
                ' (String36, the tag and the current time, with status String49) and no field rows
                ' for this controller.
                nResult = oFC.FalcoGetHardwareParameter(ip, 2003, Val(myDtb.Rows(intI).Item("DOORID")), hwParam, strErr)
                If nResult <> 0 Then
                    dRow = objResult.NewRow
                    ' DateTime.Now.ToString formats the timestamp with the server's current
                    ' culture.
                    dRow("Log") = Me.GetLocalResourceObject("String36").ToString & tagName + " <<" + System.DateTime.Now.ToString + ">>"
                    dRow("Status") = Me.GetLocalResourceObject("String49").ToString
                    objResult.Rows.Add(dRow)
                Else
                    dRow = objResult.NewRow
                    ' The header row carries the success status String50, and the detail rows that
                    ' follow leave Status empty.
                    dRow("Log") = tagName + " : " + "<Hardware Parameter>"
                    dRow("Status") = Me.GetLocalResourceObject("String50").ToString
                    objResult.Rows.Add(dRow)

                    'generating mode

                    If hwParam.FirstPartBit = 12 And hwParam.SecondPartBit = 16 And hwParam.ReaderMode2 = 26 Then
                        strMCode = "1"
                    ElseIf hwParam.FirstPartBit = 12 And hwParam.SecondPartBit = 24 And hwParam.ReaderMode2 = 26 Then
                        strMCode = "2"
                    ElseIf hwParam.FirstPartBit = 16 And hwParam.SecondPartBit = 32 And hwParam.ReaderMode2 = 34 And hwParam.ReaderMode1 = 1 Then
                        ' Same three values as code 8; a ReaderMode1 of 1 selects code 3, while 0
                        ' falls through to code 8 below.
                        strMCode = "3"
                    ElseIf hwParam.FirstPartBit = 16 And hwParam.SecondPartBit = 24 And hwParam.ReaderMode2 = 34 Then
                        strMCode = "4"
                    ElseIf hwParam.FirstPartBit = 20 And hwParam.SecondPartBit = 24 And hwParam.ReaderMode2 = 42 Then
                        strMCode = "5"
                    ElseIf hwParam.FirstPartBit = 16 And hwParam.SecondPartBit = 16 And hwParam.ReaderMode2 = 34 Then
                        ' Codes 6 and 7 share 16 and 16 for the part bits and are told apart only
                        ' by ReaderMode2 (34 gives 6, 32 gives 7).
                        strMCode = "6"
                    ElseIf hwParam.FirstPartBit = 16 And hwParam.SecondPartBit = 16 And hwParam.ReaderMode2 = 32 Then
                        strMCode = "7"
                    ElseIf hwParam.FirstPartBit = 16 And hwParam.SecondPartBit = 32 And hwParam.ReaderMode2 = 34 And hwParam.ReaderMode1 = 0 Then
                        strMCode = "8"
                    End If


                    dRow = objResult.NewRow
                    dRow("Log") = "Mode : " + strMCode
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)

                    dRow = objResult.NewRow
                    ' Each hardware field is printed through CStr with no padding or scaling.
                    dRow("Log") = "Card No Bit :" + CStr(hwParam.CardNoBit)
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)

                    dRow = objResult.NewRow
                    dRow("Log") = "Card No Total Bit : " + CStr(hwParam.CardNoTotalBit)
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)

                    dRow = objResult.NewRow
                    dRow("Log") = "Check Sum Bit : " + CStr(hwParam.ChecksumBit)
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)

                    dRow = objResult.NewRow
                    dRow("Log") = "First Part Bit : " + CStr(hwParam.FirstPartBit)
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)

                    dRow = objResult.NewRow
                    dRow("Log") = "Hardware Mode 1 : " + CStr(hwParam.HardwareMode1)
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)

                    dRow = objResult.NewRow
                    dRow("Log") = "Hardware Mode 2 : " + CStr(hwParam.HardwareMode2)
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)


                    dRow = objResult.NewRow
                    dRow("Log") = "Kaypad Mode 1 : " + CStr(hwParam.KeypadMode1)
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)

                    dRow = objResult.NewRow
                    dRow("Log") = "Kaypad Mode 2 : " + CStr(hwParam.KeypadMode2)
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)

                    dRow = objResult.NewRow
                    dRow("Log") = "Kaypad Mode 3 : " + CStr(hwParam.KeypadMode3)
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)


                    dRow = objResult.NewRow
                    dRow("Log") = "Network Mode : " + CStr(hwParam.NetworkMode)
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)

                    dRow = objResult.NewRow
                    dRow("Log") = "Network Speed : " + CStr(hwParam.NetworkSpeed)
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)


                    dRow = objResult.NewRow
                    ' ReaderMode1 is shown under the plain label "Reader Mode"; it is the value
                    ' that separates mode codes 3 and 8.
                    dRow("Log") = "Reader Mode : " + CStr(hwParam.ReaderMode1)
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)

                    dRow = objResult.NewRow
                    dRow("Log") = "Reader Mode 2 : " + CStr(hwParam.ReaderMode2)
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)

                    dRow = objResult.NewRow
                    dRow("Log") = "Reader Total Bit : " + CStr(hwParam.ReaderTotalBit)
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)

                    dRow = objResult.NewRow
                    dRow("Log") = "Second Part Bit : " + CStr(hwParam.SecondPartBit)
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)

                    dRow = objResult.NewRow
                    dRow("Log") = "Reserved : " + CStr(hwParam.Reserved)
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)

                    ' A blank row separates this controller's block from the next one.
                    dRow = objResult.NewRow
                    dRow("Log") = ""
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)
                End If

            Else

                ' Probe failed: one row with String99, the tag and the current time, with status
                ' String49. No hardware read is attempted for this controller.
                dRow = objResult.NewRow
                dRow("Log") = Me.GetLocalResourceObject("String99").ToString & tagName + " <<" + System.DateTime.Now.ToString + ">>"
                dRow("Status") = Me.GetLocalResourceObject("String49").ToString
                objResult.Rows.Add(dRow)
            End If
        Next intI

        Finally
        ' Also runs when an exception escapes the loop; the exception then continues upward and
        ' the assignment to Session("DResult") below is skipped.
        System.Runtime.InteropServices.Marshal.ReleaseComObject(oFC)
        End Try

        ' Stored only after every controller has been processed, replacing any previous result
        ' under this key.
        Session("DResult") = objResult
    End Sub

    ''' <summary>
    ''' Uses the same loop and probe as UploadHardwareParameter but reads the extended door
    ''' parameter block through NetFalco. It prints each setting, decoding bit flags from Mode and
    ''' Mode2, a buzzer flag folded into LockRel_Tz, and ten auto-pin entries.
    ''' </summary>
    Protected Sub UploadDoorParameter64()

        Dim objResult As New System.Data.DataTable("DResult")
        objResult.Columns.Add("Log", System.Type.GetType("System.String"))
        objResult.Columns.Add("Status", System.Type.GetType("System.String"))
        Dim dRow As System.Data.DataRow
        ' Used here only for the date-time probe; the door read goes through NetFalco.
        Dim oFC As New TorteRix.FalcoCommandClient
        Dim nResult As Integer = 0
        Dim bUploadOK As Boolean = False
        Dim strErr As String = ""

        Dim myDtb As System.Data.DataTable = Session("DController")
        Dim intI As Integer = 0

        Try
        For intI = 0 To myDtb.Rows.Count - 1
            Dim ip As String
            Dim tagName As String
            Dim ctlDateTime As TorteRix.DateTimeStruct

            ip = myDtb.Rows(intI).Item("IP")
            tagName = myDtb.Rows(intI).Item("TagName")

            Try
                progress = Me.GetLocalResourceObject("String90").ToString & " : " & myDtb.Rows(intI).Item("TagName") & "(" & ip & ")"
            Catch ex As Exception

            End Try

            ' Same reachability check as in UploadHardwareParameter; a nonzero return skips the
            ' door read and writes the String99 failure row.
            nResult = oFC.FalcoGetDateTime(ip, 2003, Val(myDtb.Rows(intI).Item("DOORID")), ctlDateTime, strErr)

            If nResult <> 0 Then
                bUploadOK = False
            Else
                bUploadOK = True
            End If
            'Begin here
            If bUploadOK = True Then
                ' A fresh parameter buffer and NetFalco instance are created for each controller,
                ' so no values carry over from the previous door.
                Dim dpExt As New NetFalcoLibrary.NetFalco.nDoorParameterExt(10)
                Dim nfc As New NetFalcoLibrary.NetFalco(2113)

                'read door parameter
                nResult = nfc.JGetDoorParameterExt(ip, Val(myDtb.Rows(intI).Item("DOORID")), dpExt, strErr)
                ' The NetFalco instance is disposed right after its single read; only dpExt is
                ' used from here on.
                nfc.Dispose()

                nfc = Nothing

                ' Here a zero return takes the String38 failure branch with status String49, and
                ' any nonzero return prints the parameters. This is the reverse of how the Falco
                ' hardware read above is checked.
                If nResult = 0 Then
                    dRow = objResult.NewRow
                    dRow("Log") = Me.GetLocalResourceObject("String38").ToString & tagName + " <<" + System.DateTime.Now.ToString + ">>"
                    dRow("Status") = Me.GetLocalResourceObject("String49").ToString
                    objResult.Rows.Add(dRow)
                Else
                    dRow = objResult.NewRow
                    ' The success header holds String48, the tag and a fixed section label, with
                    ' status String50.
                    dRow("Log") = Me.GetLocalResourceObject("String48").ToString + tagName + "   :   " + "<Door Parameter>"
                    dRow("Status") = Me.GetLocalResourceObject("String50").ToString
                    objResult.Rows.Add(dRow)

                    dRow = objResult.NewRow
                    ' Flags are tested with (Mode + k) Xor Mode = k, where + binds tighter than
                    ' Xor. This holds exactly when bit k of a non-negative Mode is clear, because
                    ' adding k then flips only that bit. For Mode = 5 (binary 101), 6 Xor 5 = 3,
                    ' not 1, so bit 0 is set and the row shows "01".
                    dRow("Log") = Me.GetLocalResourceObject("String56").ToString & IIf((dpExt.Mode + 1 Xor dpExt.Mode) = 1, "Card Only", "01")
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)

                    dRow = objResult.NewRow
                    ' Val parses the ToString text back into a number, and the "00" format pads it
                    ' to at least two digits, so 5 prints as "05" and 123 stays "123".
                    dRow("Log") = Me.GetLocalResourceObject("String57").ToString + Format(Val(dpExt.ICPTz.ToString), "00")
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)

                    dRow = objResult.NewRow
                    dRow("Log") = Me.GetLocalResourceObject("String58").ToString + Format(Val(dpExt.OCPTz.ToString), "00")
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)

                    dRow = objResult.NewRow
                    ' Bit 1 (value 2) clear shows "Disabled". With Mode = 5, 7 Xor 5 = 2, so this
                    ' row prints "Disabled".
                    dRow("Log") = Me.GetLocalResourceObject("String59").ToString & IIf((dpExt.Mode + 2 Xor dpExt.Mode) = 2, "Disabled", "Enable")
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)

                    dRow = objResult.NewRow
                    ' Bit 2 (value 4) clear shows "No". With Mode = 5, 9 Xor 5 = 12, so the bit is
                    ' set and the row shows "Yes".
                    dRow("Log") = Me.GetLocalResourceObject("String60").ToString & IIf((dpExt.Mode + 4 Xor dpExt.Mode) = 4, "No", "Yes")
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)

                    dRow = objResult.NewRow
                    ' For bit 3 (value 8) the wording is reversed: a clear bit shows "Yes" and a
                    ' set bit shows "No".
                    dRow("Log") = Me.GetLocalResourceObject("String61").ToString & IIf((dpExt.Mode + 8 Xor dpExt.Mode) = 8, "Yes", "No")
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)

                    dRow = objResult.NewRow
                    dRow("Log") = Me.GetLocalResourceObject("String62").ToString + Format(dpExt.Antipass_Tz, "00")
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)

                    dRow = objResult.NewRow
                    dRow("Log") = Me.GetLocalResourceObject("String63").ToString + Format(Val(dpExt.GAPGin.ToString), "00")
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)

                    dRow = objResult.NewRow
                    ' Bits 5 and 6 (values 32 and 64) follow the usual rule: a clear bit shows
                    ' "No" and a set bit shows "Yes".
                    dRow("Log") = Me.GetLocalResourceObject("String64").ToString & IIf((dpExt.Mode + 32 Xor dpExt.Mode) = 32, "No", "Yes")
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)


                    dRow = objResult.NewRow
                    dRow("Log") = Me.GetLocalResourceObject("String65").ToString & IIf((dpExt.Mode + 64 Xor dpExt.Mode) = 64, "No", "Yes")
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)

                    ' Values above &H80 (128) carry a buzzer flag. The code subtracts 128 to get
                    ' the time-zone number and writes a buzzer row of Yes, so 131 prints "03" with
                    ' buzzer Yes. Exactly 128 takes the Else branch and prints "128" with buzzer
                    ' No.
                    If Val(dpExt.LockRel_Tz.ToString) > (&H80) Then
                        dRow = objResult.NewRow
                        dRow("Log") = Me.GetLocalResourceObject("String66").ToString + Format(Val(dpExt.LockRel_Tz.ToString) - &H80, "00")
                        dRow("Status") = ""
                        objResult.Rows.Add(dRow)

                        dRow = objResult.NewRow
                        dRow("Log") = "Buzzer for Door Release TZ : Yes"
                        dRow("Status") = ""
                        objResult.Rows.Add(dRow)
                    Else
                        dRow = objResult.NewRow
                        dRow("Log") = Me.GetLocalResourceObject("String66").ToString + Format(Val(dpExt.LockRel_Tz.ToString), "00")
                        dRow("Status") = ""
                        objResult.Rows.Add(dRow)

                        dRow = objResult.NewRow
                        dRow("Log") = "Buzzer for Door Release TZ : No"
                        dRow("Status") = ""
                        objResult.Rows.Add(dRow)
                    End If
                    dRow = objResult.NewRow
                    ' Door open time, lock release time and the facility codes are printed
                    ' unformatted through ToString.
                    dRow("Log") = Me.GetLocalResourceObject("String67").ToString + dpExt.DoorOpenTime.ToString
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)

                    dRow = objResult.NewRow
                    dRow("Log") = Me.GetLocalResourceObject("String68").ToString + Format(Val(dpExt.ExitButton_Tz.ToString), "00")
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)

                    dRow = objResult.NewRow
                    dRow("Log") = Me.GetLocalResourceObject("String69").ToString + dpExt.LockRelTime.ToString
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)

                    dRow = objResult.NewRow
                    ' Labels without a resource key are fixed English text.
                    dRow("Log") = "OutDualCard TZ: " + Format(Val(dpExt.OutDualCard_Tz.ToString), "00")
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)

                    dRow = objResult.NewRow
                    dRow("Log") = "InDualCard TZ: " + Format(Val(dpExt.InDualCard_Tz.ToString), "00")
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)

                    dRow = objResult.NewRow
                    ' OutputOffset is printed twice, here padded to two digits and again below
                    ' unformatted.
                    dRow("Log") = "Rack Output OffSet: " + Format(Val(dpExt.OutputOffset.ToString), "00")
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)

                    dRow = objResult.NewRow
                    ' Mode2 uses the same bit test; bit 0 clear shows "No" and set shows "Yes".
                    dRow("Log") = Me.GetLocalResourceObject("String70").ToString & IIf((dpExt.Mode2 + 1 Xor dpExt.Mode2) = 1, "No", "Yes")
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)

                    dRow = objResult.NewRow
                    dRow("Log") = Me.GetLocalResourceObject("String71").ToString + Format(dpExt.FireGID, "00")
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)

                    dRow = objResult.NewRow
                    ' Bit 2 (value 4) of Mode2: clear shows "No" and set shows "Yes".
                    dRow("Log") = "Facility Code Enabled : " & IIf((dpExt.Mode2 + 4 Xor dpExt.Mode2) = 4, "No", "Yes")
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)

                    dRow = objResult.NewRow
                    dRow("Log") = "Facility Code 1 : " + dpExt.Fcode1.ToString
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)

                    dRow = objResult.NewRow
                    dRow("Log") = "Facility Code 2 : " + dpExt.Fcode2.ToString
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)

                    dRow = objResult.NewRow
                    dRow("Log") = "Facility Code 3 : " + dpExt.Fcode3.ToString
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)

                    dRow = objResult.NewRow
                    dRow("Log") = "Facility Code 4 : " + dpExt.Fcode4.ToString
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)

                    dRow = objResult.NewRow
                    dRow("Log") = "Output Offset : " + dpExt.OutputOffset.ToString
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)

                    dRow = objResult.NewRow
                    dRow("Log") = "Rack ID : " + dpExt.RackID.ToString
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)


                    dRow = objResult.NewRow
                    ' Indexes 0 through 9 are read directly and shown as pins 1 to 10, so DoorPin
                    ' must hold at least ten entries or an exception ends the run. Each row gives
                    ' the pin number and its time zone padded to two digits.
                    dRow("Log") = "Pin No 1 : " + dpExt.DoorPin(0).AutoPinNo.ToString + "  TZ : " + Format(dpExt.DoorPin(0).AutoPin_TZ, "00")
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)

                    dRow = objResult.NewRow
                    dRow("Log") = "Pin No 2 : " + dpExt.DoorPin(1).AutoPinNo.ToString + "  TZ : " + Format(dpExt.DoorPin(1).AutoPin_TZ, "00")
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)

                    dRow = objResult.NewRow
                    dRow("Log") = "Pin No 3 : " + dpExt.DoorPin(2).AutoPinNo.ToString + "  TZ : " + Format(dpExt.DoorPin(2).AutoPin_TZ, "00")
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)

                    dRow = objResult.NewRow
                    dRow("Log") = "Pin No 4 : " + dpExt.DoorPin(3).AutoPinNo.ToString + "  TZ : " + Format(dpExt.DoorPin(3).AutoPin_TZ, "00")
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)

                    dRow = objResult.NewRow
                    dRow("Log") = "Pin No 5 : " + dpExt.DoorPin(4).AutoPinNo.ToString + "  TZ : " + Format(dpExt.DoorPin(4).AutoPin_TZ, "00")
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)

                    dRow = objResult.NewRow
                    dRow("Log") = "Pin No 6 : " + dpExt.DoorPin(5).AutoPinNo.ToString + "  TZ : " + Format(dpExt.DoorPin(5).AutoPin_TZ, "00")
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)

                    dRow = objResult.NewRow
                    dRow("Log") = "Pin No 7 : " + dpExt.DoorPin(6).AutoPinNo.ToString + "  TZ : " + Format(dpExt.DoorPin(6).AutoPin_TZ, "00")
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)

                    dRow = objResult.NewRow
                    dRow("Log") = "Pin No 8 : " + dpExt.DoorPin(7).AutoPinNo.ToString + "  TZ : " + Format(dpExt.DoorPin(7).AutoPin_TZ, "00")
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)

                    dRow = objResult.NewRow
                    dRow("Log") = "Pin No 9 : " + dpExt.DoorPin(8).AutoPinNo.ToString + "  TZ : " + Format(dpExt.DoorPin(8).AutoPin_TZ, "00")
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)

                    dRow = objResult.NewRow
                    dRow("Log") = "Pin No 10 : " + dpExt.DoorPin(9).AutoPinNo.ToString + "  TZ : " + Format(dpExt.DoorPin(9).AutoPin_TZ, "00")
                    dRow("Status") = ""
                    objResult.Rows.Add(dRow)
                End If
            Else
                ' Probe failed: same String99 failure row as in UploadHardwareParameter, and the
                ' door read is skipped.
                dRow = objResult.NewRow
                dRow("Log") = Me.GetLocalResourceObject("String99").ToString & tagName + " <<" + System.DateTime.Now.ToString + ">>"
                dRow("Status") = Me.GetLocalResourceObject("String49").ToString
                objResult.Rows.Add(dRow)
            End If
        Next intI

        Finally
        ' The COM client is released once, when the loop ends.
        System.Runtime.InteropServices.Marshal.ReleaseComObject(oFC)
        End Try

        ' Reached only when the loop finishes without an exception, since the Finally above does
        ' not catch. Otherwise the previous Session("DResult") stays in place.
        Session("DResult") = objResult

    End Sub

End Class
