Imports System.Data
Imports System.Data.SqlClient
Imports Verint.VideoSolutions.Framework
Imports Verint.VideoSolutions.Business.Common
Imports DevExpress.Web
Imports System.Net.Sockets
Imports TorteRix

Partial Public Class Falco
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load


    End Sub

    Protected Sub btnu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnu.Click


    End Sub

    Protected Sub Button5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.Click

        ' Each handler creates its own COM client and releases it with ReleaseComObject at the
        ' end, so no client is shared between clicks.
        Dim cmdCarddb As New FalcoCommandClient


        Dim ret As Integer = 0
        Dim errDesc As String = ""

        Dim carddb As CardDbStruct

        ' 3110239041 exceeds Int32.MaxValue, so it is a Long. GetBytes gives eight bytes, and on
        ' little-endian machines ToInt32 reads the low four. The 32-bit pattern is kept as a
        ' signed, negative Int32, just as 4294967295 would become -1.
        carddb.CardNo = BitConverter.ToInt32(BitConverter.GetBytes(3110239041), 0)

        carddb.AccessTimeZone = 1

        'QuickSet CardDB
        ret = cmdCarddb.FalcoQuickSetCardDb("192.168.0.201", 2003, 0, carddb, errDesc)


        ' Zero is the only result treated as success; any other value prints errDesc instead of
        ' the card fields.
        If Not ret = 0 Then
            Response.Write(errDesc)
        Else
            ' PinNo, CardStatus and Mode are printed as they stand in the local struct; only
            ' CardNo and AccessTimeZone were set here.
            Response.Write("Card No : " & carddb.CardNo & " , PIN NO : " & CInt(carddb.PinNo) & " , TIME ZONE : " & carddb.AccessTimeZone & " , CARD STATUS : " & carddb.CardStatus & " , MODE : " & carddb.Mode)
            Response.Write(carddb.AccessTimeZone)
        End If

        Runtime.InteropServices.Marshal.ReleaseComObject(cmdCarddb)

    End Sub

    Protected Sub Button6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button6.Click

        Dim cmdCarddb As New FalcoCommandClient

        Dim ret As Integer = 0
        Dim errDesc As String = ""

        Dim carddb As CardDbStruct

        carddb.CardNo = BitConverter.ToInt32(BitConverter.GetBytes(3110239041), 0)

        carddb.AccessTimeZone = 1

        'QuickClear CardDB
        ret = cmdCarddb.FalcoQuickClearCardDb("192.168.0.201", 2003, 0, BitConverter.ToInt32(BitConverter.GetBytes(3110239041), 0), errDesc)
        ' The card number sent is recomputed inline rather than taken from carddb, which here
        ' serves only to print the message.
        If Not ret = 0 Then
            Response.Write(errDesc)
        Else
            Response.Write("Card No : " & carddb.CardNo & " Deleted. ")
            Response.Write(carddb.AccessTimeZone)
        End If

        Runtime.InteropServices.Marshal.ReleaseComObject(cmdCarddb)

    End Sub

    Protected Sub Button7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button7.Click

        Dim falco As FalcoCommandClient
        Dim _retVal As Integer = 0
        Dim _inputParamters As IOInputParameterStruct

        'Get IO Input Parameters
        For i As Integer = 2 To 6
            ' Input IDs 2 through 6 are read one per pass, each with a fresh client that is
            ' released at the end of the pass.
            falco = New FalcoCommandClient
            Dim errdesc As String = ""

            ' The same _inputParamters struct is reused across passes, and results are appended to
            ' the response with no separator between them.
            _retVal = falco.FalcoGetIOInputParameter("192.168.0.129", 2003, 0, CShort(i), _inputParamters, errdesc)

            If Not _retVal = 0 Then
                Response.Write("Fail To download : " + errdesc)
            Else

                Response.Write("Successfull upload > InputID=" & CInt((_inputParamters.InputID)) & "? InputType=" & CInt(_inputParamters.InputType))

            End If
            Runtime.InteropServices.Marshal.ReleaseComObject(falco)
        Next
    End Sub

    Protected Sub Button8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button8.Click
        Dim falco As FalcoCommandClient
        Dim _retVal As Integer = 0
        Dim _inputParamters As IOInputParameterStruct

        'Set IO Input Parameters
        For i As Integer = 2 To 6
            ' Only InputID changes per pass; the other four fields are written with the same
            ' values for every input.
            With _inputParamters

                .InputID = CShort(i)
                .InputType = 1
                .OutPareGroup = 1
                .Parameter = 0
                .TimeZone = 1
            End With

            falco = New FalcoCommandClient
            Dim errdesc As String = ""

            _retVal = falco.FalcoSetIOInputParameter("192.168.0.129", 2003, 0, _inputParamters, errdesc)

            ' Success writes nothing, so only failing inputs appear in the response.
            If Not _retVal = 0 Then
                Response.Write("Fail To Set IO Input Parameter : " + errdesc)
            Else

            End If
            Runtime.InteropServices.Marshal.ReleaseComObject(falco)
        Next

    End Sub

    Protected Sub Button9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button9.Click
        Dim cmdResetInput As New FalcoCommandClient

        Dim errDesc As String = ""
        Dim ret As Integer = 0

        ' Clears the input parameters on the controller in one call with no input ID, unlike the
        ' per-input get and set loops.
        ret = cmdResetInput.FalcoClearIOInputParameter("192.168.0.129", 2003, 0, errDesc)
        If ret = 0 Then
            Response.Write("IO Input Parameter Reset ! ")
        Else
            Response.Write("Fail To Reset IO Input Parameter : " + errDesc)
        End If
        Runtime.InteropServices.Marshal.ReleaseComObject(cmdResetInput)
    End Sub

    Protected Sub Button10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button10.Click
        Dim cmdSetCardDb64 As FalcoCommandClient
        Dim _ret As Integer
        Dim carddb64 As CardDB64Struct
        Dim strError As String
        With carddb64

            .CardType = 0

            ' The card number is split across two segment fields; with seg1 at 0 and seg2 at 1,
            ' the success message later prints 1.
            .CardNoSeg1 = 0

            .CardNoSeg2 = 1

            .PinNo = 3333

            .AccessTimeZone = 1
            .AccessTimeZone = 1
            ' All Group1 Access Level
            .LiftAccessLvl = 1
            ' Bounded Mode
            .Mode = 1

            .Day = 1
            .Mon = 12
            .Year = 2011
            .Hour = 5

        End With

        cmdSetCardDb64 = New FalcoCommandClient
        ' The port is passed as the string "2003" here, whereas the other handlers pass the number
        ' 2003.
        _ret = cmdSetCardDb64.FalcoSetCardDb64("192.168.0.250", "2003", 0, carddb64, strError)
        If Not _ret = 0 Then

            Response.Write("Fail to set card to controller !!! " & vbCr & strError)


        Else

            ' The number shown is the constant 1, not read back from carddb64.
            Response.Write("Success Install card no : " & (1))


        End If

        Runtime.InteropServices.Marshal.ReleaseComObject(cmdSetCardDb64)

    End Sub
End Class
