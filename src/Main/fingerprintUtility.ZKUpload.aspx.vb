' Reads fingerprint templates from each device ticked in ChkBoxController through the zkemkeeper
' SDK and gathers one row per enrolled user into a DataTable keyed by conFingertemp. UploadTmp
' walks the selected items and, for each one, pings and connects to the device. It lists the
' device's users, reads up to two templates per user and, when asked, passes each template to
' UpdateTmp. If a progress object is supplied, it receives messages in the language held in
' Session("DL"), and its IsStopped flag can end the device loop early. The finished table is
' stored in Session under the same key and bound to DataGrid.
Imports System.Data
Imports System.Data.OleDb
Imports System.Threading
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports DevExpress.Web
Imports DevExpress.Web.ASPxGridView
Imports System.Web.Configuration.WebConfigurationManager


Partial Public Class fingerprintUtility
    Inherits System.Web.UI.Page

    Protected WithEvents ChkBoxController As Global.System.Web.UI.WebControls.CheckBoxList

    Protected WithEvents DataGrid As Global.DevExpress.Web.ASPxGridView.ASPxGridView

    Private Const conFingertemp As String = "FingerTemplate"


    ''' <summary>
    ''' e is typed Object, so UpdateProgress and IsStopped are resolved by late binding at run time.
    ''' Session("DL") must be set whenever e is supplied, because ToString is called on it directly.
    ''' When saveDB is False, templates are only shown in the grid and UpdateTmp is never called.
    ''' </summary>
    Public Sub UploadTmp(ByVal saveDB As Boolean, Optional ByRef [e] As Object = Nothing)

        Dim rowSelect As Integer = 0
        Dim Progress As Integer = 1

        Dim table As DataTable = New DataTable(conFingertemp)

        table.Columns.Add("Table47_01", GetType(String))
        table.Columns.Add("Table47_02", GetType(String))
        table.Columns.Add("Table47_03", GetType(String))
        table.Columns.Add("Table47_04", GetType(String))
        table.Columns.Add("Table47_05", GetType(String))
        table.Columns.Add("Table47_06", GetType(String))

        Dim i, j As Integer

        If Not [e] Is Nothing Then

            ' Progress starts at 1 and grows by 5 per step, or by 2 per user. It wraps back to 1
            ' once it reaches 100, so the bar cycles instead of measuring completion. For example,
            ' 1, 6, …, 96, then 101 becomes 1.
            Progress = Progress + 5
            If Progress >= 100 Then
                Progress = 1
                [e].UpdateProgress(Progress)
            End If

            ' Only these four culture codes produce a message; any other value sends nothing.
            ' th-TH reuses the English text.
            Select Case Session("DL").ToString
                Case "en-US"
                    [e].UpdateProgress(Progress, "Initial communication .. .")
                Case "pt-BR"
                    [e].UpdateProgress(Progress, "Comunicação inicial ...")
                Case "es-ES"
                    [e].UpdateProgress(Progress, "Comunicación inicial ....")
                Case "th-TH"
                    [e].UpdateProgress(Progress, "Initial communication .. .")
            End Select


        End If


        ' Counts the ticked devices first, so an empty selection can be reported before any device
        ' is contacted.
        For i = 0 To ChkBoxController.Items.Count - 1
            If ChkBoxController.Items(i).Selected = True Then
                rowSelect = rowSelect + 1
            End If
        Next

        ' With nothing selected, the warning stays visible for one second and then the bar is
        ' cleared. Session and DataGrid keep whatever they held before.
        If rowSelect = 0 Then
            If Not [e] Is Nothing Then

                Progress = 98

                Select Case Session("DL").ToString
                    Case "en-US"
                        [e].UpdateProgress(Progress, "No device selected to proceed ! ")
                    Case "pt-BR"
                        [e].UpdateProgress(Progress, "Nenhum dispositivo selecionado para continuar !")
                    Case "es-ES"
                        [e].UpdateProgress(Progress, "No hay ningún dispositivo seleccionado para continuar !")
                    Case "th-TH"
                        [e].UpdateProgress(Progress, "No device selected to proceed ! ")
                End Select

                Threading.Thread.Sleep(1000)

                [e].UpdateProgress(0, "")

            End If
        Else


            For i = 0 To ChkBoxController.Items.Count - 1

                If ChkBoxController.Items(i).Selected = True Then

                    ' Cancellation is checked once per selected device, before it is contacted.
                    ' After Exit For, the rows gathered so far are still stored in Session and
                    ' bound to the grid.
                    If Not [e] Is Nothing AndAlso [e].IsStopped Then
                        [e].UpdateProgress(0)
                        Exit For
                    End If

                    Dim arrDev As String = ""
                    Dim arrDevIP As String = ""
                    Dim arrDevPORT As String = ""

                    ' Each item Value is comma-separated. The first field is the host given to
                    ' Ping and Connect_Net, and the second is converted with Val into
                    ' Connect_Net's integer port argument; for example, "devA,4370,x" gives host
                    ' devA and port 4370. A value with fewer than three fields throws
                    ' IndexOutOfRangeException.
                    Dim DevInfos() As String = ChkBoxController.Items(i).Value.ToString.Split(CType(",", Char))

                    arrDev = DevInfos(0)
                    arrDevIP = DevInfos(1)
                    arrDevPORT = DevInfos(2)

                    If Not [e] Is Nothing Then

                        Progress = Progress + 5
                        If Progress >= 100 Then
                            Progress = 1
                        End If

                        Select Case Session("DL").ToString
                            Case "en-US"
                                [e].UpdateProgress(Progress, "Communicate with device : <" & arrDev & ">")
                            Case "pt-BR"
                                [e].UpdateProgress(Progress, "Comunique-se com o dispositivo: <" & arrDev & ">")
                            Case "es-ES"
                                [e].UpdateProgress(Progress, "Comunicarse con el dispositivo: <" & arrDev & ">")
                            Case "th-TH"
                                [e].UpdateProgress(Progress, "Communicate with device : <" & arrDev & ">")
                        End Select

                    End If

                    Dim DevPassword As String = ""
                    Dim Devname As String = ""
                    Dim IsAdmin As Boolean = False
                    Dim DevFingerTemp As String = ""
                    Dim MachMode As Int32 = 1
                    Dim MaxUser As Int32 = 0


                    Dim objZk As zkemkeeper.CZKEM = New zkemkeeper.CZKEMClass
                    Dim blnPing As Boolean

                    ' A one-second ping runs first, so an unreachable device is skipped without
                    ' waiting on Connect_Net. Afterwards blnPing also holds the connect result,
                    ' which later decides whether Disconnect is called.
                    blnPing = My.Computer.Network.Ping(arrDev, 1000)
                    If blnPing Then
                        blnPing = objZk.Connect_Net(arrDev, CInt(Val(arrDevIP)))
                    End If

                    If blnPing Then
                        If Not [e] Is Nothing Then
                            Progress = Progress + 5
                            If Progress >= 100 Then
                                Progress = 1
                                [e].UpdateProgress(Progress)
                            End If
                            Select Case Session("DL").ToString
                                Case "en-US"
                                    [e].UpdateProgress(Progress, "Device : <" & arrDev & "> Connected !")
                                Case "pt-BR"
                                    [e].UpdateProgress(Progress, "Dispositivo : <" & arrDev & "> Conectado!")
                                Case "es-ES"
                                    [e].UpdateProgress(Progress, "Dispositivo : <" & arrDev & "> Conectado!")
                                Case "th-TH"
                                    [e].UpdateProgress(Progress, "Device : .<" & arrDev & "> Connected !")
                            End Select
                        End If
                        ' These calls disable the device, open a batch on machine 1 and load all
                        ' users and templates into SDK memory. GetAllUserInfo and GetUserTmpStr
                        ' read from that buffer, so this loading must happen before the loop.
                        objZk.EnableDevice(1, False)
                        objZk.BeginBatchUpdate(1, 1)
                        objZk.ReadAllUserID(1)     'read all user info to memory
                        objZk.ReadAllTemplate(1)

                        Dim nCard As Long
                        Dim nValue As Integer
                        Dim nTmpLength As Integer

                        ' Each True return yields the next user. nCard receives the enrollment
                        ' number that GetUserTmpStr later uses to fetch templates, and the loop
                        ' ends when no users remain.
                        While objZk.GetAllUserInfo(MachMode, nCard, Devname, DevPassword, nValue, IsAdmin)  'Get user info from memory
                            Dim eCardNumber As String = "0000000000"

                            ' The return value is ignored; only the resulting contents of
                            ' eCardNumber are used.
                            If objZk.GetStrCardNumber(eCardNumber) Then

                            End If

                            ' Falls back to the enrollment number when the card string evaluates
                            ' to zero or is not numeric. For example, card "0" with nCard 57
                            ' becomes "0000000057" below.
                            If Val(eCardNumber) <= 0 Then
                                eCardNumber = CStr(nCard)
                            End If

                            Dim row As DataRow = table.NewRow()
                            ' The format pads to ten digits, so 12345 becomes "0000012345", while
                            ' longer numbers keep all their digits. The same padded key is passed
                            ' to GetCardName and UpdateTmp.
                            row("Table47_01") = Format(Val(eCardNumber), "0000000000")
                            row("Table47_02") = GetCardName(Format(Val(eCardNumber), "0000000000"), Devname)
                            row("Table47_03") = nCard

                            If Not [e] Is Nothing Then

                                Progress = Progress + 2
                                If Progress >= 100 Then
                                    Progress = 1
                                    [e].UpdateProgress(Progress)
                                End If

                                Select Case Session("DL").ToString
                                    Case "en-US"
                                        [e].UpdateProgress(Progress, "Reading Templete No : <" & Format(Val(nCard), "0000000000") & "> ")
                                    Case "pt-BR"
                                        [e].UpdateProgress(Progress, "Leitura de impressões digitais : <" & Format(Val(nCard), "0000000000") & "> ")
                                    Case "es-ES"
                                        [e].UpdateProgress(Progress, "Lectura de huellas digitales : <" & Format(Val(nCard), "0000000000") & "> ")
                                    Case "th-TH"
                                        [e].UpdateProgress(Progress, "Reading Templete No : <" & Format(Val(nCard), "0000000000") & "> ")
                                End Select
                            End If

                            ' Only finger indexes 0 and 1 are read, into Table47_05 and
                            ' Table47_06. A finger with no template leaves its column null, and
                            ' the row is still added.
                            For j = 0 To 1
                                If objZk.GetUserTmpStr(MachMode, CInt(nCard), j, DevFingerTemp, nTmpLength) Then

                                    If j = 0 Then
                                        row("Table47_05") = DevFingerTemp
                                    Else
                                        row("Table47_06") = DevFingerTemp
                                    End If


                                    ' UpdateTmp is called once per template actually read, with
                                    ' the padded card number, the finger index, the template text,
                                    ' the user name and the password.
                                    If saveDB = True Then

                                        Call UpdateTmp(Format(Val(eCardNumber), "0000000000"), j, DevFingerTemp, Devname, DevPassword)

                                    End If

                                End If
                            Next j
                            table.Rows.Add(row)

                        End While

                    Else
                        ' On a failed ping or connect, the failure message is held for one second
                        ' before the next device is tried.
                        If Not [e] Is Nothing Then

                            Progress = Progress + 5
                            If Progress >= 100 Then
                                Progress = 1
                                [e].UpdateProgress(Progress)
                            End If

                            Select Case Session("DL").ToString
                                Case "en-US"
                                    [e].UpdateProgress(Progress, "Fail to connect Device : .<" & arrDev & "> ")
                                Case "pt-BR"
                                    [e].UpdateProgress(Progress, "Falha ao conectar dispositivos: .<" & arrDev & "> ")
                                Case "es-ES"
                                    [e].UpdateProgress(Progress, "Falla al comunicarse con controlador   : .<" & arrDev & "> ")
                                Case "th-TH"
                                    [e].UpdateProgress(Progress, "Fail to connect Device : .<" & arrDev & "> ")
                            End Select

                            Threading.Thread.Sleep(1000)

                        End If
                    End If

                    ' These calls run after every selected device, whether or not it connected,
                    ' and they end by re-enabling machine 1. Disconnect is called only when the
                    ' connection succeeded.
                    objZk.BatchUpdate(MachMode)
                    objZk.RefreshData(MachMode)
                    objZk.EnableDevice(MachMode, True)
                    If blnPing Then objZk.Disconnect()

                End If


            Next i

            ' Clears the progress bar after all devices are done or the loop was stopped.
            If Not [e] Is Nothing Then
                [e].UpdateProgress(0, "")
            End If

            ' The table replaces any earlier one in Session, and the grid is bound to that Session
            ' object rather than to the local variable.
            Session(conFingertemp) = table
            DataGrid.DataSource = Session(conFingertemp)
            DataGrid.DataBind()

        End If

    End Sub

End Class
