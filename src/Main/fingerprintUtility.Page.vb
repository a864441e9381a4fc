Imports System.Data.SqlClient
Imports System.Configuration

Partial Public Class fingerprintUtility

    Protected WithEvents ProgressBar1 As Global.EO.Web.ProgressBar
    Protected WithEvents rblJob As Global.System.Web.UI.WebControls.RadioButtonList
    ''' <summary>
    ''' ProgressBar1_RunTask picks its code path from this label's text. The text is set only on the
    ''' first load and is kept across postbacks in view state.
    ''' </summary>
    Protected WithEvents lblBrand As Global.System.Web.UI.WebControls.Label

    ''' <summary>
    ''' The first load sets the brand, trims the job list to that brand, lists the terminals and
    ''' binds the template grid. Postbacks redo none of this.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Page.IsPostBack Then
            lblBrand.Text = New Utility().CheckFingerPrint
            ' The jobs each brand's code has: Suprema sends all templates and clears whole devices.
            If lblBrand.Text <> "ZK" Then rblJob.Items.Remove(rblJob.Items.FindByValue("DownloadUser"))
            If lblBrand.Text = "SUPREMA" Then
                rblJob.Items.Remove(rblJob.Items.FindByValue("DownloadSelected"))
                rblJob.Items.Remove(rblJob.Items.FindByValue("ClearSelected"))
            End If

            ' Item value "IP,port,model,terminal ID", as the jobs split it.
            Dim cn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            cn.Open()
            ' Only rows whose Table43_05 is '1' are listed as terminals.
            Dim dr As SqlDataReader = New SqlCommand("select * from Table43 where Table43_05 = '1'", cn).ExecuteReader
            Do While dr.Read
                ' The text shows Table43_01 followed by the IP in brackets.
                ChkBoxController.Items.Add(New ListItem(dr("Table43_01").ToString & " (" & dr("Table43_02").ToString & ")", _
                    dr("Table43_02").ToString & "," & dr("Table43_03").ToString & "," & dr("Table43_04").ToString & "," & dr("Table43_06").ToString))
            Loop
            dr.Close()
            cn.Close()
            BindGrid()
        End If
    End Sub

    ''' <summary>
    ''' The job chosen in rblJob runs under the brand in the label. A job value that the brand's
    ''' Select does not list does nothing. e goes to each job so it can report progress and see a
    ''' stop.
    ''' </summary>
    Protected Sub ProgressBar1_RunTask(ByVal sender As Object, ByVal e As EO.Web.ProgressTaskEventArgs) Handles ProgressBar1.RunTask
        Select Case lblBrand.Text
            Case "ZK"
                Select Case rblJob.SelectedValue
                    Case "Upload"
                        UploadTmp(False, e)
                    Case "UploadSave"
                        UploadTmp(True, e)
                    Case "Download"
                        DownloadTmp(False, e)
                    Case "DownloadSelected"
                        DownloadTmp(True, e)
                    Case "DownloadUser"
                        DownloadTmpValsato(False, e)
                    Case "Clear"
                        ClearTemplate(e)
                    Case "ClearSelected"
                        ClearTemplateSelected(e)
                End Select
            Case "SUPREMA"
                Select Case rblJob.SelectedValue
                    Case "Upload"
                        UploadTmpSuprema(False, e)
                    Case "UploadSave"
                        UploadTmpSuprema(True, e)
                    Case "Download"
                        DownloadTmpSuprema(False, e)
                    Case "Clear"
                        ClearTemplateSuprema(e)
                End Select
            Case Else
                ' Any other brand is a Virdi one, as on the device edit page.
                ' The users the Virdi terminal lists, filled by EventGetUserInfoList.
                Dim users As New DataTable("FingerUser")
                users.Columns.Add("UserID")
                users.Columns.Add("UserName")
                ' Each Virdi run puts a new empty table in the session, replacing any earlier
                ' list.
                Session("objDTFingerUser") = users
                Select Case rblJob.SelectedValue
                    Case "Upload"
                        UploadTmpVirdi(False, e)
                    Case "UploadSave"
                        UploadTmpVirdi(True, e)
                    Case "Download"
                        DownloadTmpVirdi(False, e)
                    Case "DownloadSelected"
                        DownloadTmpVirdi(True, e)
                    Case "Clear"
                        ClearTemplateVirdi(e)
                    Case "ClearSelected"
                        ClearTemplateVirdiSelected(e)
                End Select
        End Select
    End Sub

    Private Sub objUCSAPICOM_EventTerminalConnected() Handles objUCSAPICOM.EventTerminalConnected
        ' Each terminal event handler below only records the event in a field of this class.
        bConnected = True
    End Sub

    Private Sub objUCSAPICOM_EventAddUser() Handles objUCSAPICOM.EventAddUser
        bEventAddUser = True
    End Sub

    Private Sub objUCSAPICOM_EventDeleteUser() Handles objUCSAPICOM.EventDeleteUser, objUCSAPICOM.EventDeleteAllUser
        ' Single-user and all-user deletes set the same flag, so the flag cannot show which one
        ' finished.
        bDeleteAllFinger = True
    End Sub

    Private Sub objUCSAPICOM_EventGetUserInfoList() Handles objUCSAPICOM.EventGetUserInfoList
        ' A row is added only when the terminal reports users. The done flag is set once
        ' CurrentIndex reaches TotalNumber. With TotalNumber 0, the first event sets the flag and
        ' adds no row.
        If objTerminalUserData.TotalNumber > 0 Then objDTFingerUser.Rows.Add(objTerminalUserData.UserID, objTerminalUserData.UserName)
        If objTerminalUserData.CurrentIndex >= objTerminalUserData.TotalNumber Then bEventGetAllUser = True
    End Sub

    Private Sub objUCSAPICOM_EventGetUserData() Handles objUCSAPICOM.EventGetUserData
        ' Each event overwrites the previous template text and unique ID, so only the last user
        ' fetched is kept.
        bstrFIR = objTerminalUserData.TextFIR
        bstrVirdiRFID = objTerminalUserData.UniqueID
    End Sub

End Class
