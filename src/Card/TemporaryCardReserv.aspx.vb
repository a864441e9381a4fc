' Shows the rows of tblTempCardReserv in a DevExpress grid and lets the user add one card number,
' add a range of numbers, change a number, delete the selected rows, and export the grid to PDF or
' Excel. Session("DL") chooses the culture in InitializeCulture, and Page_Load uses it to relabel
' controls for pt-BR and es-ES on first load. BindGrid caches the DataSet in
' Session("ViewCardReserv"), and postbacks rebind from that cache so the handlers can read the
' grid's focused row and selection. The add, batch and edit buttons store a mode in
' Session("CardReservAction") and open PopupCard, and btnSaveCard_Click reads that mode to choose
' an insert, an update or a range insert. Deleting takes two steps: buttonDelete opens a
' confirmation popup, and btnRealDelete performs the delete.
Imports System.Globalization
Imports System.Threading
Imports System.Web
Imports System.Configuration
Imports DevExpress.Web.ASPxGridView
Imports DevExpress.Web.ASPxEditors
Imports DevExpress.Web.ASPxMenu

Public Class TemporaryCardReserv
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    Protected WithEvents Label2 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblError As Global.System.Web.UI.WebControls.Label
    Protected WithEvents buttonAdd As Global.DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents buttonBatchAdd As Global.DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents buttonEdit As Global.DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents buttonDelete As Global.DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents buttonBack As Global.DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents ButtonExpPdf As Global.DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents buttonExpXls As Global.DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents DataGrid As Global.DevExpress.Web.ASPxGridView.ASPxGridView
    Protected WithEvents PanelContent1 As Global.DevExpress.Web.ASPxRoundPanel.PanelContent
    Protected WithEvents ASPxRoundPanelBody As Global.DevExpress.Web.ASPxRoundPanel.ASPxRoundPanel
    Protected WithEvents lblMessage As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblCardNo As Global.System.Web.UI.WebControls.Label
    Protected WithEvents TxtCardNo As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents lblto As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblEndCard As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtCardNo2 As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents btnSaveCard As Global.DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents ASPxButton5 As Global.DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents Panel3 As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents PopupCard As Global.DevExpress.Web.ASPxPopupControl.ASPxPopupControl
    Protected WithEvents Label1 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents btnRealDelete As Global.DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents ASPxButton2 As Global.DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents Panel1 As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents Popup As Global.DevExpress.Web.ASPxPopupControl.ASPxPopupControl
    Protected WithEvents ExpGrid As Global.DevExpress.Web.ASPxGridView.Export.ASPxGridViewExporter

    ''' <summary>
    ''' Runs before the controls are built, so the culture set here also governs the
    ''' GetLocalResourceObject lookups in btnSaveCard_Click. A missing or empty DL value falls back
    ''' to en-US.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim currentCulture As String
        If (Session("DL") <> "") Then
            currentCulture = Session("DL").ToString
        Else
            currentCulture = "en-US"
        End If

        Me.UICulture = currentCulture
        Me.Culture = currentCulture
        ' CreateSpecificCulture turns a neutral name such as "pt" into a specific culture, which
        ' formatting needs. The UI culture can stay neutral. An unknown name throws, and that is
        ' not caught here.
        Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture(currentCulture)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(currentCulture)

        MyBase.InitializeCulture()
    End Sub
    Protected Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Only the first request resets the action, relabels the controls and queries the
            ' database. Postbacks reuse the cached DataSet instead.
            If Not Page.IsPostBack Then
                Session("DAction") = ""
                ' Cultures other than these two keep the text set in the markup.
                If Session("DL") = "pt-BR" Then
                    DataGrid.SettingsPager.Summary.Text = "Pagina {0} of {1} ({2} itens)"
                    DataGrid.SettingsPager.NextPageButton.Text = "Prox >"
                    DataGrid.SettingsPager.PrevPageButton.Text = "< Ant"
                    DataGrid.SettingsText.GroupPanel = "Arraste um cabecalho aqui para agrupar por esta coluna"
                    DataGrid.SettingsText.EmptyDataRow = "Nenhum dado a ser exibido"
                    ' Column index 1 is relabelled as the card number, so moving columns in the
                    ' markup would put this caption on a different column.
                    DataGrid.Columns(1).Caption = "Cartao Nr"
                    Me.ASPxRoundPanelBody.HeaderText = "Lista Cartão Reserva (cartão temporário)"
                    Label2.Text = "Gerenciar o cartão a ser reservada para uso do cartão temporário."
                    PopupCard.HeaderText = "Detalhe Cartão Reserv"
                    lblCardNo.Text = "Cartao Nr"
                    lblEndCard.Text = "Cartao Nr"
                    lblto.Text = "Para"
                    btnSaveCard.Text = "Salvar"
                    ASPxButton5.Text = "Cancelar"
                    buttonAdd.Text = "Add Cartao"
                    buttonBatchAdd.Text = "Add Lote"
                    buttonBack.Text = "Voltar"
                    buttonDelete.Text = "Apagar"
                    buttonEdit.Text = "Editar"
                    ButtonExpPdf.ToolTip = "Exportar para PDF"
                    buttonExpXls.ToolTip = "Exportar para Excel"

                ElseIf Session("DL") = "es-ES" Then
                    DataGrid.SettingsPager.Summary.Text = "Pagina {0} of {1} ({2} tarjeta)"
                    DataGrid.SettingsPager.NextPageButton.Text = "Prox >"
                    DataGrid.SettingsPager.PrevPageButton.Text = "< Ant"
                    DataGrid.SettingsText.GroupPanel = "Arrastre un título de columna aquí para agrupar por esa columna"
                    DataGrid.SettingsText.EmptyDataRow = "No hay registros"
                    DataGrid.Columns(1).Caption = "Nr. Tarjeta"
                    buttonAdd.Text = "Adicionar Tarjeta"
                    buttonBatchAdd.Text = "Adicionar Lote"
                    buttonBack.Text = "Volver"
                    buttonDelete.Text = "Borrar"
                    buttonEdit.Text = "Editar"
                    ButtonExpPdf.ToolTip = "Exportar para PDF"
                    buttonExpXls.ToolTip = "Exportar para Excel"
                    Me.ASPxRoundPanelBody.HeaderText = "Tarjetas temporales reservados."
                    Label2.Text = "Gestione la tarjeta para ser reservado para el uso de la tarjeta provisional"
                    PopupCard.HeaderText = "Detalle Card Reserv"
                    lblCardNo.Text = "Tarjeta Nro."
                    lblEndCard.Text = "Tarjeta Nro."
                    lblto.Text = "Para"
                    btnSaveCard.Text = "Salvar"
                    ASPxButton5.Text = "Cancelar"
                End If

                BindGrid()
            Else
                ' Rebinding from the session copy keeps row indices the same as on the rendered
                ' page, so FocusedRowIndex and Selection refer to the rows the user saw.
                Me.DataGrid.DataSource = Session("ViewCardReserv")
                Me.DataGrid.DataBind()
            End If
        Catch ex As Exception
            ' Any failure, on first load or on postback, is reduced to this single message and the
            ' exception is discarded.
            lblError.Text = "* Unable to load the reserved card list."
        End Try
    End Sub
    ''' <summary>
    ''' Fill opens and closes the connection by itself. Saved numbers are zero-padded to ten digits,
    ''' so ordering the text column sorts them numerically.
    ''' </summary>
    Sub BindGrid()
        Dim objConn As New SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim objCmd As New SqlClient.SqlDataAdapter("select * from tblTempCardReserv Order By CardNo", objConn)
        Dim ds As New DataSet
        objCmd.Fill(ds, "Card")
        'Bind Data to DataGrid control
        Session("ViewCardReserv") = ds
        Me.DataGrid.DataSource = ds
        Me.DataGrid.DataBind()
    End Sub
    ''' <summary>
    ''' Opens the popup for a single new number, with the range-end controls hidden and the field
    ''' prefilled with ten zeros.
    ''' </summary>
    Protected Sub buttonAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonAdd.Click
        Session("CardReservAction") = "Add"
        lblMessage.Text = ""
        TxtCardNo.Text = "0000000000"
        lblto.Visible = False
        lblEndCard.Visible = False
        txtCardNo2.Visible = False
        ' ShowOnPageLoad makes the popup appear when the page renders after this postback.
        PopupCard.ShowOnPageLoad = True
        TxtCardNo.Focus()
    End Sub

    ''' <summary>
    ''' Shows the second field so that the popup accepts an inclusive start and end number.
    ''' </summary>
    Protected Sub buttonBatchAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonBatchAdd.Click
        Session("CardReservAction") = "BatchAdd"
        lblMessage.Text = ""
        TxtCardNo.Text = "0000000000"
        txtCardNo2.Text = "0000000000"
        lblto.Visible = True
        lblEndCard.Visible = True
        txtCardNo2.Visible = True
        PopupCard.ShowOnPageLoad = True
        TxtCardNo.Focus()
    End Sub

    Protected Sub ButtonExpPdf_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonExpPdf.Click
        ' Writes the grid's current data straight into the response as a download with this file
        ' name.
        ExpGrid.WritePdfToResponse("Temporary Card Reserv")
    End Sub

    Protected Sub buttonExpXls_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonExpXls.Click
        ExpGrid.WriteXlsToResponse("Temporary Card Reserv")
    End Sub

    ''' <summary>
    ''' Both modes first require a non-empty, numeric start value. The mode stored by the button
    ''' that opened the popup then selects the single-row path or the range path.
    ''' </summary>
    Protected Sub btnSaveCard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveCard.Click
        If TxtCardNo.Text = "" Then
            lblMessage.Text = Me.GetLocalResourceObject("String3").ToString
            SetFocus(TxtCardNo)
            Exit Sub
        End If
        If Not IsNumeric(TxtCardNo.Text) Then
            lblMessage.Text = Me.GetLocalResourceObject("String4").ToString
            SetFocus(TxtCardNo)
            Exit Sub
        End If
        ' Add and Edit share the single-row path and differ only in their duplicate check and SQL.
        ' Only BatchAdd goes to the range branch.
        If (Session("CardReservAction") <> "BatchAdd") Then
            If Session("CardReservAction") <> "Edit" Then
                If CheckCardNo(TxtCardNo.Text) = True Then
                    lblMessage.Text = "Card No : " & TxtCardNo.Text & " already exist in our reserv card profile."
                    SetFocus(TxtCardNo)
                    Exit Sub
                End If
            Else
                ' The typed value is normalized before it is compared with the focused row's
                ' stored number. Typing "123" for the row "0000000123" gives an equal value, so an
                ' unchanged number is not reported as a duplicate of itself.
                If Format((Val(TxtCardNo.Text)), "0000000000") <> Me.DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CardNo").ToString Then
                    If CheckCardNo(TxtCardNo.Text) = True Then
                        lblMessage.Text = "Card No : " & TxtCardNo.Text & " already exist in our reserv card profile."
                        SetFocus(TxtCardNo)
                        Exit Sub
                    End If
                End If
            End If

            Dim strSql As String
            Dim strOldCardNo As String = ""
            If Session("CardReservAction") = "Edit" Then
                strSql = "UPDATE tblTempCardReserv set "
                strSql = strSql & "CardNo = @CardNo"
                strSql = strSql & " Where CardNo=@OldCardNo"
                ' The UPDATE targets the focused row's current number, so the focus must still be
                ' on the row that was opened for editing.
                strOldCardNo = Me.DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CardNo").ToString
            Else
                strSql = "INSERT INTO tblTempCardReserv(CardNo)"
                strSql = strSql & "VALUES (@CardNo)"
            End If

            Dim objConn As New SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            objConn.Open()
            Try
                Dim cmd As New SqlClient.SqlCommand(strSql, objConn)
                ' Every saved number is stored as ten digits, so "123" is written as "0000000123".
                ' This keeps the format consistent with CheckCardNo and the grid ordering.
                cmd.Parameters.AddWithValue("@CardNo", Format((Val(TxtCardNo.Text)), "0000000000"))
                ' For inserts this parameter holds an empty string and the SQL never references
                ' it.
                cmd.Parameters.AddWithValue("@OldCardNo", strOldCardNo)
                cmd.ExecuteNonQuery()
            Finally
                objConn.Close()
            End Try
        Else
            ' The comparison uses numeric values, so "20" to "100" passes even though "20" sorts
            ' after "100" as text.
            If Val(TxtCardNo.Text) > Val(txtCardNo2.Text) Then
                lblMessage.Text = "* Please enter the valid card range of number to register !"
                SetFocus(TxtCardNo)
                Exit Sub
            End If
            ' The limit applies to the difference, not the count. A range from 1 to 1001 has a
            ' difference of 1000, so it passes and inserts 1001 numbers.
            If Val(txtCardNo2.Text) - Val(TxtCardNo.Text) > 1000 Then
                lblMessage.Text = "* You are only allowed to register Maximum 1000 card at one time !"
                SetFocus(TxtCardNo)
                Exit Sub
            End If
            Dim i As Long
            Dim objConn As New SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            objConn.Open()
            ' The loop is inclusive at both ends and shares one open connection for every insert.
            For i = Val(TxtCardNo.Text) To Val(txtCardNo2.Text)
                Dim strSql As String

                ' A failing insert, for example a number that already exists, is swallowed and the
                ' loop moves on. Existing numbers in the range are therefore skipped without any
                ' message.
                Try
                    strSql = "INSERT INTO tblTempCardReserv(CardNo) "
                    strSql = strSql & "VALUES (@CardNo)"
                    Dim cmd As New SqlClient.SqlCommand(strSql, objConn)
                    cmd.Parameters.AddWithValue("@CardNo", Format((Val(i)), "0000000000"))
                    cmd.ExecuteNonQuery()
                Catch ex As Exception

                End Try
            Next
            objConn.Close()
        End If
        ' The popup closes only after a successful path. Every early Exit Sub keeps it open with
        ' lblMessage showing the reason.
        PopupCard.ShowOnPageLoad = False
        BindGrid()

    End Sub
    ''' <summary>
    ''' Normalizes the number the same way the save path does and returns True if a matching row is
    ''' found.
    ''' </summary>
    Public Function CheckCardNo(ByVal crdno As String) As Boolean
        Dim bExist As Boolean = True

        Dim objConn2 As New SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        objConn2.Open()
        Dim objCmd As New SqlClient.SqlCommand("Select CardNo from tblTempCardReserv WHERE CardNo=@CardNo", objConn2)
        objCmd.Parameters.AddWithValue("@CardNo", Format((Val(crdno)), "0000000000"))
        Dim objDR As SqlClient.SqlDataReader
        objDR = objCmd.ExecuteReader
        If objDR.Read Then
            bExist = True
        Else
            bExist = False
        End If
        objDR.Close()
        objConn2.Close()

        Return bExist

    End Function
    ''' <summary>
    ''' Edit works on the focused row, while delete works on the checkbox selection, so the two can
    ''' target different rows.
    ''' </summary>
    Protected Sub buttonEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonEdit.Click
        Session("CardReservAction") = "Edit"
        Dim focusedCardNo As Object = Me.DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CardNo")
        ' A Nothing value is treated as having no focused row, and the popup is not opened.
        If focusedCardNo Is Nothing Then
            lblMessage.Text = "No record selected to edit !"
            Exit Sub
        End If
        ' The popup shows the stored padded value, for example "0000000123".
        Me.TxtCardNo.Text = focusedCardNo.ToString
        lblMessage.Text = ""
        lblto.Visible = False
        lblEndCard.Visible = False
        txtCardNo2.Visible = False
        PopupCard.ShowOnPageLoad = True
        TxtCardNo.Focus()
    End Sub
    Protected Sub buttonDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonDelete.Click
        If Me.DataGrid.Selection.Count > 0 Then
            ' Only the confirmation popup is opened here. Its btnRealDelete button runs the actual
            ' delete.
            Popup.ShowOnPageLoad = True
        Else
            lblMessage.Text = "No record selected to delete !"

        End If
    End Sub
    ''' <summary>
    ''' Builds one parameter name per selected card for the IN list, writes one audit entry for each
    ''' card, and then deletes all of them in a single command.
    ''' </summary>
    Protected Sub btnRealDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRealDelete.Click
        Dim i As Integer
        Dim strMessage As String = ""
        Dim strCardNo As String = ""
        If Me.DataGrid.Selection.Count > 0 Then
            Dim selectedData As List(Of Object) = Me.DataGrid.GetSelectedFieldValues("CardNo")
            Dim strb As New Text.StringBuilder(selectedData(0).ToString)
            If selectedData.Count > 0 Then
                For i = 0 To selectedData.Count - 1
                    If i = 0 Then
                        ' With three cards selected, the list becomes
                        ' "@CardNo0,@CardNo1,@CardNo2". Only these names enter the SQL text, and
                        ' the values are bound later.
                        strCardNo = strCardNo & "@CardNo" & i
                    Else
                        strCardNo = strCardNo & ",@CardNo" & i
                    End If
                    Dim AuditTrial As New Utility()
                    ' Audit entries are written inside the loop, before the DELETE runs, so they
                    ' are recorded even if the delete then fails.
                    AuditTrial.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Card Database", "Card Database", "Delete Temporary Reserv Card : " & selectedData(i).ToString)
                    AuditTrial = Nothing
                Next

                Dim objConn As New SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
                objConn.Open()
                Dim cmd As New SqlClient.SqlCommand("Delete From tblTempCardReserv Where CardNo IN (" & strCardNo & ")", objConn)
                For i = 0 To selectedData.Count - 1
                    ' Each name gets its value at the same index i that produced it in the first
                    ' loop, so the names and values line up.
                    cmd.Parameters.AddWithValue("@CardNo" & i, selectedData(i).ToString)
                Next

                Try
                    cmd.ExecuteNonQuery()
                Finally
                    objConn.Close()
                End Try
                ' Redirecting starts a fresh non-postback request, so BindGrid reloads the table
                ' and refreshes the session cache, and the old selection is cleared.
                Response.Redirect("TemporaryCardReserv.aspx")
            End If
        End If
    End Sub

End Class
