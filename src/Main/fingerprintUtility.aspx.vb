' Pushes user records and fingerprint templates from Table47 to each fingerprint device ticked in
' ChkBoxController, through one zkemkeeper CZKEM object per device. DownloadTmp loads either all
' Table47 rows or only the rows picked in DataGrid. For each ticked device it then pings, connects
' and disables the device, writes each user and template, sets a verify mode, refreshes the device
' and enables it again. When a progress object e is passed, each stage reports a message in the
' Session("DL") language through late-bound e.UpdateProgress, and e.IsStopped lets the caller
' cancel between devices and between rows. One SQL connection is opened at the start and closed on
' normal completion.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Web
Imports System.Configuration

Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic
Imports System.Collections.Generic


Partial Public Class fingerprintUtility
    Inherits System.Web.UI.Page


    ''' <summary>
    ''' e is used late-bound, so it must offer UpdateProgress(percent[, text]) and IsStopped;
    ''' passing Nothing runs the whole upload with no progress output. selectedRecord True limits
    ''' the upload to the rows picked in DataGrid, and False sends every Table47 row.
    ''' </summary>
    Sub DownloadTmp(Optional ByVal selectedRecord As Boolean = False, _
                    Optional ByRef e As Object = Nothing)


        Dim connect As SqlConnection
        ' The connection string comes from the ConnStr app setting; this single open connection
        ' serves both adapters below and is closed only at the end of the method.
        connect = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        connect.Open()

        Dim da As SqlDataAdapter
        Dim Ds As DataSet

        Dim sSQL As String

        Dim objXControl As zkemkeeper.CZKEM

        Dim vControllerSN As String
        Dim vPort As String
        Dim vLastUpdate As String

        Dim vOk As Boolean
        Dim vError As Integer
        Dim vMsg As String
        Dim vArr() As String
        Dim vFilter As String
        Dim vRecord As String
        Dim vParams As New List(Of SqlParameter)
        '''''''''''''
        Dim c As Integer
        Dim i As Integer
        Dim j As Integer
        Dim intProgress As Integer = 0
        Dim vStrCardNumber As String
        Dim vCardNo As String
        Dim vCardPin As String
        Dim vFPUserID As Integer
        Dim vFP0 As String
        Dim vFP1 As String
        Dim vLanguage As String
        '
        vMsg = ""
        '
        Ds = New DataSet()

        ''START controller
        sSQL = "select * from Table43 where Table43_05 = '1'"
        ' Controllers flagged Table43_05 = '1' fill the "Controller" table, but the devices that
        ' are contacted come from the ticked items of ChkBoxController.
        da = New SqlDataAdapter(sSQL, connect)
        da.Fill(Ds, "Controller")


        ' Progress starts at 0, so this first step shows 5; the reset-to-1 branch matters only
        ' once later steps push the counter past 99.
        If Not e Is Nothing Then
            ''Restart
            intProgress = intProgress + 5
            If intProgress >= 100 Then
                intProgress = 1
                e.UpdateProgress(intProgress)
            End If
            vLanguage = Session("DL").ToString
            ' Only these four codes produce a message, and any other Session("DL") value skips the
            ' update; a missing DL session value throws on ToString.
            Select Case vLanguage
                Case "en-US"
                    e.UpdateProgress(intProgress, "Initial communication .. .")
                Case "pt-BR"
                    e.UpdateProgress(intProgress, "Comunicação inicial ...")
                Case "es-ES"
                    e.UpdateProgress(intProgress, "Comunicación inicial ....")
                Case "th-TH"
                    e.UpdateProgress(intProgress, "Initial communication .. .")
            End Select
        End If

        vFilter = ""
        If selectedRecord Then
            vRecord = ""
            ' The picked key values become a parameter list: three picked rows give "@p0,@p1,@p2"
            ' with one SqlParameter each, so no value is ever concatenated into the SQL text.
            If DataGrid.Selection.Count > 0 Then

                Dim vList As List(Of Object)
                vList = DataGrid.GetSelectedFieldValues("Table47_01")
                Dim builder As New System.Text.StringBuilder(vList(0).ToString)

                If vList.Count > 0 Then
                    For i = 0 To vList.Count - 1
                        If i = 0 Then
                            vRecord = vRecord & "@p" & i.ToString
                        Else
                            vRecord = vRecord & ",@p" & i.ToString
                        End If
                        vParams.Add(New SqlParameter("@p" & i.ToString, vList(i).ToString))
                    Next
                End If
            End If
            ' If selectedRecord is True but nothing is picked, vRecord stays empty and no filter
            ' is added, so every Table47 row is loaded.
            If vRecord <> "" Then
                vFilter = " Where Table47_01 In(" & vRecord & ")"
            End If
        End If

        ''READ ALL USER INFO
        sSQL = "select * from Table47" & vFilter
        da = New SqlDataAdapter(sSQL, connect)
        ' When no filter was built, vParams is empty and no parameters are attached.
        da.SelectCommand.Parameters.AddRange(vParams.ToArray)
        da.Fill(Ds, "Template")
        c = 0
        ''Check if user select controller 
        For i = 0 To ChkBoxController.Items.Count - 1
            If ChkBoxController.Items(i).Selected Then
                c = c + 1
            End If
        Next
        ''if there is no user select controller
        If c = 0 Then
            If Not e Is Nothing Then
                ''Start Getting
                intProgress = 98

                vLanguage = Session("DL").ToString
                Select Case vLanguage
                    Case "en-US"
                        e.UpdateProgress(intProgress, "No device selected to proceed ! ")

                    Case "pt-BR"
                        e.UpdateProgress(intProgress, "Nenhum dispositivo selecionado para continuar !")
                    Case "es-ES"
                        e.UpdateProgress(intProgress, "No hay ningún dispositivo seleccionado para continuar !")
                    Case "th-TH"
                        e.UpdateProgress(intProgress, "No device selected to proceed ! ")
                End Select
                ' The warning is held for one second, then the bar is cleared.
                Threading.Thread.Sleep(1000)
                e.UpdateProgress(0, "")
            End If
        Else
            ''Get checklist control and download fp
            Dim vRemoteControlOK As Boolean 'check remote control
            vRemoteControlOK = False
            For i = 0 To ChkBoxController.Items.Count - 1
                If ChkBoxController.Items(i).Selected Then
                    ''check screen
                    If Not e Is Nothing AndAlso e.IsStopped Then
                        e.UpdateProgress(0, "")
                        Exit For
                    End If

                    ''Controller index
                    vArr = ChkBoxController.Items(i).Value.ToString.Split(",")
                    vControllerSN = vArr(0)
                    vPort = vArr(1)
                    vLastUpdate = vArr(2)
                    If Not e Is Nothing Then
                        ''Start Getting
                        intProgress = intProgress + 5
                        If intProgress >= 100 Then
                            intProgress = 1
                        End If
                        vLanguage = Session("DL").ToString
                        Select Case vLanguage
                            Case "en-US"
                                e.UpdateProgress(intProgress, "Communicate with device : <" & vControllerSN & ">")
                            Case "pt-BR"
                                e.UpdateProgress(intProgress, "Comunique-se com o dispositivo: <" & vControllerSN & ">")
                            Case "es-ES"
                                e.UpdateProgress(intProgress, "Comunicarse con el dispositivo: <" & vControllerSN & ">")
                            Case "th-TH"
                                e.UpdateProgress(intProgress, "Communicate with device : <" & vControllerSN & ">")
                        End Select
                    End If


                    objXControl = New zkemkeeper.CZKEM
                    ' The device address is pinged with a one-second timeout, and Connect_Net is
                    ' tried only if the ping answers; the port goes through Val, so a non-numeric
                    ' port becomes 0.
                    vOk = My.Computer.Network.Ping(vControllerSN, 1000) 'Check IP available
                    If vOk Then
                        vOk = objXControl.Connect_Net(vControllerSN, Val(vPort)) ' connect to controller
                    End If
                    '
                    If vOk Then
                        ' The device stays disabled while users are written and is enabled again
                        ' after RefreshData below, so both calls must stay paired on every path
                        ' that connected.
                        objXControl.EnableDevice(1, False) 'disable controller

                        For j = 0 To Ds.Tables("Template").Rows.Count - 1

                            ' Stop is also checked per row; the device is disconnected here, and
                            ' after the row loop exits, RefreshData, EnableDevice and Disconnect
                            ' still run on that object.
                            If Not e Is Nothing AndAlso CBool(e.IsStopped) Then
                                Try
                                    objXControl.Disconnect()
                                Catch ex As Exception
                                End Try
                                e.UpdateProgress(0, "")
                                Exit For
                            End If

                            vCardNo = Ds.Tables("Template").Rows(j).Item("Table47_01").ToString
                            vCardPin = Ds.Tables("Template").Rows(j).Item("Table47_02").ToString
                            vStrCardNumber = Ds.Tables("Template").Rows(j).Item("Table47_03").ToString
                            vFP0 = Ds.Tables("Template").Rows(j).Item("Table47_05").ToString
                            vFP1 = Ds.Tables("Template").Rows(j).Item("Table47_06").ToString

                            ' vStrCardNumber is overwritten here with the numeric value of
                            ' vCardNo.
                            vStrCardNumber = Val(vCardNo)

                            ' On a little-endian machine, card numbers above Int32.MaxValue are
                            ' folded into the 32-bit user ID by keeping the low four bytes of the
                            ' Int64. For example, 3000000000 becomes 3000000000 − 4294967296 =
                            ' −1294967296, and 5000000000 becomes 705032704. Smaller values
                            ' convert directly, and a non-numeric card number gives 0 through Val.
                            If Val(vCardNo) > 2147483647 Then
                                vFPUserID = BitConverter.ToInt32(BitConverter.GetBytes(CLng(Val(vCardNo))), 0)
                            Else
                                vFPUserID = Val(vCardNo)
                            End If

                            ' The ID worked out above stays when ZKMIFARE is "NO" in any letter
                            ' case; any other value, including a missing setting, takes the
                            ' GetCardFPUserID path.
                            If UCase(ConfigurationManager.AppSettings("ZKMIFARE")) <> "NO" Then
                                vFPUserID = CInt(GetCardFPUserID(vCardNo))
                            End If

                            If Not e Is Nothing Then
                                ''Start Getting
                                intProgress = intProgress + 2
                                If intProgress >= 100 Then
                                    intProgress = 1
                                    e.UpdateProgress(intProgress)

                                End If
                                vLanguage = Session("DL").ToString
                                Select Case vLanguage
                                    Case "en-US"
                                        e.UpdateProgress(intProgress, "Reading Templete No : <" & Ds.Tables("Template").Rows(j).Item("Table47_01").ToString & "> ")

                                    Case "pt-BR"
                                        e.UpdateProgress(intProgress, "Leitura de impressões digitais : <" & Ds.Tables("Template").Rows(j).Item("Table47_01").ToString & "> ")

                                    Case "es-ES"
                                        e.UpdateProgress(intProgress, "Lectura de huellas digitales : <" & Ds.Tables("Template").Rows(j).Item("Table47_01").ToString & "> ")
                                    Case "th-TH"
                                        e.UpdateProgress(intProgress, "Reading Templete No : <" & Ds.Tables("Template").Rows(j).Item("Table47_01").ToString & "> ")

                                End Select

                            End If

                            ' Stored templates for finger 0 and finger 1 are deleted only when the
                            ' row carries new template text for that finger, so an empty column
                            ' leaves the device's existing template alone; the delete result in
                            ' vOk is replaced by SetUserInfo below.
                            If vFP0 <> "" Then

                                vOk = objXControl.DelUserTmp(1, vFPUserID, 0)
                            End If
                            If vFP1 <> "" Then
                                vOk = objXControl.DelUserTmp(1, vFPUserID, 1)
                            End If

                            ' The card number is set right before SetUserInfo, so it is in place
                            ' when the user is written; keep this order.
                            objXControl.SetStrCardNumber(Val(vCardNo))


                            ' The user is written with vCardPin as the name and
                            ' GetCardPin(vCardNo) as the password; the templates and the verify
                            ' mode are written only if this call succeeds.
                            vOk = objXControl.SetUserInfo(1, vFPUserID, vCardPin, GetCardPin(vCardNo), 0, True)
                            If vOk Then

                                ''FP0
                                If vFP0 <> "" Then

                                    vOk = objXControl.SetUserTmpStr(1, vFPUserID, 0, vFP0)

                                    If vOk Then
                                        ' vMsg gains a tab for each successful template and a
                                        ' failure text for each failed one; a later SetUserInfo
                                        ' failure replaces the whole string with an error code.
                                        vMsg = vMsg & vbTab
                                        If Not e Is Nothing Then
                                            ''Start Getting
                                            intProgress = intProgress + 5
                                            If intProgress >= 100 Then
                                                intProgress = 1
                                                e.UpdateProgress(intProgress)

                                            End If
                                            vLanguage = Session("DL").ToString
                                            Select Case vLanguage
                                                Case "en-US"
                                                    e.UpdateProgress(intProgress, "Success download fingerprint to device <" & vControllerSN & "> ")

                                                Case "pt-BR"
                                                    e.UpdateProgress(intProgress, "Impressão digital baixada com sucesso para o dispositivo <" & vControllerSN & "> ")
                                                Case "es-ES"
                                                    e.UpdateProgress(intProgress, "Huella digital descargada con éxito al dispositivo <" & vControllerSN & "> ")
                                                Case "th-TH"
                                                    e.UpdateProgress(intProgress, "Success download fingerprint to device <" & vControllerSN & "> ")

                                            End Select
                                            ' Each successful first-finger upload pauses one
                                            ' second so its message can be read, so a run with a
                                            ' progress object costs at least a second per row that
                                            ' has finger 0.
                                            Threading.Thread.Sleep(1000)

                                        End If

                                    Else
                                        vMsg = vMsg & "Fail to download fingerprint to device <" & vControllerSN & ">"
                                        If Not e Is Nothing Then
                                            ''Start Getting
                                            intProgress = intProgress + 5
                                            If intProgress >= 100 Then
                                                intProgress = 1
                                                e.UpdateProgress(intProgress)

                                            End If
                                            vLanguage = Session("DL").ToString
                                            Select Case vLanguage
                                                Case "en-US"
                                                    e.UpdateProgress(intProgress, "Fail to download fingerprint to device <" & vControllerSN & "> ")
                                                Case "pt-BR"
                                                    e.UpdateProgress(intProgress, "Falha ao baixar impressão digital para o dispositivo <" & vControllerSN & "> ")
                                                Case "es-ES"
                                                    e.UpdateProgress(intProgress, "Error al descargar huella digital para el dispositivo <" & vControllerSN & "> ")
                                                Case "th-TH"
                                                    e.UpdateProgress(intProgress, "Fail to download fingerprint to device <" & vControllerSN & "> ")

                                            End Select
                                            Threading.Thread.Sleep(1000)

                                        End If
                                    End If
                                End If
                                ''FP1
                                If vFP1 <> "" Then

                                    ' The second finger is written without any progress message;
                                    ' its outcome goes only into vMsg.
                                    vOk = objXControl.SetUserTmpStr(1, vFPUserID, 1, vFP1)
                                    If vOk Then
                                        vMsg = vMsg & vbTab

                                    Else

                                        vMsg = vMsg & "Fail to download fingerprint to device <" & vControllerSN & ">"
                                    End If
                                End If

                                Try
                                    ' GetCardFPMode's result picks the mode argument for
                                    ' SetUserInfoEx, and results outside 0–8 leave the mode
                                    ' unchanged. Any exception from the lookup or from the device
                                    ' call is swallowed, so the row still counts as written.
                                    Select Case GetCardFPMode(vCardNo)
                                        Case 0
                                            objXControl.SetUserInfoEx(1, vFPUserID, 129, 0) ''By default , H10 three finger
                                        Case 1
                                            objXControl.SetUserInfoEx(1, vFPUserID, 137, 0) ''By default , H10 three finger
                                        Case 2
                                            objXControl.SetUserInfoEx(1, vFPUserID, 138, 0)
                                        Case 3
                                            objXControl.SetUserInfoEx(1, vFPUserID, 140, 0)
                                        Case 4
                                            ' Case 4 passes the MAX_DEVICE constant instead of a
                                            ' literal code.
                                            objXControl.SetUserInfoEx(1, vFPUserID, MAX_DEVICE, 0)
                                        Case 5
                                            objXControl.SetUserInfoEx(1, vFPUserID, 133, 0)
                                        Case 6
                                            objXControl.SetUserInfoEx(1, vFPUserID, 135, 0)
                                        Case 7
                                            objXControl.SetUserInfoEx(1, vFPUserID, 132, 0)
                                        Case 8
                                            objXControl.SetUserInfoEx(1, vFPUserID, 131, 0)
                                    End Select
                                Catch ex As Exception
                                End Try

                            Else
                                ' When SetUserInfo fails, the device error code replaces vMsg and
                                ' is shown. The device is enabled here, yet the loop goes on to
                                ' the remaining rows.
                                objXControl.GetLastError(vError)
                                vMsg = vError.ToString

                                objXControl.EnableDevice(1, True)

                                If Not e Is Nothing Then
                                    ''Start Convert
                                    intProgress = intProgress + 5
                                    If intProgress >= 100 Then
                                        intProgress = 1
                                        e.UpdateProgress(intProgress)

                                    End If
                                    e.UpdateProgress(intProgress, "Operation failed,ErrorCode=" & vError.ToString & " <" & vControllerSN & "> ")

                                    Threading.Thread.Sleep(1000)
                                End If


                            End If

                        Next


                        ' Once all rows are written or the loop stops, the device is asked to
                        ' refresh its data and is enabled again.
                        objXControl.RefreshData(1)
                        objXControl.EnableDevice(1, True) 'enable controller

                    Else
                        If Not e Is Nothing Then
                            ''Start Convert
                            intProgress = intProgress + 5
                            If intProgress >= 100 Then
                                intProgress = 1
                                e.UpdateProgress(intProgress)

                            End If
                            vLanguage = Session("DL").ToString
                            Select Case vLanguage
                                Case "en-US"
                                    e.UpdateProgress(intProgress, "Fail to connect Device : .<" & vControllerSN & "> ")
                                Case "pt-BR"
                                    e.UpdateProgress(intProgress, "Falha ao conectar dispositivos: .<" & vControllerSN & "> ")
                                Case "es-ES"
                                    e.UpdateProgress(intProgress, "Falla al comunicarse con controlador   : .<" & vControllerSN & "> ")
                                Case "th-TH"
                                    e.UpdateProgress(intProgress, "Fail to connect Device : .<" & vControllerSN & "> ")

                            End Select

                            ' A failed connection keeps its message on screen for two seconds
                            ' before the next ticked device is tried.
                            Threading.Thread.Sleep(2000)

                        End If
                    End If

                    ' Disconnect runs for every ticked device that reached this point, whether or
                    ' not it connected, and the object is dropped so each device gets a fresh
                    ' CZKEM.
                    objXControl.Disconnect()
                    objXControl = Nothing
                End If
            Next

            ' After all devices are done, or after a stop, the progress bar is cleared.
            If Not e Is Nothing Then
                e.UpdateProgress(0, "")
            End If

        End If
        ' The connection is closed only when the method ends normally; an exception earlier leaves
        ' it open.
        connect.Close()

    End Sub

End Class
