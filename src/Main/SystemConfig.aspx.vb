Imports System.Data.SqlClient
Imports System.Threading
Imports System.Globalization
Imports System.Net.Mail
Imports System.Configuration

Partial Public Class SystemConfig
    Inherits System.Web.UI.Page


    ''' <summary>
    ''' Runs before controls are built, so every culture-dependent format on the page follows the
    ''' language stored in Session("DL"). That same session value also drives the pt-BR and es-ES
    ''' label text in Page_Load and the prompt text after a save.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()

        Dim sCurrentCulture As String

        ' A missing session entry compares equal to "" under Visual Basic's Object comparison, so
        ' a first visit with no language falls back to en-US.
        If Not Session("DL") = "" Then
            sCurrentCulture = Session("DL").ToString
        Else
            sCurrentCulture = "en-US"
        End If

        UICulture = sCurrentCulture
        Culture = sCurrentCulture
        ' CreateSpecificCulture turns a neutral name such as "pt" into a specific culture, which
        ' formatting on the thread needs; the UI culture keeps the name as given.
        Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture(sCurrentCulture)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(sCurrentCulture)
        MyBase.InitializeCulture()
    End Sub
    ''' <summary>
    ''' Work happens only on the first request. On postbacks the controls keep the values the user
    ''' typed through view state, so reloading from the database here would overwrite their edits
    ''' before BtnSave_Click reads them.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try

            ' CheckRecord must run before ShowRecord, because ShowRecord fills the form only when
            ' the table already holds a row.
            If Not Me.Page.IsPostBack Then
                CheckRecord()
                ShowRecord()
                ' Only pt-BR and es-ES replace the captions. Any other language keeps the text
                ' defined in the page markup.
                If Session("DL") = "pt-BR" Then
                    ASPxRoundPanel1.HeaderText = "Config e Preferencias do Sistema"
                    lbltitle.Text = "Configuracao do Sistema"
                    BtnSave.Text = "Salvar"
                    BtnCancel.Text = "Cancelar"

                    ASPxPageControl1.TabPages(0).Text = "Sistema"

                    ASPxPageControl1.TabPages(1).Text = "Notificacao por Email"

                    ASPxPageControl1.TabPages(2).Text = "Notificacao por SMS"

                    ASPxRoundPanel3.HeaderText = "Integracao com Servidor de Video"

                    ASPxRoundPanel8.HeaderText = "Login de Usuario"


                    lb1.Text = "Facility Code 1"
                    lb2.Text = "Facility Code 2"
                    lb3.Text = "Facility Code 3"
                    lb4.Text = "Facility Code 4"
                    lb5.Text = "Facility Code 5"
                    lb6.Text = "Facility Code 6"
                    lb7.Text = "Facility Code 7"
                    lb8.Text = "Facility Code 8"

                    ChkFacilityCode.Text = "Habilitar"

                    lb9.Text = "Tipo de Servidor de Video"

                    lb10.Text = "Nr de dias para alterar senha"
                    lb11.Text = "Nr de tentativas para bloquear o login"

                    EmailRoundPanel.HeaderText = "Conta de Email"


                    chkSMTPAuthentication.Text = "Necessario Autenticacao"
                    chkSendEmail.Text = "Enviar email ao(s) destinatario(s) abaixo quando evento detectado"

                    lb12.Text = "Servidor SMTP"
                    lb13.Text = "Porta SMTP"

                    lb14.Text = "Nome de Usuario"
                    lb15.Text = "Senha"

                    chkSendSMS.Text = "Enviar SMS aos destinatarios abaixo quando evento detectado"

                    lb21.Text = "Central de Servicos"
                    lb22.Text = "Telefone"
                    lb23.Text = "Nr Pin do SIM"
                    lb24.Text = "Porta Com"


                    lb25.Text = "Telefone 1"
                    lb26.Text = "Telefone 2"
                    lb27.Text = "Telefone 3"
                    lb28.Text = "Telefone 4"
                    lb29.Text = "Telefone 5"

                ElseIf Session("DL") = "es-ES" Then
                    ASPxRoundPanel1.HeaderText = "Configuración de preferencias del sistema"
                    lbltitle.Text = "Configuración del sistema"
                    BtnSave.Text = "Grabar"
                    BtnCancel.Text = "Cancelar"

                    ASPxPageControl1.TabPages(0).Text = "Sistema"
                    ASPxPageControl1.TabPages(1).Text = "Email"
                    ASPxPageControl1.TabPages(2).Text = "SMS"

                    ASPxRoundPanel3.HeaderText = "Integración con el servidor de vídeo"
                    ASPxRoundPanel8.HeaderText = "Registro de usuarios"

                    lb1.Text = "Facility Code 1"
                    lb2.Text = "Facility Code 2"
                    lb3.Text = "Facility Code 3"
                    lb4.Text = "Facility Code 4"
                    lb5.Text = "Facility Code 5"
                    lb6.Text = "Facility Code 6"
                    lb7.Text = "Facility Code 7"
                    lb8.Text = "Facility Code 8"

                    ChkFacilityCode.Text = "Habilitar Facility Code"

                    lb9.Text = "Servidor Tipo de vídeo"

                    lb10.Text = "Número de días para cambiar la contraseña"
                    lb11.Text = "Cantidad de tiempo de reintento de inicio de sesión"

                    EmailRoundPanel.HeaderText = "Cuenta de E-mail"


                    chkSMTPAuthentication.Text = "Requiere autenticación"
                    chkSendEmail.Text = "Enviar correo electrónico a destinatarios al evento de alarma detectado ( Hasta5 destinatarios )."

                    lb12.Text = "Servidor SMTP"
                    lb13.Text = "Puerto SMTP"
                    lb14.Text = "Nombre de usuario"
                    lb15.Text = "Contraseña"

                    chkSendSMS.Text = "Enviar correo electrónico a destinatarios al evento de alarma detectado ( Hasta 5 destinatarios )."

                    lb21.Text = "Centro de servicio"
                    lb22.Text = "Nr. Teléfono"
                    lb23.Text = "Nr. PIN"
                    lb24.Text = "Puerto COM"

                    lb25.Text = "Nr. Teléfono 1"
                    lb26.Text = "Nr. Teléfono 2"
                    lb27.Text = "Nr. Teléfono 3"
                    lb28.Text = "Nr. Teléfono 4"
                    lb29.Text = "Nr. Teléfono 5"
                End If

                ' When CheckVideo returns False, the video-server panel is disabled; when CheckPTZ
                ' returns False, the third tab is disabled.
                Dim u As New Utility
                If Not u.CheckVideo Then
                    ASPxRoundPanel3.Enabled = False

                End If

                ' Tab index 2 is the tab captioned as the SMS notification tab in both
                ' translations above.
                If Not u.CheckPTZ Then
                    ASPxPageControl1.TabPages(2).Enabled = False
                End If

            End If
        Catch ex As Exception
            ' Any failure in loading, including database errors rethrown by CheckRecord or
            ' ShowRecord, is passed through the session to info.aspx.
            Session("Error") = ex.Message.ToString
            Response.Redirect("~/info.aspx")
        End Try

    End Sub

    ''' <summary>
    ''' Makes sure Table39 holds at least one row, seeding it with defaults when it is empty. This
    ''' lets ShowRecord always find a row to read and lets the UPDATE in BtnSave_Click always have
    ''' something to change.
    ''' </summary>
    Sub CheckRecord()
        Dim objConn As New SqlClient.SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        Dim rowCount As Integer
        Dim strExec As String = ""
        Try
            objConn.Open()

            ' Val tolerates an odd count string and gives 0 for it, which the check below treats
            ' as an empty table.
            strExec = "Select Count(*) from Table39"
            Dim objCmd As New SqlClient.SqlCommand(strExec, objConn)
            Dim objReader As SqlClient.SqlDataReader = objCmd.ExecuteReader()
            If objReader.Read Then
                rowCount = CInt(Val(objReader(0).ToString))
            End If
            objReader.Close()

            ' The insert happens only when the count is zero, so repeated page loads never add
            ' more rows.
            If rowCount <= 0 Then
                strExec = "INSERT INTO Table39(Table39_01,Table39_02,Table39_03,Table39_04,Table39_05,Table39_06,Table39_07,Table39_08,Table39_09,Table39_10"
                strExec &= ",Table39_11,Table39_12,Table39_13,Table39_14,Table39_15,Table39_16,Table39_17,Table39_18,Table39_19,Table39_20"
                strExec &= ",Table39_21,Table39_22,Table39_23,Table39_24,Table39_25,Table39_26,Table39_27,Table39_28,Table39_29,Table39_30,Table39_31,Table39_32,Table39_33,Table39_34,Table39_35,Table39_36)"
                ' Values fill Table39_01 through Table39_36 in order. The first eight hold '0000',
                ' which is the facility code text shown in txtfc1–txtfc8.
                strExec &= "VALUES ('0000',"
                strExec &= "'0000',"
                strExec &= "'0000',"
                strExec &= "'0000',"
                strExec &= "'0000',"
                strExec &= "'0000',"
                strExec &= "'0000',"
                strExec &= "'0000',"
                ' Table39_09 is seeded with 'M'. This value is later selected in cboCCTVServer, so
                ' that list needs an item with the value 'M'.
                strExec &= "'M',"
                strExec &= "'',"
                strExec &= "'FALSE',"
                strExec &= "'',"
                strExec &= "'',"
                strExec &= "'FALSE',"
                strExec &= "'',"
                strExec &= "'',"
                strExec &= "'',"
                strExec &= "'',"
                strExec &= "'',"
                strExec &= "'',"
                strExec &= "'',"
                strExec &= "'',"
                strExec &= "'',"
                strExec &= "'FALSE',"
                strExec &= "'',"
                strExec &= "'',"
                strExec &= "'',"
                strExec &= "'',"
                strExec &= "'',"
                strExec &= "'',"
                strExec &= "'',"
                ' Table39_32 and Table39_33 start at '30' and '5', which appear as the day count
                ' and retry count. Table39_34 starts at '0', so the facility-code checkbox is
                ' unticked, and Table39_35 gets 'ZK' for cboFingerPrint.
                strExec &= "'30',"
                strExec &= "'5',"
                strExec &= "'0',"
                strExec &= "'ZK',"
                strExec &= "'FALSE')"

                Dim objCmd1 As New SqlClient.SqlCommand(strExec, objConn)
                objCmd1.ExecuteNonQuery()

            End If

        Catch ex As Exception
            rowCount = 0
            ' Rethrowing lets Page_Load's handler report the error; the Finally block still closes
            ' the connection.
            Throw
        Finally
            objConn.Close()
        End Try


    End Sub
    ''' <summary>
    ''' Loads the single settings row into the form. It has no Catch, so any error reaches
    ''' Page_Load's handler after the Finally closes the connection.
    ''' </summary>
    Sub ShowRecord()

        Dim objCmd As SqlClient.SqlCommand
        Dim objConn As New SqlClient.SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))

        Try
        objConn.Open()
        ' Reads go by ordinal, assuming the columns come back in order Table39_01, Table39_02, and
        ' so on. Ordinal n is then Table39_(n+1), matching the parameters BtnSave_Click writes;
        ' for example, ordinal 9 is Table39_10, which is saved from txtSMTPServer.
        objCmd = New SqlCommand("Select * from Table39", objConn)

        Dim objReader As SqlClient.SqlDataReader = objCmd.ExecuteReader()
        ' Only the first row is read. If the table were empty, the form would keep its markup
        ' defaults.
        If objReader.Read Then

            txtfc1.Text = objReader(0).ToString
            txtfc2.Text = objReader(1).ToString
            txtfc3.Text = objReader(2).ToString
            txtfc4.Text = objReader(3).ToString
            txtfc5.Text = objReader(4).ToString
            txtfc6.Text = objReader(5).ToString
            txtfc7.Text = objReader(6).ToString
            txtfc8.Text = objReader(7).ToString
            ' Setting SelectedValue to a value that is not in the list fails, which sends the user
            ' to the error page.
            cboCCTVServer.SelectedValue = objReader(8).ToString

            txtSMTPServer.Text = objReader(9).ToString
            ' Ordinal 30 is Table39_31, which BtnSave_Click saves from txtSMTPPort.
            txtSMTPPort.Text = objReader(30).ToString

            ' The match is exact and case-sensitive, so only the literal "TRUE" that the save
            ' writes ticks the box; "true" or "" leaves it unticked. The same rule applies to the
            ' other checkbox columns.
            If objReader(10).ToString = "TRUE" Then
                chkSMTPAuthentication.Checked = True
            Else
                chkSMTPAuthentication.Checked = False
            End If
            If objReader("Table39_36").ToString = "TRUE" Then
                chkSMTPSSL.Checked = True
            Else
                chkSMTPSSL.Checked = False
            End If


            txtSmtpUserName.Text = objReader(11).ToString
            ' The stored password (ordinal 12, Table39_13) is never sent to the page. The box
            ' starts empty, and the UPDATE's CASE keeps the stored password when the box is still
            ' empty on save.
            txtSmtpPass.Text = String.Empty

            If objReader(13).ToString = "TRUE" Then
                chkSendEmail.Checked = True
            Else
                chkSendEmail.Checked = False
            End If


            txtEmail1.Text = objReader(14).ToString
            txtEmail2.Text = objReader(15).ToString
            txtEmail3.Text = objReader(16).ToString
            txtEmail4.Text = objReader(17).ToString
            txtEmail5.Text = objReader(18).ToString

            txtSMSServiceCenter.Text = objReader(19).ToString
            txtSIMPhoneNo.Text = objReader(20).ToString
            txtSIMPinNo.Text = objReader(21).ToString

            ' Val of the seeded '' gives 0, so a fresh row selects COM port value 0.
            cboComPort.Value = Val(objReader(22).ToString)


            If objReader(23).ToString = "TRUE" Then
                chkSendSMS.Checked = True
            Else
                chkSendSMS.Checked = False
            End If

            txtPhone1.Text = objReader(24).ToString
            txtPhone2.Text = objReader(25).ToString
            txtPhone3.Text = objReader(26).ToString
            txtPhone4.Text = objReader(27).ToString
            txtPhone5.Text = objReader(28).ToString

            ' Ordinals 31 and 32 are Table39_32 and Table39_33. On a seeded row they give 30 days
            ' and 5 retries.
            txtNoOfDay.Value = Val(objReader(31).ToString)
            txtNoOfRetry.Value = Val(objReader(32).ToString)

            ' A blank value selects the first list item instead of setting empty text.
            If objReader(34).ToString.Trim = "" Then
                cboFingerPrint.SelectedIndex = 0
            Else
                cboFingerPrint.Text = objReader(34).ToString
            End If

            ' The flag is stored as "1" or "0" by the save. Val("1") = 1 ticks the box, and
            ' anything else, including "", leaves it clear.
            If Val(objReader(33).ToString) = 1 Then
                ChkFacilityCode.Checked = True
            Else
                ChkFacilityCode.Checked = False
            End If

        End If

        objReader.Close()
        Finally
            objConn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Leaves without saving; the form's edits are discarded.
    ''' </summary>
    Protected Sub BtnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnCancel.Click
        Response.Redirect("ControlPanel.aspx")

    End Sub

    ''' <summary>
    ''' Treats a string as numeric when CInt can convert it. "12" and "12.6" pass, because CInt
    ''' rounds the latter, while "", "abc" and values outside the Integer range throw and return
    ''' False.
    ''' </summary>
    Function Isnumeric(ByVal aVal As String) As Boolean
        Try
            Dim i As Integer = CInt(aVal)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Protected Sub BtnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnSave.Click

        ' Only txtfc1 to txtfc4 are checked. Each failure shows the message, switches back to the
        ' first tab where those boxes sit, focuses the box and stops before anything is written.
        If Not Me.Isnumeric(txtfc1.Text) Then
            Me.lblMessage.Text = "Facility Code no must be in numeric format !"
            Me.ASPxPageControl1.ActiveTabIndex = 0

            txtfc1.Focus()
            Exit Sub
        End If
        If Not Me.Isnumeric(txtfc2.Text) Then
            Me.lblMessage.Text = "Facility Code no must be in numeric format !"
            Me.ASPxPageControl1.ActiveTabIndex = 0

            txtfc2.Focus()
            Exit Sub
        End If
        If Not Me.Isnumeric(txtfc3.Text) Then
            Me.lblMessage.Text = "Facility Code no must be in numeric format !"
            Me.ASPxPageControl1.ActiveTabIndex = 0

            txtfc3.Focus()
            Exit Sub
        End If
        If Not Me.Isnumeric(txtfc4.Text) Then
            Me.lblMessage.Text = "Facility Code no must be in numeric format !"
            Me.ASPxPageControl1.ActiveTabIndex = 0

            txtfc4.Focus()
            Exit Sub
        End If

        ' These checks run after the numeric ones, so Val sees convertible text. For example,
        ' "300" gives 300, which is more than 255 and is rejected, while "255" is allowed.
        If Val(txtfc1.Text) > 255 Then
            Me.lblMessage.Text = "Invalid Facility Code no ! Max no for facility code are 255. "
            Me.ASPxPageControl1.ActiveTabIndex = 0

            txtfc1.Focus()
            Exit Sub
        End If

        If Val(txtfc2.Text) > 255 Then
            Me.lblMessage.Text = "Invalid Facility Code no ! Max no for facility code are 255. "
            Me.ASPxPageControl1.ActiveTabIndex = 0

            txtfc2.Focus()
            Exit Sub
        End If


        If Val(txtfc3.Text) > 255 Then
            Me.lblMessage.Text = "Invalid Facility Code no ! Max no for facility code are 255. "
            Me.ASPxPageControl1.ActiveTabIndex = 0

            txtfc3.Focus()
            Exit Sub
        End If

        If Val(txtfc4.Text) > 255 Then
            Me.lblMessage.Text = "Invalid Facility Code no ! Max no for facility code are 255. "
            Me.ASPxPageControl1.ActiveTabIndex = 0

            txtfc4.Focus()
            Exit Sub
        End If


        ' Validation has passed by this point. What follows is one UPDATE carrying every setting,
        ' then a prompt about downloading door parameters.
        Dim objCmd As SqlClient.SqlCommand
        Dim objConn As SqlClient.SqlConnection
        Dim strExec As String
        Dim facilityCodeFlag As String
        Dim msg As String

        ' There is no WHERE clause, so every row is updated. CheckRecord keeps that to the single
        ' seeded row in normal use.
        strExec = "UPDATE Table39 set "
        strExec &= "Table39_01 = @Table39_01,"
        strExec &= "Table39_02 = @Table39_02,"
        strExec &= "Table39_03 = @Table39_03,"
        strExec &= "Table39_04 = @Table39_04,"
        strExec &= "Table39_05 = @Table39_05,"
        strExec &= "Table39_06 = @Table39_06,"
        strExec &= "Table39_07 = @Table39_07,"
        strExec &= "Table39_08 = @Table39_08,"
        strExec &= "Table39_09 = @Table39_09,"

        strExec &= "Table39_10 = @Table39_10,"

        strExec &= "Table39_11 = @Table39_11,"


        strExec &= "Table39_12 = @Table39_12,"
        ' An empty password box keeps the stored value. ShowRecord always clears the box, so a
        ' save that does not retype the password leaves it unchanged.
        strExec &= "Table39_13 = CASE WHEN @Table39_13 = '' THEN Table39_13 ELSE @Table39_13 END,"

        strExec &= "Table39_14 = @Table39_14,"

        strExec &= "Table39_15 = @Table39_15,"
        strExec &= "Table39_16 = @Table39_16,"
        strExec &= "Table39_17 = @Table39_17,"
        strExec &= "Table39_18 = @Table39_18,"
        strExec &= "Table39_19 = @Table39_19,"

        strExec &= "Table39_20 = @Table39_20,"
        strExec &= "Table39_21 = @Table39_21,"
        strExec &= "Table39_22 = @Table39_22,"

        strExec &= "Table39_23 = @Table39_23,"

        strExec &= "Table39_24 = @Table39_24,"

        strExec &= "Table39_25 = @Table39_25,"
        strExec &= "Table39_26 = @Table39_26,"
        strExec &= "Table39_27 = @Table39_27,"
        strExec &= "Table39_28 = @Table39_28,"
        strExec &= "Table39_29 = @Table39_29,"
        ' Table39_30 has no parameter and keeps whatever it holds, which is '' on a seeded row.
        strExec &= "Table39_31 = @Table39_31,"
        strExec &= "Table39_32 = @Table39_32,"
        strExec &= "Table39_33 = @Table39_33,"

        ' The checkbox is stored as "1" or "0", unlike the other flags, which use "TRUE" or
        ' "FALSE". ShowRecord reads it back with Val.
        facilityCodeFlag = "0"
        If ChkFacilityCode.Checked Then
            facilityCodeFlag = "1"
        Else
            facilityCodeFlag = "0"
        End If

        strExec &= "Table39_34 = @Table39_34,"
        strExec &= "Table39_35 = @Table39_35,"
        strExec &= "Table39_36 = @Table39_36"


        ' Open is called before the Try, so a failed open skips the Finally and propagates with no
        ' connection to close.
        objConn = New SqlClient.SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        objConn.Open()
        Try

        objCmd = New SqlCommand(strExec, objConn)
        ' Prefixing "" turns Nothing into an empty string, so every parameter gets a value and
        ' none are sent as missing or null.
        objCmd.Parameters.AddWithValue("@Table39_01", "" & txtfc1.Text)
        objCmd.Parameters.AddWithValue("@Table39_02", "" & txtfc2.Text)
        objCmd.Parameters.AddWithValue("@Table39_03", "" & txtfc3.Text)
        objCmd.Parameters.AddWithValue("@Table39_04", "" & txtfc4.Text)
        objCmd.Parameters.AddWithValue("@Table39_05", "" & txtfc5.Text)
        objCmd.Parameters.AddWithValue("@Table39_06", "" & txtfc6.Text)
        objCmd.Parameters.AddWithValue("@Table39_07", "" & txtfc7.Text)
        objCmd.Parameters.AddWithValue("@Table39_08", "" & txtfc8.Text)
        objCmd.Parameters.AddWithValue("@Table39_09", "" & cboCCTVServer.SelectedValue)
        objCmd.Parameters.AddWithValue("@Table39_10", "" & txtSMTPServer.Text)
        objCmd.Parameters.AddWithValue("@Table39_11", "" & IIf(chkSMTPAuthentication.Checked, "TRUE", "FALSE"))
        objCmd.Parameters.AddWithValue("@Table39_12", "" & txtSmtpUserName.Text)
        ' An empty password box sends '' here, which the CASE above turns into "keep the current
        ' value".
        objCmd.Parameters.AddWithValue("@Table39_13", "" & txtSmtpPass.Text)
        objCmd.Parameters.AddWithValue("@Table39_14", "" & IIf(chkSendEmail.Checked, "TRUE", "FALSE"))
        objCmd.Parameters.AddWithValue("@Table39_15", "" & txtEmail1.Text)
        objCmd.Parameters.AddWithValue("@Table39_16", "" & txtEmail2.Text)
        objCmd.Parameters.AddWithValue("@Table39_17", "" & txtEmail3.Text)
        objCmd.Parameters.AddWithValue("@Table39_18", "" & txtEmail4.Text)
        objCmd.Parameters.AddWithValue("@Table39_19", "" & txtEmail5.Text)
        objCmd.Parameters.AddWithValue("@Table39_20", "" & txtSMSServiceCenter.Text)
        objCmd.Parameters.AddWithValue("@Table39_21", "" & txtSIMPhoneNo.Text)
        objCmd.Parameters.AddWithValue("@Table39_22", "" & txtSIMPinNo.Text)
        objCmd.Parameters.AddWithValue("@Table39_23", "" & cboComPort.Value)
        objCmd.Parameters.AddWithValue("@Table39_24", "" & IIf(chkSendSMS.Checked, "TRUE", "FALSE"))
        objCmd.Parameters.AddWithValue("@Table39_25", "" & txtPhone1.Text)
        objCmd.Parameters.AddWithValue("@Table39_26", "" & txtPhone2.Text)
        objCmd.Parameters.AddWithValue("@Table39_27", "" & txtPhone3.Text)
        objCmd.Parameters.AddWithValue("@Table39_28", "" & txtPhone4.Text)
        objCmd.Parameters.AddWithValue("@Table39_29", "" & txtPhone5.Text)
        objCmd.Parameters.AddWithValue("@Table39_31", "" & txtSMTPPort.Text)
        objCmd.Parameters.AddWithValue("@Table39_32", "" & txtNoOfDay.Value)
        objCmd.Parameters.AddWithValue("@Table39_33", "" & txtNoOfRetry.Value)
        ' facilityCodeFlag is already "1" or "0", so it needs no "" prefix.
        objCmd.Parameters.AddWithValue("@Table39_34", facilityCodeFlag)
        objCmd.Parameters.AddWithValue("@Table39_35", "" & cboFingerPrint.Text)
        objCmd.Parameters.AddWithValue("@Table39_36", "" & IIf(chkSMTPSSL.Checked, "TRUE", "FALSE"))
        ' A database error here closes the connection in the Finally block and then leaves the
        ' handler, so the download prompt below is not written.
        objCmd.ExecuteNonQuery()
        Finally
            objConn.Close()
        End Try

        ' The prompt is localized only for pt-BR; every other language gets the English text.
        msg = ""
        If Session("DL") = "pt-BR" Then
            msg = "Download parametro de porta para controladora ? "
        Else
            msg = "Download Door Parameter To Contoller ?"
        End If

        Dim s As String = ""
        ' The message goes inside single quotes in the JavaScript, so it must not contain an
        ' apostrophe. Choosing OK opens the download page with DA=DDP, and Cancel returns to
        ' ControlPanel.aspx.
        s = "<script>"
        s &= "var answer = confirm('" & msg & "');"
        s &= " if (answer){"
        s &= "   window.location = 'Download/Download.aspx?DA=DDP';"
        s &= " }"
        s &= " else{"
        s &= "   window.location = 'ControlPanel.aspx';"
        s &= " }"
        s &= "</script>"

        ' Response.Write puts the script in the response ahead of the page markup, so the confirm
        ' dialog runs as the page loads after the postback.
        Response.Write(s)

    End Sub

End Class
