' Creates or edits one temporary access-level row in tblTempAccessLevel for an existing card, then
' offers to push it to the controller through the download status page. On first load, the page
' fills the access-level lists from AccessNoTmpTbl and builds the hour, minute and
' validation-period lists. It translates labels according to the culture code in Session("DL"),
' binds a card lookup grid and caches that grid's DataSet in session. It then either loads the
' stored row (Session("DAction") = "Edit", keyed by Session("TempCardID")) or presets an expiry 12
' hours from now. Picking a card in the lookup popup copies its staff details into the form;
' saving validates the card number, inserts or updates the row and shows a confirmation popup
' whose OK button passes card, level and expiry to the download page through session.
Imports System.Data
Imports System.Configuration
Imports System.Data.SqlClient
Imports System.Web.UI.WebControls

''' <summary>
''' Holds no state of its own between requests; everything that must survive a postback lives in
''' control view state or in the session keys DL, DAction, TempCardID and tmpCardUserAccess.
''' </summary>
Public Class TemporaryCardAccessEdit
    Inherits System.Web.UI.Page

    Protected WithEvents lblMessage As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblCardNo As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtOriCardNo As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents ASPxImage2 As Global.DevExpress.Web.ASPxEditors.ASPxImage
    Protected WithEvents ASPxHyperLink1 As Global.DevExpress.Web.ASPxEditors.ASPxHyperLink
    Protected WithEvents Label1 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtName As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents Label2 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtDepartment As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents Label3 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtIC As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents Label9 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents cboOriAccessLevel As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents Label4 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents cboTempAccessLevel As Global.DevExpress.Web.ASPxEditors.ASPxComboBox
    Protected WithEvents Label5 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents cboExpiredDate As Global.DevExpress.Web.ASPxEditors.ASPxDateEdit
    Protected WithEvents Label7 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtHour As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents txtMinute As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents txtTimeShift As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents Label8 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtValidationPeriod As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents Label6 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtRemark As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents BtnAdd As Global.DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents BtnCancel As Global.DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents PanelContent1 As Global.DevExpress.Web.ASPxRoundPanel.PanelContent
    Protected WithEvents ASPxRoundPanelBody As Global.DevExpress.Web.ASPxRoundPanel.ASPxRoundPanel
    Protected WithEvents lblmessage2 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblLookupInfo As Global.DevExpress.Web.ASPxEditors.ASPxLabel
    Protected WithEvents Label48 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents DataGridClient As Global.DevExpress.Web.ASPxGridView.ASPxGridView
    Protected WithEvents btnLUOk As Global.DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents btnLUClose As Global.DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents Panel2 As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents ASPxPopupControl1 As Global.DevExpress.Web.ASPxPopupControl.ASPxPopupControl
    Protected WithEvents Label15 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents btnOKOK As Global.DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents btnCCC As Global.DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents Panel1 As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents Popup As Global.DevExpress.Web.ASPxPopupControl.ASPxPopupControl

    ''' <summary>
    ''' Runs before controls are created, so the culture chosen here governs both the page's
    ''' resource lookups and how dates and numbers are formatted and parsed later, including the
    ''' CDate call in the download confirmation handler.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        ' An unset session key compares equal to an empty string in VB, so a session without DL
        ' also falls through to en-US; CreateSpecificCulture lets a neutral name still yield a
        ' formatting culture.
        If Not Session("DL") = "" Then
            UICulture = Session("DL").ToString()
            Culture = Session("DL").ToString()
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(Session("DL").ToString())
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(Session("DL").ToString())
        Else
            UICulture = "en-US"
            Culture = "en-US"
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture("en-US")
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("en-US")
        End If
        ' Called last so the base page runs after the thread cultures above are in place.
        MyBase.InitializeCulture()
    End Sub


    ''' <summary>
    ''' Must run before ShowData or UpdateExpDate, because both select hour and minute entries by
    ''' text and need these items to exist.
    ''' </summary>
    Public Sub LoadDefaultData()
        Dim kk As Integer

        txtHour.Items.Clear()
        ' Hours are 01 to 12 only; morning or afternoon is carried separately by txtTimeShift, so
        ' a stored time of 14:05 is shown as hour 02 with the afternoon entry selected.
        For kk = 1 To 12
            txtHour.Items.Add(Format(kk, "00"))
        Next

        txtMinute.Items.Clear()
        For kk = 0 To 59
            txtMinute.Items.Add(Format(kk, "00"))
        Next

        ' Setting Text on a DropDownList selects the item whose value matches; Add(String) makes
        ' text and value equal, so "12" and "00" are found.
        txtHour.Text = "12"
        txtMinute.Text = "00"

        ' UpdateExpDate maps SelectedIndex 0 to 8 onto these durations by position, so both
        ' language lists must keep the same order and count of nine entries.
        txtValidationPeriod.Items.Clear()
        ' Only pt-BR gets Portuguese entries; every other culture, es-ES included, gets the
        ' English list.
        If Session("DL") = "pt-BR" Then
            txtValidationPeriod.Items.Add("1 Horas")
            txtValidationPeriod.Items.Add("2 Horas")
            txtValidationPeriod.Items.Add("4 Horas")
            txtValidationPeriod.Items.Add("6 Horas")
            txtValidationPeriod.Items.Add("8 Horas")
            txtValidationPeriod.Items.Add("12 Horas")
            txtValidationPeriod.Items.Add("24 Horas")
            txtValidationPeriod.Items.Add("1 Semana")
            txtValidationPeriod.Items.Add("1 Mês")
        Else
            txtValidationPeriod.Items.Add("1 Hours")
            txtValidationPeriod.Items.Add("2 Hours")
            txtValidationPeriod.Items.Add("4 Hours")
            txtValidationPeriod.Items.Add("6 Hours")
            txtValidationPeriod.Items.Add("8 Hours")
            txtValidationPeriod.Items.Add("12 Hours")
            txtValidationPeriod.Items.Add("24 Hours")
            txtValidationPeriod.Items.Add("1 Week")
            txtValidationPeriod.Items.Add("1 Month")
        End If

    End Sub


    ''' <summary>
    ''' The first-load steps are ordered: access levels and time lists are loaded before ShowData or
    ''' UpdateExpDate set values into them, and BindGrid fills the session cache that later
    ''' postbacks rebind from.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Me.Page.IsPostBack Then
            'Load default combo item
            LoadAccessLvl()
            LoadDefaultData()

            ' Label15 is the text of the save confirmation popup; for pt-BR it is set both here
            ' and again inside the next block.
            If Session("DL") = "pt-BR" Then
                Label15.Text = "Dados gravados. Download p/controladora ?"
            End If
            If Session("DL") = "pt-BR" Then
                'Bulding Grid
                DataGridClient.SettingsPager.Summary.Text = "Pagina {0} de {1} ({2} itens)"
                DataGridClient.SettingsPager.NextPageButton.Text = "Prox >"
                DataGridClient.SettingsPager.PrevPageButton.Text = "< Ant"
                DataGridClient.SettingsText.GroupPanel = "Arraste um cabecalho aqui para agrupar por esta coluna"
                DataGridClient.SettingsText.EmptyDataRow = "Nenhum dado a ser exibido"
                Label8.Text = "Periodo de validación :"
                Label7.Text = "Hora de Vencimento :"
                Label15.Text = "Dados gravados. Download p/controladora ?"
                lblLookupInfo.Text = "Digite as informações que você está procurando para na caixa Localizar e clique em Ir. Em seguida,selecionar o registro desejado e clique emok"
                Label48.Text = "Registros disponíveis"
                ' Captions are assigned by column position, so reordering the grid's columns would
                ' put these captions on the wrong fields.
                DataGridClient.Columns(0).Caption = "Nr Cartao"
                DataGridClient.Columns(1).Caption = "Nome"
                DataGridClient.Columns(2).Caption = "Departamento"
                DataGridClient.Columns(3).Caption = "Nivel de acesso"
                DataGridClient.Columns(4).Caption = "Nr. empleados"
                btnLUOk.Text = "OK"
                btnLUClose.Text = "Fechar"
            ElseIf Session("DL") = "es-ES" Then
                DataGridClient.SettingsPager.Summary.Text = "Pagina {0} of {1} ({2} items)"
                DataGridClient.SettingsPager.NextPageButton.Text = "Prox >"
                DataGridClient.SettingsPager.PrevPageButton.Text = "< Ant"
                DataGridClient.SettingsText.GroupPanel = "Arrastre un título de columna aquí para agrupar por esa columna"
                DataGridClient.SettingsText.EmptyDataRow = "No hay registros"
                Label8.Text = "Periodo de validación :"
                Label7.Text = "Hora de vencimento :"
                Label15.Text = "Grabado datos. Descarga w / controlador?"
                lblLookupInfo.Text = "Escriba la información que está buscando en el cuadro Buscar. Seleccione el registro que desee y haga clic en Aceptar "
                Label48.Text = "Registros disponibles"

                DataGridClient.Columns(0).Caption = "Nr. Tarjeta"
                DataGridClient.Columns(1).Caption = "Nombre"
                DataGridClient.Columns(2).Caption = "Departamento"
                DataGridClient.Columns(3).Caption = "Nivel de acesso"
                DataGridClient.Columns(4).Caption = "Nr. Empleados"
                btnLUOk.Text = "Aceptar"
                btnLUClose.Text = "Cerrar"
            End If

            ' Placeholder date that the Select below replaces, either with the stored expiry or
            ' with a computed one.
            cboExpiredDate.Value = Date.Now
            Call BindGrid()

            ' In edit mode the existing row is shown and ASPxImage2 is disabled; any other action
            ' is treated as a new entry.
            Select Case Session("DAction")
                Case "Edit"
                    ShowData()
                    ASPxImage2.Enabled = False
                Case Else
                    ' Index 5 is the 12-hour entry; for example, at 09:30 UpdateExpDate sets
                    ' today's date, hour 09, minute 30 and the afternoon entry.
                    txtValidationPeriod.SelectedIndex = 5
                    UpdateExpDate()
                    ASPxImage2.Enabled = True
            End Select
        Else
            ' On postback the grid is rebound from the DataSet cached by BindGrid, so paging and
            ' the focused row work without querying again; only a missing set is queried again.
            Try
                If Session("tmpCardUserAccess") Is Nothing Then
                    BindGrid()
                Else
                    DataGridClient.DataSource = Session("tmpCardUserAccess")
                    DataGridClient.DataBind()
                End If
            Catch ex As Exception
                ' A failure while binding is shown in the message label rather than being raised
                ' to the error page.
                lblMessage.Text = ex.Message
            End Try

        End If


    End Sub

    ''' <summary>
    ''' The LEFT JOIN keeps cards that have no matching department, giving a null
    ''' DepartmentDescription for them; Status, NonExpired and ExpiryDate are fetched for the checks
    ''' in btnLUOk_Click.
    ''' </summary>
    Sub BindGrid()
        Dim sqlConnection1 As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim da As SqlDataAdapter
        Dim ds As DataSet

        Dim mystring As String

        mystring = "Select CardNo, Name, Region, CardDB_09, CardDB_10,CardDB_11,Status,AccessLevel,DepartmentDescription,NonExpired,ExpiryDate from CardDB Left join Departmenttbl on CardDB.DepartmentID_ = Departmenttbl.DepartmenID  Order By CardNo"
        da = New SqlDataAdapter(mystring, sqlConnection1)
        ds = New DataSet
        ' Fill opens the connection itself because it is still closed here, and closes it again
        ' afterwards.
        da.Fill(ds, "aData")

        ' The cached set is a snapshot, so card changes made elsewhere are not seen on later
        ' postbacks until this session entry is cleared.
        Session("tmpCardUserAccess") = ds
        DataGridClient.DataSource = ds
        DataGridClient.DataBind()

        sqlConnection1.Close()
    End Sub

    ''' <summary>
    ''' Reads the row whose ID is in Session("TempCardID"); if no row matches, the form keeps the
    ''' defaults set by Page_Load.
    ''' </summary>
    Protected Sub ShowData()
        Dim sqlConnection1 As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim cmd As SqlCommand
        Dim objReader As SqlDataReader

        sqlConnection1.Open()
        Try

        cmd = New SqlCommand("Select * from tblTempAccessLevel WHere ID=@ID", sqlConnection1)
        cmd.Parameters.AddWithValue("@ID", Session("TempCardID"))
        objReader = cmd.ExecuteReader()

        If objReader.Read Then
            txtOriCardNo.Text = objReader("OriCardNo").ToString()
            ' The value must match one loaded by LoadAccessLvl for the combo box to show it as
            ' selected.
            cboTempAccessLevel.Value = objReader("TempAccessLevel").ToString()
            txtName.Text = objReader("StaffName").ToString()
            txtDepartment.Text = objReader("StaffDepartment").ToString()
            txtIC.Text = objReader("StaffNRIC").ToString()
            txtRemark.Text = objReader("Remark").ToString()

            cboExpiredDate.Value = objReader("ExpiryDate")
            ' "hh" gives the 12-hour form 01 to 12 to match the txtHour items, while the minute is
            ' padded to two digits to match txtMinute.
            txtHour.Text = Format(CDate(objReader("ExpiryDate")), "hh")
            txtMinute.Text = Format(CDate(objReader("ExpiryDate")).Minute, "00")

            ' "HH" gives the 24-hour hour; 12 to 23 selects index 1 and 0 to 11 selects index 0,
            ' the same split UpdateExpDate uses. For example, 00:10 shows as 12:10 with index 0.
            If CDbl(Format(CDate(objReader("ExpiryDate")), "HH")) >= 12 Then
                txtTimeShift.SelectedIndex = 1
            Else
                txtTimeShift.SelectedIndex = 0
            End If

        End If

        Finally
            ' The reader is still Nothing if the command failed before executing, hence the check
            ' before closing.
            If objReader IsNot Nothing Then objReader.Close()
            sqlConnection1.Close()
        End Try

    End Sub


    ''' <summary>
    ''' Copies the focused lookup-grid row into the form, refusing cards that are inactive or past
    ''' their expiry.
    ''' </summary>
    Protected Sub btnLUOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLUOk.Click
        ' -1 means no row is focused, so the click does nothing and the popup stays open.
        If Val(DataGridClient.FocusedRowIndex) = -1 Then
            Exit Sub
        End If


        If DataGridClient.GetRowValues(DataGridClient.FocusedRowIndex, "Status") = False Then
            lblmessage2.Text = "## This card no are inactived, no temporary access allowed !"
            Exit Sub
        End If

        ' Cards flagged NonExpired skip the date test; otherwise a card whose expiry is today is
        ' still accepted, and only an earlier date is refused.
        If DataGridClient.GetRowValues(DataGridClient.FocusedRowIndex, "NonExpired") = False Then
            If DataGridClient.GetRowValues(DataGridClient.FocusedRowIndex, "ExpiryDate") < Date.Today Then
                lblmessage2.Text = "## This card no are expired, no temporary access allowed !"
                Exit Sub
            End If
        End If

        lblMessage.Text = ""
        lblmessage2.Text = ""
        txtOriCardNo.Text = DataGridClient.GetRowValues(DataGridClient.FocusedRowIndex, "CardNo").ToString
        txtName.Text = DataGridClient.GetRowValues(DataGridClient.FocusedRowIndex, "Name").ToString
        txtDepartment.Text = DataGridClient.GetRowValues(DataGridClient.FocusedRowIndex, "DepartmentDescription").ToString
        ' The IC text box is filled from the CardDB_10 column of the chosen row.
        txtIC.Text = DataGridClient.GetRowValues(DataGridClient.FocusedRowIndex, "CardDB_10").ToString

        ' Hides the lookup popup for the response that follows this postback.
        ASPxPopupControl1.ShowOnPageLoad = False

        cboTempAccessLevel.Focus()

    End Sub

    Protected Sub BtnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnCancel.Click
        Response.Redirect("TemporaryCardAccessView.aspx")
    End Sub
    ''' <summary>
    ''' Validates and then saves the form as an insert or, in edit mode, an update of
    ''' Session("TempCardID").
    ''' </summary>
    Protected Sub BtnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnAdd.Click
        Dim sqlConnection1 As SqlConnection
        Dim cmd As SqlCommand
        Dim applydate As String

        Dim strSQL As String
        lblMessage.Text = ""
        lblmessage2.Text = ""
        ' An empty number, or ten zeros, means no card was picked, so the lookup popup is reopened
        ' for the user to choose one.
        If txtOriCardNo.Text = "" Or txtOriCardNo.Text = "0000000000" Then
            If Session("DL") = "pt-BR" Then
                lblMessage.Text = "* Favor entrar com detalhes do usuário para o cartão temporário!"
                lblmessage2.Text = "* Favor entrar com detalhes do usuário para o cartão temporário!"
            Else
                lblMessage.Text = "* Please enter the staff detail for temporary card !"
                lblmessage2.Text = "* Please enter the staff detail for temporary card !"
            End If

            SetFocus(txtOriCardNo)
            ASPxPopupControl1.ShowOnPageLoad = True
            Exit Sub
        End If
        ' Needed because the number is later passed through Val and padded; a non-numeric entry
        ' would otherwise be saved as zeros.
        If Not IsNumeric(txtOriCardNo.Text) Then
            If Session("DL") = "pt-BR" Then
                lblMessage.Text = "* O nr do cartão precisa ser em formato numérico !"
            Else
                lblMessage.Text = "* Card no must be in numeric format!"
            End If
            SetFocus(txtOriCardNo)
            Exit Sub
        End If

        ' Every save other than an edit is checked: each card may have one temporary access row.
        ' An edit skips the check so the row can keep its own card number.
        If Not Session("DAction") = "Edit" Then
            If CheckTempOriCardNo(txtOriCardNo.Text) = True Then
                If Session("DL") = "pt-BR" Then
                    lblMessage.Text = "* No se permite Acceso temporal. Este usuario ya aplican el acceso temporal previamente!"
                Else
                    lblMessage.Text = "* No temporary acess allowed. This user already apply the temporary access previously ! "
                End If
                SetFocus(txtOriCardNo)
                Exit Sub
            End If
        End If

        ' Joins the date parts without separators and appends the 12-hour time and the
        ' txtTimeShift text, giving a string such as yyyyMMdd followed by " 09:30:00 PM", which is
        ' passed to SQL Server as text.
        applydate = Format(cboExpiredDate.Value, "yyyy") & Format(cboExpiredDate.Value, "MM") & Format(cboExpiredDate.Value, "dd") & " " & txtHour.Text & ":" & txtMinute.Text & ":00 " & txtTimeShift.Text


        If Session("DAction") = "Edit" Then   'Edit
            strSQL = "UPDATE tblTempAccessLevel set "
            strSQL += "OriCardNo = @OriCardNo,"
            strSQL += "TempAccessLevel = @TempAccessLevel,"
            strSQL += "RegisterDate = getdate(),"
            strSQL += "ExpiryDate = @ExpiryDate,"
            strSQL += "StaffName = @StaffName,"
            strSQL += "StaffNRIC = @StaffNRIC,"
            strSQL += "StaffDepartment = @StaffDepartment,"
            strSQL += "Remark = @Remark"
            strSQL += " Where ID=@ID"
        Else

            strSQL = "INSERT INTO tblTempAccessLevel(OriCardNo,TempAccessLevel,RegisterDate,ExpiryDate,StaffName,StaffNRIC,StaffDepartment,Remark)"
            strSQL += "VALUES (@OriCardNo,"
            strSQL += "@TempAccessLevel,"
            strSQL += "getdate(),"
            strSQL += "@ExpiryDate,"
            strSQL += "@StaffName,"
            strSQL += "@StaffNRIC,"
            strSQL += "@StaffDepartment,"
            strSQL += "@Remark)"
        End If

        sqlConnection1 = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        sqlConnection1.Open()
        Try
        cmd = New SqlCommand(strSQL, sqlConnection1)
        ' Pads the number to ten digits, so "123" is stored as "0000000123"; CheckTempOriCardNo
        ' searches in the same padded form, so the duplicate check matches saved rows.
        cmd.Parameters.AddWithValue("@OriCardNo", Format(Val(txtOriCardNo.Text), "0000000000"))
        ' Convert.ToString returns an empty string when no temporary level is selected.
        cmd.Parameters.AddWithValue("@TempAccessLevel", Convert.ToString(cboTempAccessLevel.Value))
        cmd.Parameters.AddWithValue("@ExpiryDate", applydate)
        cmd.Parameters.AddWithValue("@StaffName", txtName.Text)
        cmd.Parameters.AddWithValue("@StaffNRIC", txtIC.Text)
        cmd.Parameters.AddWithValue("@StaffDepartment", txtDepartment.Text)
        cmd.Parameters.AddWithValue("@Remark", txtRemark.Text)
        ' The ID parameter exists only in the UPDATE text, so it is added only in edit mode.
        If Session("DAction") = "Edit" Then
            cmd.Parameters.AddWithValue("@ID", Session("TempCardID"))
        End If
        cmd.ExecuteNonQuery()
        Finally
            sqlConnection1.Close()
        End Try

        ' Reached only when the write did not throw; the popup asks whether to download the data
        ' to the controller.
        Popup.ShowOnPageLoad = True

    End Sub

    ''' <summary>
    ''' Returns True when any temporary access row already holds the card number padded to ten
    ''' digits, otherwise False.
    ''' </summary>
    Function CheckTempOriCardNo(ByVal crdno As String) As Boolean
        Dim sqlConnection1 As SqlConnection
        Dim cmd As SqlCommand

        Dim objReader As SqlDataReader
        Dim RetVal As Boolean

        RetVal = True

        sqlConnection1 = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))

        sqlConnection1.Open()
        ' The padding uses the same format as the save, so "45" and "0045" both search for
        ' "0000000045".
        cmd = New SqlCommand("Select OriCardNo from tblTempAccessLevel WHERE OriCardNo='" & Format(Val(crdno), "0000000000") & "'", sqlConnection1)

        objReader = cmd.ExecuteReader()
        If objReader.Read Then
            RetVal = True
        Else
            RetVal = False
        End If
        objReader.Close()
        sqlConnection1.Close()
        CheckTempOriCardNo = RetVal

    End Function

    ''' <summary>
    ''' Returns True when CardDB has a card with the given number padded to ten digits, otherwise
    ''' False.
    ''' </summary>
    Function CheckStaffCardNo(ByVal crdno As String) As Boolean
        Dim sqlConnection1 As SqlConnection
        Dim cmd As SqlCommand

        Dim objReader As SqlDataReader
        Dim RetVal As Boolean

        RetVal = True

        sqlConnection1 = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))

        sqlConnection1.Open()
        cmd = New SqlCommand("Select CardNo from CardDB WHERE CardNo='" & Format(Val(crdno), "0000000000") & "'", sqlConnection1)

        objReader = cmd.ExecuteReader()
        If objReader.Read Then
            RetVal = True
        Else
            RetVal = False
        End If
        objReader.Close()
        sqlConnection1.Close()
        CheckStaffCardNo = RetVal

    End Function

    ''' <summary>
    ''' Declining the download in the confirmation popup returns to the list page without queuing
    ''' anything.
    ''' </summary>
    Protected Sub ASPxButton3_Click(sender As Object, e As EventArgs) Handles btnCCC.Click
        Response.Redirect("TemporaryCardAccessView.aspx")
    End Sub

    ''' <summary>
    ''' Accepting the download hands the saved values to the download status page through session.
    ''' </summary>
    Protected Sub ASPxButton2_Click(sender As Object, e As EventArgs) Handles btnOKOK.Click
        Session("OriCardNo") = Format(Val(txtOriCardNo.Text), "0000000000")
        Session("TempAccessLevel") = cboTempAccessLevel.Value
        ' The expiry is rebuilt from the form fields rather than read back from the database, and
        ' CDate parses the text under the culture set in InitializeCulture.
        Session("TempExpiryDate") = CDate(Format(cboExpiredDate.Value, "yyyy") & "/" & Format(cboExpiredDate.Value, "MM") & "/" & Format(cboExpiredDate.Value, "dd") & " " & txtHour.Text & ":" & txtMinute.Text & ":00 " & txtTimeShift.Text)

        ' These session keys are set to fixed values before the redirect.
        Session("GroupBy") = ""
        Session("DA") = "CITAC"
        Session("DA222") = "CITAC"
        Response.Redirect("~/Download/DownloadStatus.aspx")

    End Sub

    ''' <summary>
    ''' Recomputes the expiry from the current time whenever the period changes, overwriting any
    ''' date or time the user typed.
    ''' </summary>
    Protected Sub txtValidationPeriod_SelectedIndexChanged(sender As Object, e As EventArgs) Handles txtValidationPeriod.SelectedIndexChanged
        UpdateExpDate()
    End Sub

    ''' <summary>
    ''' Starts from Date.Now; if no period is selected, no case matches and the current time itself
    ''' becomes the expiry.
    ''' </summary>
    Protected Sub UpdateExpDate()
        Dim newDate As DateTime
        Try
            newDate = Date.Now
            Select Case txtValidationPeriod.SelectedIndex
                Case 0  '1 Hour
                    newDate = newDate.AddHours(1)
                Case 1  '' 2 Hour
                    newDate = newDate.AddHours(2)
                Case 2  '' 4 Hour
                    newDate = newDate.AddHours(4)
                Case 3  '' 6 Hour
                    newDate = newDate.AddHours(6)
                Case 4  '' 8 Hour
                    newDate = newDate.AddHours(8)
                Case 5  '' 12 Hour
                    newDate = newDate.AddHours(12)
                Case 6  '' 24 Hour
                    newDate = newDate.AddHours(24)
                Case 7  '' 1 Week
                    newDate = newDate.AddDays(7)
                Case 8  '' 1 Month
                    ' AddMonths clamps to the last day of the target month, so the 31st followed
                    ' by a 30-day month gives the 30th.
                    newDate = newDate.AddMonths(1)
            End Select
            cboExpiredDate.Value = newDate
            ' Both branches format the hour the same way; only the morning or afternoon index
            ' differs. For example, 15:45 gives hour 03, index 1 and minute 45.
            If newDate.Hour >= 12 Then
                txtHour.Text = Format(newDate, "hh")
                txtTimeShift.SelectedIndex = 1
            Else
                txtHour.Text = Format(newDate, "hh")
                txtTimeShift.SelectedIndex = 0
            End If
            txtMinute.Text = Format(newDate.Minute, "00")
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills both access-level lists with the same items, whose text is "code - description" and
    ''' whose value is the code, so saved codes can be matched back in ShowData.
    ''' </summary>
    Sub LoadAccessLvl()
        Dim con As SqlConnection
        Dim cmd As SqlCommand
        Dim objReader As SqlDataReader
        Dim newItem As ListItem
        Dim newItem2 As ListItem

        con = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        con.Open()

        ' Sorting by the integer cast puts code 2 before code 10, which a text sort would reverse;
        ' this relies on every code being numeric.
        cmd = New SqlCommand("Select Distinct AccessNoCardDBTmp,AccessNoTmptbl_01,CAST(AccessNoCardDBTmp AS Int) AS SeqNo from AccessNoTmpTbl Order By SeqNo", con)
        objReader = cmd.ExecuteReader()

        While objReader.Read
            newItem = New ListItem
            newItem.Text = objReader("AccessNoCardDBTmp").ToString() + " - " + objReader("AccessNoTmptbl_01").ToString
            newItem.Value = objReader("AccessNoCardDBTmp").ToString()
            cboOriAccessLevel.Items.Add(newItem)
            cboTempAccessLevel.Items.Add(newItem.Text, newItem.Value)
        End While

        objReader.Close()
        con.Close()

        ' Falls back to a single "01" entry when the table returns nothing, so neither list is
        ' ever empty.
        If cboOriAccessLevel.Items.Count <= 0 Then
            newItem2 = New ListItem
            newItem2.Text = "01"
            newItem2.Value = "01"
            cboOriAccessLevel.Items.Add(newItem2)
        End If


        If cboTempAccessLevel.Items.Count <= 0 Then
            newItem2 = New ListItem
            newItem2.Text = "01"
            newItem2.Value = "01"
            cboTempAccessLevel.Items.Add(newItem2.Text, newItem2.Value)
        End If

    End Sub


End Class
