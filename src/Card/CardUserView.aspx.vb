' Lists every card user in a grid and lets the user add, edit, export or delete them. Rows come
' from CardDB left-joined with Departmenttbl and are cached in Session("ViewCard"), so postbacks
' rebind from that cache without another query. The Add, Batch Add and Edit buttons check the role
' through Utility.CheckAccess, then pass the chosen action, and the card number for edits, to
' EditCardUser.aspx through Session("DAction") and Session("CardNo"). Deleting writes the selected
' card numbers and the DA and DA222 flags to session and redirects to DownloadStatus.aspx. When
' this page loads again with those values set, it shows a removal notice. The culture and most
' captions follow Session("DL").
Imports DevExpress.Web
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Configuration

Partial Class CardUserView
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState
    ''' <summary>
    ''' This runs before the controls are built, so Session("DL") sets the culture for the whole
    ''' request. A missing or empty value compares equal to "" and falls back to en-US.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim strCulture As String
        If Not Session("DL") = "" Then
            strCulture = Session("DL").ToString
        Else
            strCulture = "en-US"
        End If
        UICulture = strCulture
        Culture = strCulture
        ' CreateSpecificCulture turns a neutral name such as "pt" into a specific culture, which
        ' number and date formatting needs. The UI culture accepts the name as given.
        System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(strCulture)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(strCulture)
        MyBase.InitializeCulture()
    End Sub
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            If Not Page.IsPostBack Then
                Dim u As New Utility
                hiddenFingerPrint.Value = u.CheckFingerPrint()
                u = Nothing

                ' Clears any action left from an earlier visit, so EditCardUser.aspx only sees an
                ' action that a button on this page has just set.
                Session("DAction") = ""
                ' Only pt-BR and es-ES get translated text here; any other culture keeps the
                ' captions from the markup. Columns(4) and Columns(8) are positional, so
                ' reordering the grid columns in the markup changes which captions are replaced.
                If Session("DL") = "pt-BR" Then
                    DataGrid.SettingsPager.Summary.Text = "Pagina {0} de {1} ({2} itens)" 'Page {0} of {1} ({2} items)
                    DataGrid.SettingsPager.NextPageButton.Text = "Prox >"
                    DataGrid.SettingsPager.PrevPageButton.Text = "< Ant"
                    DataGrid.SettingsText.GroupPanel = "Arraste um cabecalho aqui para agrupar por esta coluna" 'Drag a column header here to group by that column
                    DataGrid.SettingsText.EmptyDataRow = "Nenhum dado a ser exibido"
                    DataGrid.Columns(4).Caption = "Departamento"
                    DataGrid.Columns(8).Caption = "Ativo"
                    btnEnrollFP.Text = "Registro Biometrico"
                    buttonAdd.Text = "Add Cartao"
                    buttonBatchAdd.Text = "Add Lote"
                    buttonBack.Text = "Voltar"
                    buttonDelete.Text = "Apagar"
                    buttonEdit.Text = "Editar"
                    ButtonExpPdf.ToolTip = "Exportar para PDF"
                    buttonExpXls.ToolTip = "Exportar para Excel"
                ElseIf Session("DL") = "es-ES" Then
                    DataGrid.SettingsPager.Summary.Text = "Pagina {0} of {1} ({2} items)" 'Page {0} of {1} ({2} items)
                    DataGrid.SettingsPager.NextPageButton.Text = "Prox >"
                    DataGrid.SettingsPager.PrevPageButton.Text = "< Ant"
                    DataGrid.SettingsText.GroupPanel = "Arrastre un título de columna aquí para agrupar por esa columna" 'Drag a column header here to group by that column
                    DataGrid.SettingsText.EmptyDataRow = "No hay registros"
                    DataGrid.Columns(4).Caption = "Departamento"
                    DataGrid.Columns(8).Caption = "Activo"
                    btnEnrollFP.Text = "Registrar Biometrico"
                    buttonAdd.Text = "Add Tarjeta"
                    buttonBatchAdd.Text = "Adicionar Lote"
                    buttonBack.Text = "Volver"
                    buttonDelete.Text = "Borrar"
                    buttonEdit.Text = "Editar"
                    ButtonExpPdf.ToolTip = "Exportar para PDF"
                    buttonExpXls.ToolTip = "Exportar para Excel"
                End If
                BindGrid()
                Try

                    ' ASPxButton1_Click sets both flags before it redirects. Only RecordIDDelete
                    ' is cleared below, so the notice appears once per delete. For example,
                    ' "'0001','0002'" gives "Card No : '0001','0002' successfull removed from
                    ' system."
                    If Session("DA") = "CDC" Then
                        If Session("DA222") = "CDC" Then

                            If Not Session("RecordIDDelete") = "" Then
                                If Session("DL") = "pt-BR" Then
                                    ASPxPopupDelete.HeaderText = "Sistema"
                                    btnClose2.Text = "Fechar"
                                    Label1.Text = "Número do cartão : " & Session("RecordIDDelete").ToString & " successfull removido do sistema."
                                Else
                                    ASPxPopupDelete.HeaderText = "System"
                                    btnClose2.Text = "Close"
                                    Label1.Text = "Card No : " & Session("RecordIDDelete").ToString & " successfull removed from system."
                                End If
                                Session("RecordIDDelete") = ""
                                ASPxPopupDelete.ShowOnPageLoad = True
                            End If
                        End If
                    End If
                Catch ex As Exception
                    ' Any failure while building the notice hides it instead of stopping the page
                    ' load.
                    ASPxPopupDelete.ShowOnPageLoad = False
                End Try

            Else
                ' Postbacks reuse the cached DataSet, so paging, focus and selection work against
                ' the same rows without another database call.
                DataGrid.DataSource = Session("ViewCard")
                DataGrid.DataBind()
            End If
        Catch ex As Exception
            ' Any exception during the load is reduced to this message, and the grid is left as it
            ' stood.
            lblError.Text = "* Unable to load the card list. Please try again later."

        End Try
    End Sub
    ''' <summary>
    ''' The left join keeps cards that have no matching department, with DepartmentDescription as
    ''' null. SqlDataAdapter.Fill opens and closes the connection itself, and the filled DataSet is
    ''' cached in session for postbacks and for the exporter.
    ''' </summary>
    Sub BindGrid()
        Dim sqlConnection1 As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim da As SqlDataAdapter
        Dim ds As DataSet
        da = New SqlDataAdapter("select CardNo, AccessLevel, Name, Region, CardDB_09, CardDB_11,Status,DepartmentDescription from CardDB Left join Departmenttbl on CardDB.DepartmentID_ = Departmenttbl.DepartmenID  Order By CardNo", sqlConnection1)
        ds = New DataSet
        da.Fill(ds, "Card")
        Session("ViewCard") = ds
        DataGrid.DataSource = ds
        DataGrid.DataBind()
    End Sub
    ''' <summary>
    ''' Broadcasts a network-parameter request, waits one second for controllers to answer, then
    ''' enumerates them. It stops at the first index where EnumControllerInfo returns False. For
    ''' each controller found, it clears the card from both the card database and the visitor card
    ''' database. Every exception is swallowed, so the caller gets no signal that a delete failed.
    ''' </summary>
    Protected Sub DeleteCard(ByVal cardno As String)

        Try
            Dim sdk As New Utility
            sdk.UseSDK()
            Dim oSDK As TorteRix.FalcoCommandClient = Nothing
            Try
            oSDK = New TorteRix.FalcoCommandClient
            oSDK.ResetControllerCount()
            oSDK.FalcoBroadcastGetNetworkParameter("255.255.255.255", 32767, "")
            System.Threading.Thread.Sleep(1000)
            Dim szIP As String = ""
            Dim szMAC As String = ""
            Dim szDeviceID As String = ""
            Dim sMessage As String = ""

            For i As Integer = 0 To oSDK.GetControllerCount
                If oSDK.EnumControllerInfo(i, szIP, szMAC, szDeviceID) = False Then
                    Exit For
                End If

                ' Val reads the leading digits, so "0000012345" becomes 12345 before CInt.
                oSDK.FalcoQuickClearCardDb(szIP, CInt("2003"), 0, CInt(Val(cardno)), sMessage)
                oSDK.FalcoQuickClearVisitorCardDb(szIP, CInt("2003"), 0, CInt(Val(cardno)), sMessage)

            Next
            Finally
                ' Runs even when a controller call throws, so the COM reference and the SDK are
                ' always released before the outer Catch swallows the error.
                If oSDK IsNot Nothing Then Runtime.InteropServices.Marshal.ReleaseComObject(oSDK)
                sdk.ReleaseSDK()
                sdk = Nothing
            End Try
        Catch Ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' No row is deleted here. This only checks that a row has focus (-1 means none) and opens the
    ''' confirmation popup.
    ''' </summary>
    Protected Sub buttonDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonDelete.Click
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = GetLocalResourceObject("String2").ToString
            Return
        End If
        PopupDel.ShowOnPageLoad = True

    End Sub
    ''' <summary>
    ''' A denied check and any exception, such as a missing Session("Role"), both end in a redirect
    ''' to SystemAccessInfo.aspx.
    ''' </summary>
    Protected Sub buttonEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonEdit.Click
        Try
            Dim u As New Utility
            If u.CheckAccess(Session("Role").ToString, "CardUser", "Edit") = False Then
                Response.Redirect("~/SystemAccessInfo.aspx")
            End If
        Catch ex As Exception
            Response.Redirect("~/SystemAccessInfo.aspx")
        End Try

        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = GetLocalResourceObject("String1").ToString
            Return
        End If
        ' Cards that currently have a temporary card issued cannot be edited.
        If CheckTempOriCardNo(DataGrid.GetRowValues(DataGrid.FocusedRowIndex, New String() {"CardNo"}).ToString) Then
            If Session("DL") = "pt-BR" Then
                lblError.Text = ("* Este usuário está utilizando um cartão temporário. Não é possível modificá-lo nestas condições. ")
            Else
                lblError.Text = ("* Temporary card found. You are not allowed to edit the card when this card using the temporary card !")
            End If

            Return
        End If

        ' These two session values are the only way EditCardUser.aspx learns which card to edit.
        Session("DAction") = "Edit"
        Session("CardNo") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, New String() {"CardNo"}).ToString
        Response.Redirect("EditCardUser.aspx")
    End Sub
    ''' <summary>
    ''' Returns True when tblTempCard has at least one row whose OriCardNo matches the given card
    ''' number. The query is parameterized, and the connection is opened and closed within the call.
    ''' </summary>
    Function CheckTempOriCardNo(ByVal crdno As String) As Boolean
        Dim blnFound As Boolean = True
        Dim sqlConnection1 As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim cmd As SqlCommand
        Dim dr As SqlDataReader
        sqlConnection1.Open()
        cmd = New SqlCommand("Select OriCardNo from tblTempCard WHERE OriCardNo=@OriCardNo", sqlConnection1)
        ' The card number is compared in ten-digit zero-padded form, so "123" is matched as
        ' "0000000123".
        cmd.Parameters.AddWithValue("@OriCardNo", Format(Val(crdno), "0000000000"))
        dr = cmd.ExecuteReader()

        If dr.Read Then

            blnFound = True
        Else
            blnFound = False
        End If

        dr.Close()

        sqlConnection1.Close()
        Return blnFound
    End Function
    ''' <summary>
    ''' Works like Add, but sets "BatchAdd" so EditCardUser.aspx handles several cards at once.
    ''' </summary>
    Protected Sub buttonBatchAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonBatchAdd.Click
        Try
            Dim u As New Utility
            If u.CheckAccess(Session("Role").ToString, "CardUser", "BatchAdd") = False Then
                Response.Redirect("~/SystemAccessInfo.aspx")
            End If
        Catch ex As Exception
            Response.Redirect("~/SystemAccessInfo.aspx")
        End Try
        Session("DAction") = "BatchAdd"
        Response.Redirect("EditCardUser.aspx")
    End Sub
    ''' <summary>
    ''' Sets the "Add" action with no CardNo, after the same access check as Edit.
    ''' </summary>
    Protected Sub buttonAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonAdd.Click
        Try
            Dim u As New Utility
            If u.CheckAccess(Session("Role").ToString, "CardUser", "Add") = False Then
                Response.Redirect("~/SystemAccessInfo.aspx")
            End If
        Catch ex As Exception
            Response.Redirect("~/SystemAccessInfo.aspx")
        End Try
        Session("DAction") = "Add"
        Response.Redirect("EditCardUser.aspx")
    End Sub
    ''' <summary>
    ''' The exporter writes the grid as a landscape PDF named "Card User List" to the response.
    ''' </summary>
    Protected Sub ButtonExpPdf_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonExpPdf.Click
        ExpGrid.Landscape = True
        ExpGrid.WritePdfToResponse("Card User List")


    End Sub

    Protected Sub buttonExpXls_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonExpXls.Click
        ExpGrid.WriteXlsToResponse("Card User List")
    End Sub

    ''' <summary>
    ''' Deleting needs "Delete" access, and selecting more than one row also needs "BatchDel".
    ''' Without "BatchDel" the handler stops with a message instead of redirecting.
    ''' </summary>
    Protected Sub ASPxButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ASPxButton1.Click
        Try
            Dim u As New Utility
            If u.CheckAccess(Session("Role").ToString, "CardUser", "Delete") = False Then
                Response.Redirect("~/SystemAccessInfo.aspx")
            End If
            If DataGrid.Selection.Count > 1 Then
                If u.CheckAccess(Session("Role").ToString, "CardUser", "BatchDel") = False Then
                    lblError.Text = "* Batch delete not allowed"
                    Exit Sub
                End If

            End If

        Catch ex As Exception
            Response.Redirect("~/SystemAccessInfo.aspx")
        End Try

        Dim strCardList As String = ""
        Dim strCardNo As String = ""
        If DataGrid.Selection.Count > 0 Then
            ' The three lists come from the same selection, so index i refers to the same card in
            ' each, and the audit entry pairs them on that basis.
            Dim pk As List(Of Object) = Me.DataGrid.GetSelectedFieldValues(New String() {"CardNo"})
            Dim Name As List(Of Object) = Me.DataGrid.GetSelectedFieldValues(New String() {"Name"})
            Dim AccessLVL As List(Of Object) = Me.DataGrid.GetSelectedFieldValues(New String() {"AccessLevel"})
            Dim temp As New System.Text.StringBuilder(pk(0).ToString)
            If pk.Count > 0 Then
                ' Builds a quoted, comma-separated list; selecting 0001 and 0002 gives
                ' "'0001','0002'". Each card also gets its own audit-trail entry with its name and
                ' access level.
                For i As Integer = 0 To pk.Count - 1
                    If i = 0 Then
                        strCardNo = strCardNo & "'" & pk(i).ToString & "'"
                    Else
                        strCardNo = strCardNo & ",'" & pk(i).ToString & "'"
                    End If
                    Dim u As New Utility
                    u.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Card Database", "Card Database", "Delete Card : " & pk(i).ToString & " (" & Name(i).ToString & ")" & "  Access Lvl : " & AccessLVL(i).ToString)
                    u = Nothing
                Next
            End If
            ' DownloadStatus.aspx receives the card list along with GroupBy "Card" and the DA and
            ' DA222 flags. Page_Load reads the same values when the user comes back here.
            Session("RecordIDDelete") = strCardNo
            Session("GroupBy") = "Card"
            Session("DA") = "CDC"
            Session("DA222") = "CDC"
            Response.Redirect("~/Download/DownloadStatus.aspx")
        Else
            ' With no rows selected, nothing is logged or sent.
            lblError.Text = GetLocalResourceObject("String2").ToString
            Exit Sub
        End If
        PopupDel.ShowOnPageLoad = False
    End Sub
End Class
