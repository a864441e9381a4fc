' Creates or edits a temporary card that stands in for a staff card, and stores it in tblTempCard.
' On the first request it fills the time pickers and the validity list, translates the labels for
' Portuguese or Spanish sessions, and binds a lookup grid of staff cards. It then either loads the
' existing record (when Session("DAction") is "Edit") or sets a default expiry 12 hours from now.
' The operator picks a staff card from the popup grid, and BtnAdd validates the numbers and checks
' for clashes before it inserts or updates the record. After a save, a popup leads to the download
' page through session values.
Imports TorteRix
Imports System.Data.SqlClient
Imports System.Web.Configuration
Imports System.Configuration
Imports System.Resources
Imports System.Threading
Imports System.Globalization

Partial Class TemporaryCardEdit
    Inherits System.Web.UI.Page


    ''' <summary>
    ''' Runs before controls are built, so it sets both page and thread cultures from Session("DL").
    ''' If that key is unset or empty, it uses en-US. The thread culture also decides how CDate and
    ''' Format read and write dates later on the page.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim DL As String

        If Not Session("DL") = "" Then
            DL = Session("DL").ToString
        Else
            DL = "en-US"
        End If

        UICulture = DL
        Culture = DL
        Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture(DL)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(DL)

        MyBase.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Builds the 12-hour clock pickers (hours 01 to 12, minutes 00 to 59) and the seven validity
    ''' choices. Only the list order matters to the code: UpdateExpDate maps index 0 to 6 onto 1, 2,
    ''' 4, 6, 8, 12 and 24 hours, so the two must change together.
    ''' </summary>
    Sub LoadDefaultData()
        Dim i As Integer

        txtHour.Items.Clear()
        For i = 1 To 12
            txtHour.Items.Add(Format(i, "00"))
        Next

        txtMinute.Items.Clear()
        For i = 0 To 59
            txtMinute.Items.Add(Format(i, "00"))
        Next

        ' A neutral 12:00 default. UpdateExpDate or ShowData overwrites it on the first request.
        txtHour.Text = "12"
        txtMinute.Text = "00"

        txtValidationPeriod.Items.Clear()

        ' Only pt-BR gets Portuguese period labels. Every other language, es-ES included, gets the
        ' English text.
        If Session("DL") = "pt-BR" Then
            txtValidationPeriod.Items.Add("1 Horas")
            txtValidationPeriod.Items.Add("2 Horas")
            txtValidationPeriod.Items.Add("4 Horas")
            txtValidationPeriod.Items.Add("6 Horas")
            txtValidationPeriod.Items.Add("8 Horas")
            txtValidationPeriod.Items.Add("12 Horas")
            txtValidationPeriod.Items.Add("24 Horas")
        Else
            txtValidationPeriod.Items.Add("1 Hours")
            txtValidationPeriod.Items.Add("2 Hours")
            txtValidationPeriod.Items.Add("4 Hours")
            txtValidationPeriod.Items.Add("6 Hours")
            txtValidationPeriod.Items.Add("8 Hours")
            txtValidationPeriod.Items.Add("12 Hours")
            txtValidationPeriod.Items.Add("24 Hours")
        End If

    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' On the first request the lists must be filled before any code selects an index in them.
        If Not Page.IsPostBack Then
            LoadDefaultData()

            ' The translations are applied only on the first request. Sessions in any language
            ' other than pt-BR or es-ES keep the markup's default text.
            If Session("DL") = "pt-BR" Then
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
                DataGridClient.Columns(0).Caption = "Nr Cartao"
                DataGridClient.Columns(1).Caption = "Nome"
                DataGridClient.Columns(2).Caption = "Doc./RG Nr."
                DataGridClient.Columns(3).Caption = "Departamento"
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
                DataGridClient.Columns(2).Caption = "Nr. Doc"
                DataGridClient.Columns(3).Caption = "Departamento"
                DataGridClient.Columns(4).Caption = "Nr. Empleados"
                btnLUOk.Text = "Aceptar"
                btnLUClose.Text = "Cerrar"
            End If

            ' Selects the whole card number when the box is clicked, so typing replaces it.
            txtTempCardNo.Attributes.Add("onclick", "this.select()")
            ' A placeholder only. ShowData or UpdateExpDate replaces it below.
            cboExpiredDate.Value = Date.Now

            BindGrid()

            Dim DAction As Object
            DAction = Session("DAction")

            ' DAction comes from the session, so the calling page decides the mode. "Edit" loads
            ' the row whose ID is Session("TempCardID").
            If DAction = "Edit" Then
                ShowData()

                txtTempCardNo.Enabled = False : ASPxImage2.Enabled = False
            Else
                ' Index 5 is 12 hours. For example, at 15:40 UpdateExpDate sets the next day, hour
                ' "03", minute "40" and shift index 0.
                txtValidationPeriod.SelectedIndex = 5
                UpdateExpDate()
                txtTempCardNo.Enabled = True : ASPxImage2.Enabled = True
            End If
        Else
            Try
                ' On postback the grid is rebound from the dataset cached in the session. This
                ' lets FocusedRowIndex and GetRowValues read the same rows without a new query. If
                ' the session has lost the dataset, the grid is queried again.
                If Session("tmpCardUser") Is Nothing Then
                    BindGrid()
                Else
                    DataGridClient.DataSource = Session("tmpCardUser")
                    DataGridClient.DataBind()
                End If

            Catch ex As Exception
                ' A bind failure is shown in lblMessage instead of ending the request.
                lblMessage.Text = ex.Message
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Loads every staff card with its department description; the left join keeps cards that have
    ''' no department. The DataSet is cached in Session("tmpCardUser") so postbacks can rebind
    ''' without a query. SqlDataAdapter.Fill opens and closes the closed connection itself.
    ''' </summary>
    Sub BindGrid()
        Dim cn As New SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim SQLString As String

        ' btnLUOk_Click reads Status, NonExpired and ExpiryDate to accept or reject a pick, and
        ' copies CardDB_10 into txtIC.
        SQLString = "Select CardNo, Name, Region, CardDB_09, CardDB_10,CardDB_11,Status,DepartmentDescription,NonExpired,ExpiryDate from CardDB Left join Departmenttbl on CardDB.DepartmentID_ = Departmenttbl.DepartmenID  Order By CardNo"
        Dim da As New SqlDataAdapter(SQLString, cn)
        Dim ds As New DataSet()

        da.Fill(ds, "aData")
        Session("tmpCardUser") = ds
        DataGridClient.DataSource = ds
        DataGridClient.DataBind()

        cn.Close()
    End Sub

    ''' <summary>
    ''' Fills the form from the tblTempCard row with ID Session("TempCardID"). If no row matches,
    ''' the fields keep their defaults. The Finally block closes the connection even when the reader
    ''' throws.
    ''' </summary>
    Protected Sub ShowData()
        Dim cn As New SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim SQLString As String
        Dim dr As SqlDataReader
        Dim cmd As SqlCommand

        cn.Open()
        Try
        SQLString = "Select * from tblTempCard WHere ID=@ID"
        cmd = New SqlCommand(SQLString, cn)
        cmd.Parameters.AddWithValue("@ID", Session("TempCardID"))

        dr = cmd.ExecuteReader()

        If dr.Read Then
            txtOriCardNo.Text = dr("OriCardNo").ToString
            txtTempCardNo.Text = dr("TempCardNo").ToString
            txtName.Text = dr("StaffName").ToString
            txtDepartment.Text = dr("StaffDepartment").ToString
            txtIC.Text = dr("StaffNRIC").ToString
            txtRemark.Text = dr("Remark").ToString
            cboExpiredDate.Value = dr("ExpiryDate")

            ' "hh" gives the 12-hour hour that matches the picker. For example, 14:05 becomes "02"
            ' and "05", and the shift is set from the 24-hour value below.
            txtHour.Text = Format(CDate(dr("ExpiryDate")), "hh")
            txtMinute.Text = Format(CDate(dr("ExpiryDate")).Minute, "00")

            ' The 24-hour hour picks the shift index: 12 to 23 gives 1, and 0 to 11 gives 0. For
            ' example, 00:30 shows hour "12" with shift index 0.
            If Format(CDate(dr("ExpiryDate")), "HH") >= 12 Then
                txtTimeShift.SelectedIndex = 1
            Else
                txtTimeShift.SelectedIndex = 0
            End If
        End If

        dr.Close()
        Finally
            cn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Copies the focused grid row into the staff fields. It rejects the pick when no row is
    ''' focused, when Status is False, or when the card is not marked NonExpired and has already
    ''' expired. A rejection leaves the popup's ShowOnPageLoad untouched; only an accepted pick
    ''' clears it.
    ''' </summary>
    Protected Sub btnLUOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLUOk.Click


        If Val(DataGridClient.FocusedRowIndex) = -1 Then
            Exit Sub
        End If


        If (DataGridClient.GetRowValues(DataGridClient.FocusedRowIndex, _
                "Status") = False) Then
            lblmessage2.Text = "## This card no are inactived, no temporary card allowed !"
            Exit Sub
        End If

        ' Cards flagged NonExpired skip the date test. Otherwise the comparison is strictly
        ' earlier than today, so a card expiring today is still accepted, while one that expired
        ' yesterday is rejected.
        If (DataGridClient.GetRowValues(DataGridClient.FocusedRowIndex, _
                "NonExpired") = False) Then
            If (DataGridClient.GetRowValues(DataGridClient.FocusedRowIndex, _
                "ExpiryDate") < Date.Today()) Then
                lblmessage2.Text = "## This card no are expired, no temporary card allowed !"
                Exit Sub
            End If
        End If


        lblMessage.Text = "" : lblmessage2.Text = ""

        txtOriCardNo.Text = DataGridClient.GetRowValues(DataGridClient.FocusedRowIndex, _
                "CardNo").ToString

        txtName.Text = DataGridClient.GetRowValues(DataGridClient.FocusedRowIndex, _
                "Name").ToString
        txtDepartment.Text = DataGridClient.GetRowValues(DataGridClient.FocusedRowIndex, _
                "DepartmentDescription").ToString
        txtIC.Text = DataGridClient.GetRowValues(DataGridClient.FocusedRowIndex, _
                "CardDB_10").ToString

        ASPxPopupControl1.ShowOnPageLoad = False : txtTempCardNo.Focus()
    End Sub

    ''' <summary>
    ''' Leaves without saving and returns to the list page.
    ''' </summary>
    Protected Sub BtnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Response.Redirect("TemporaryCardView.aspx")
    End Sub

    ''' <summary>
    ''' Checks in this order: a staff card is chosen, the temp number is numeric, and the original
    ''' number is numeric. Outside Edit mode it then runs the clash checks. Each failure writes a
    ''' message and returns before anything is saved. Only when every check passes does it build the
    ''' expiry and insert or update the row.
    ''' </summary>
    Protected Sub BtnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        Dim cn As SqlConnection
        Dim cmd As SqlCommand
        Dim SQLString As String
        Dim ExpiredDate As String

        lblMessage.Text = "" : lblmessage2.Text = ""

        ' "0000000000" is the padded form of zero that the save writes, so it counts as no
        ' selection. The lookup popup is reopened so the operator can pick a staff card.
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

        ElseIf Not (IsNumeric(txtTempCardNo.Text)) Then
            If Session("DL") = "pt-BR" Then
                lblMessage.Text = "* O nr do cartão precisa ser em formato numérico !"
            Else
                lblMessage.Text = "* Card no must be in numeric format!"
            End If
            SetFocus(txtTempCardNo)

        ElseIf Not (IsNumeric(txtOriCardNo.Text)) Then
            If Session("DL") = "pt-BR" Then
                lblMessage.Text = "* O nr do cartão precisa ser em formato numérico !"
            Else
                lblMessage.Text = "* Card no must be in numeric format!"
            End If
            SetFocus(txtOriCardNo)

        Else
            ' The clash checks run whenever DAction is not "Edit". In Edit mode the temp card
            ' number cannot be changed, because its box is disabled on load.
            If Not Session("DAction") = "Edit" Then

                ' One temp card per staff card: any tblTempCard row with the same OriCardNo blocks
                ' a new one.
                If CheckTempOriCardNo(txtOriCardNo.Text) = True Then
                    If Session("DL") = "pt-BR" Then
                        lblMessage.Text = "* Não foi possível adicionar o cartão temporario. Esse usuário já possui um cartão temporário atrelado."
                    Else
                        lblMessage.Text = "* No Temporary Card Allowed. This user already apply the temporary card previously ! "
                    End If
                    SetFocus(txtTempCardNo)
                    Exit Sub
                End If

                ' The temp number must not already be another temp card, nor a real staff card
                ' checked just below. Otherwise two cards would share one number.
                If CheckTempCardNo(txtTempCardNo.Text) = True Then
                    If Session("DL") = "pt-BR" Then
                        lblMessage.Text = "* Este nr de cartão temporário já está sendo utilizado ! "
                    Else
                        lblMessage.Text = "* This temporary card already used by other staff ! "
                    End If
                    SetFocus(txtTempCardNo)
                    Exit Sub
                End If

                If CheckStaffCardNo(txtTempCardNo.Text) = True Then
                    If Session("DL") = "pt-BR" Then
                        lblMessage.Text = "* Este nr de cartão temporário já está sendo utilizado ! "
                    Else
                        lblMessage.Text = "* This temporary card already used by other staff ! "
                    End If
                    SetFocus(txtTempCardNo)
                    Exit Sub
                End If

                ' The visitor clash check runs only when the Table39 flag reads exactly "TRUE".
                If CheckFVMSIntegrated() = True Then
                    If CheckVisitorCardNo(txtTempCardNo.Text) = True Then
                        If Session("DL") = "pt-BR" Then
                            lblMessage.Text = "Cartão não : " & txtTempCardNo.Text & " já utilizado por outro visitante."
                        Else
                            lblMessage.Text = "Card No : " & txtTempCardNo.Text & " already exist in our visitor card profile."
                        End If
                        SetFocus(txtTempCardNo)
                        Exit Sub
                    End If
                End If

            End If

            ' Builds the expiry text as eight date digits, a space, the picked hour and minute,
            ' ":00", and the shift text. For example, 03, 40 and the shift text give "… 03:40:00 "
            ' followed by that text. It is passed as a string parameter, so SQL Server does the
            ' conversion to a date.
            ExpiredDate = Format(cboExpiredDate.Value, "yyyy") & Format(cboExpiredDate.Value, "MM") & Format(cboExpiredDate.Value, "dd") & " " & txtHour.Text & ":" & txtMinute.Text & ":00 " & txtTimeShift.Text

            ' An update also resets RegisterDate to the server time and targets the row by
            ' Session("TempCardID").
            If Session("DAction") = "Edit" Then
                SQLString = "UPDATE tblTempCard set "
                SQLString = SQLString & "OriCardNo = @OriCardNo,"
                SQLString = SQLString & "TempCardNo = @TempCardNo,"
                SQLString = SQLString & "RegisterDate = getdate(),"
                SQLString = SQLString & "ExpiryDate = @ExpiryDate,"

                SQLString = SQLString & "StaffName = @StaffName,"
                SQLString = SQLString & "StaffNRIC = @StaffNRIC,"
                SQLString = SQLString & "StaffDepartment = @StaffDepartment,"

                SQLString = SQLString & "Remark = @Remark"

                SQLString = SQLString & " Where ID=@ID"
            Else
                SQLString = "INSERT INTO tblTempCard(OriCardNo,TempCardNo,RegisterDate,ExpiryDate,StaffName,StaffNRIC,StaffDepartment,Remark)"

                SQLString = SQLString & "VALUES (@OriCardNo,"
                SQLString = SQLString & "@TempCardNo,"
                SQLString = SQLString & "getdate(),"

                SQLString = SQLString & "@ExpiryDate,"

                SQLString = SQLString & "@StaffName,"
                SQLString = SQLString & "@StaffNRIC,"
                SQLString = SQLString & "@StaffDepartment,"

                SQLString = SQLString & "@Remark)"
            End If

            cn = New SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))

            cn.Open()
            Try
            cmd = New SqlCommand(SQLString, cn)
            ' Both numbers are padded to ten digits; for example, "1234" is stored as
            ' "0000001234". The Check functions pad the same way, so their lookups match the
            ' stored values.
            cmd.Parameters.AddWithValue("@OriCardNo", Format(Val(txtOriCardNo.Text), "0000000000"))
            cmd.Parameters.AddWithValue("@TempCardNo", Format(Val(txtTempCardNo.Text), "0000000000"))
            cmd.Parameters.AddWithValue("@ExpiryDate", ExpiredDate)
            cmd.Parameters.AddWithValue("@StaffName", txtName.Text)
            cmd.Parameters.AddWithValue("@StaffNRIC", txtIC.Text)
            cmd.Parameters.AddWithValue("@StaffDepartment", txtDepartment.Text)
            cmd.Parameters.AddWithValue("@Remark", txtRemark.Text)
            If Session("DAction") = "Edit" Then
                cmd.Parameters.AddWithValue("@ID", Session("TempCardID"))
            End If
            cmd.ExecuteNonQuery()
            Finally
                cn.Close()
            End Try

            ' Reached only after ExecuteNonQuery succeeds, so the confirmation popup means the row
            ' was saved.
            Popup.ShowOnPageLoad = True
        End If
    End Sub

    ''' <summary>
    ''' Reads the first row of Table39. It returns True only when Table39_41 is the exact text
    ''' "TRUE" (case-sensitive), and returns False when the table has no rows.
    ''' </summary>
    Public Function CheckFVMSIntegrated() As Boolean
        Dim cn As SqlConnection
        Dim cmd As SqlCommand
        Dim dr As SqlDataReader

        Dim FVMSStatus As Boolean
        FVMSStatus = True

        cn = New SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))

        cn.Open()
        cmd = New SqlCommand("Select Table39_41 from Table39", cn)
        dr = cmd.ExecuteReader()

        If dr.Read Then
            If dr(0).ToString = "TRUE" Then
                FVMSStatus = True
            Else
                FVMSStatus = False
            End If
        Else
            FVMSStatus = False
        End If
        dr.Close()
        cn.Close()

        Return FVMSStatus
    End Function

    ''' <summary>
    ''' Returns Table39_42 from the first row of Table39, or an empty string when there is no row.
    ''' CheckVisitorCardNo uses it as the connection string for the visitor database.
    ''' </summary>
    Public Function CheckFVMSConnStr() As String
        Dim cn As SqlConnection
        Dim cmd As SqlCommand
        Dim dr As SqlDataReader

        Dim FVMSConnStr As String
        FVMSConnStr = ""

        cn = New SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))

        cn.Open()
        cmd = New SqlCommand("Select Table39_42 from Table39", cn)
        dr = cmd.ExecuteReader()

        If dr.Read Then
            FVMSConnStr = dr(0).ToString
        End If
        dr.Close()
        cn.Close()

        Return FVMSConnStr
    End Function

    ''' <summary>
    ''' Returns True when any tblTempCard row has the padded number. The initial True is overwritten
    ''' on both branches, and a query error propagates to the caller.
    ''' </summary>
    Public Function CheckTempCardNo(ByVal crdno As String) As Boolean
        Dim cn As SqlConnection
        Dim cmd As SqlCommand
        Dim dr As SqlDataReader

        CheckTempCardNo = True

        cn = New SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        cn.Open()

        cmd = New SqlCommand("Select TempCardNo from tblTempCard WHERE TempCardNo=@CardNo", cn)
        cmd.Parameters.AddWithValue("@CardNo", Format(Val(crdno), "0000000000"))

        dr = cmd.ExecuteReader()
        If dr.Read Then
            CheckTempCardNo = True
        Else
            CheckTempCardNo = False
        End If

        dr.Close() : cn.Close()
    End Function

    ''' <summary>
    ''' The same lookup as CheckTempCardNo, against OriCardNo, to find staff who already hold a temp
    ''' card.
    ''' </summary>
    Public Function CheckTempOriCardNo(ByVal crdno As String) As Boolean
        Dim cn As SqlConnection
        Dim cmd As SqlCommand
        Dim dr As SqlDataReader

        CheckTempOriCardNo = True

        cn = New SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        cn.Open()

        cmd = New SqlCommand("Select OriCardNo from tblTempCard WHERE OriCardNo=@CardNo", cn)
        cmd.Parameters.AddWithValue("@CardNo", Format(Val(crdno), "0000000000"))

        dr = cmd.ExecuteReader()
        If dr.Read Then
            CheckTempOriCardNo = True
        Else
            CheckTempOriCardNo = False
        End If

        dr.Close() : cn.Close()
    End Function

    ''' <summary>
    ''' Returns True when the padded number is an existing card in CardDB.
    ''' </summary>
    Public Function CheckStaffCardNo(ByVal crdno As String) As Boolean
        Dim cn As SqlConnection
        Dim cmd As SqlCommand
        Dim dr As SqlDataReader

        CheckStaffCardNo = True

        cn = New SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        cn.Open()

        cmd = New SqlCommand("Select CardNo from CardDB WHERE CardNo=@CardNo", cn)
        cmd.Parameters.AddWithValue("@CardNo", Format(Val(crdno), "0000000000"))
        dr = cmd.ExecuteReader()

        If dr.Read Then
            CheckStaffCardNo = True
        Else
            CheckStaffCardNo = False
        End If

        dr.Close() : cn.Close()
    End Function

    ''' <summary>
    ''' Looks in the visitor database for a check-in with this card number and no check-out time.
    ''' The number is sent unpadded: Val turns "0001234" into "1234". Any failure, such as an empty
    ''' or bad connection string, returns False, so the save goes ahead without this check.
    ''' </summary>
    Public Function CheckVisitorCardNo(ByVal crdno As String) As Boolean
        Dim cn As SqlConnection
        Dim cmd As SqlCommand
        Dim dr As SqlDataReader

        CheckVisitorCardNo = True

        Try
            cn = New SqlClient.SqlConnection(CheckFVMSConnStr)
            cn.Open()

            cmd = New SqlCommand("Select CardNo from vis_VisitorCheckInRecord WHERE CardNo=@CardNo And CheckOutDateTime Is Null", cn)
            cmd.Parameters.AddWithValue("@CardNo", CStr(Val(crdno)))
            dr = cmd.ExecuteReader()

            If dr.Read Then
                CheckVisitorCardNo = True
            Else
                CheckVisitorCardNo = False
            End If

            dr.Close() : cn.Close()

        Catch ex As Exception
            CheckVisitorCardNo = False
            ' The failure can happen before dr or cn is assigned, hence the Nothing tests.
            If dr IsNot Nothing Then dr.Close()
            If cn IsNot Nothing Then cn.Close()
        End Try
    End Function


    ''' <summary>
    ''' Leaves the confirmation popup without downloading and returns to the list page.
    ''' </summary>
    Protected Sub ASPxButton3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCCC.Click
        Response.Redirect("TemporaryCardView.aspx")
    End Sub

    ''' <summary>
    ''' Passes the saved card to the download page through the session. The card numbers use the
    ''' same ten-digit padding as the table.
    ''' </summary>
    Protected Sub ASPxButton2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOKOK.Click
        Session("OriCardNo") = Format(Val(txtOriCardNo.Text), "0000000000")
        Session("TempCardNo") = Format(Val(txtTempCardNo.Text), "0000000000")
        ' CDate reads this "yyyy/MM/dd hh:mm:00 shift" text under the thread culture set in
        ' InitializeCulture, so the session holds a real DateTime, unlike the string saved to the
        ' database.
        Session("TempExpiryDate") = CDate(Format(cboExpiredDate.Value, "yyyy") & "/" & Format(cboExpiredDate.Value, "MM") & "/" & Format(cboExpiredDate.Value, "dd") & " " & txtHour.Text & ":" & txtMinute.Text & ":00 " & txtTimeShift.Text)
        Session("GroupBy") = ""
        Session("DA") = "CITC"

        Session("DA222") = "CITC"

        Response.Redirect("~/Download/DownloadStatus.aspx")
    End Sub

    ''' <summary>
    ''' Changing the validity period recomputes the expiry at once, from the current time.
    ''' </summary>
    Protected Sub txtValidationPeriod_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValidationPeriod.SelectedIndexChanged
        UpdateExpDate()
    End Sub

    ''' <summary>
    ''' Sets the expiry to now plus the chosen period and copies it into the date picker, 12-hour
    ''' hour, minute and shift index. An index outside 0 to 6 adds nothing, so the expiry is the
    ''' current time. For example, at 09:15 with index 2 the result is 13:15, shown as hour "01",
    ''' minute "15", shift 1. Exceptions are swallowed, so any fields already written keep their new
    ''' values.
    ''' </summary>
    Protected Sub UpdateExpDate()

        Try
            Dim dtTime As DateTime = DateTime.Now

            Select Case txtValidationPeriod.SelectedIndex
                Case 0
                    dtTime = dtTime.AddHours(1)
                Case 1
                    dtTime = dtTime.AddHours(2)
                Case 2
                    dtTime = dtTime.AddHours(4)
                Case 3
                    dtTime = dtTime.AddHours(6)
                Case 4
                    dtTime = dtTime.AddHours(8)
                Case 5
                    dtTime = dtTime.AddHours(12)
                Case 6
                    dtTime = dtTime.AddHours(24)
            End Select

            cboExpiredDate.Value = dtTime

            ' Both branches format the hour the same way; only the shift index differs (1 from
            ' noon on).
            If dtTime.Hour >= 12 Then
                txtHour.Text = Format(dtTime, "hh")
                txtTimeShift.SelectedIndex = 1
            Else
                txtHour.Text = Format(dtTime, "hh")
                txtTimeShift.SelectedIndex = 0
            End If

            txtMinute.Text = Format(dtTime.Minute, "00")

        Catch ex As Exception

        End Try

    End Sub


End Class
