' Lists the rows of Table43 in a DevExpress grid and lets the user add, edit, delete and export
' them. Page_Load localizes captions from Session("DL") on the first request and rebinds the grid
' on every request. Add and Edit set Session("DoorAction") (Edit also sets Session("DoorIP")) and
' then redirect to FingerprintDeviceEdit.aspx. Deleting takes two steps: buttonDelete opens a
' confirmation popup, and ASPxButton1 then deletes the selected rows, audits each one and reloads
' the page.
Imports TorteRix
Imports System.Data
Imports System.Configuration
Imports System.Data.SqlClient
Imports DevExpress.Web.ASPxGridView
Imports System.Text
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports DevExpress.Web.ASPxGridView.Export

Public Partial Class FingerprintDevice
    Inherits System.Web.UI.Page

    Protected Overrides Sub InitializeCulture()

        ' A missing session value compares equal to "" in Visual Basic, so a session without a
        ' language falls through to en-US.
        If Session("DL") <> "" Then
            Dim selectedLanguage As String = Session("DL").ToString()

            UICulture = selectedLanguage
            Culture = selectedLanguage
            ' CreateSpecificCulture turns a neutral name into a specific culture for formatting,
            ' while the UI culture keeps the name as given.
            Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(selectedLanguage)
            Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(selectedLanguage)
        Else
            Dim selectedLanguage As String = "en-US"
            UICulture = selectedLanguage
            Culture = selectedLanguage
            Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(selectedLanguage)
            Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(selectedLanguage)
        End If
        ' The base call comes after the culture properties are set, so resource lookups for this
        ' request use the chosen language.
        MyBase.InitializeCulture()
    End Sub

    Protected Sub Page_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim strSDKType As String
        Try
            If Not Page.IsPostBack Then
                Dim objUT As Utility
                objUT = New Utility
                strSDKType = objUT.CheckFingerPrint()
                objUT = Nothing
                ' Unless the SDK type is the one string this checks for, column 4 is hidden; its
                ' caption is set anyway.
                If strSDKType <> "ZK" Then
                    DataGrid.Columns(4).Caption = "Terminal ID"
                    DataGrid.Columns(4).Visible = False
                End If
                ' Only pt-BR and es-ES are translated here; any other language keeps the texts
                ' from the markup.
                If Session("DL") = "pt-BR" Then
                    DataGrid.SettingsPager.Summary.Text = "Pagina {0} of {1} ({2} itens)"
                    DataGrid.SettingsPager.NextPageButton.Text = "Prox >"
                    DataGrid.SettingsPager.PrevPageButton.Text = "< Ant"
                    DataGrid.SettingsText.GroupPanel = "Arraste um cabecalho aqui para agrupar por esta coluna"
                    DataGrid.Columns(5).Caption = "Ativa"
                    buttonAdd.Text = "Adicionar Dispositivo Biometrico"
                    buttonBack.Text = "Voltar"
                    buttonDelete.Text = "Apagar Registro"
                    buttonEdit.Text = "Editar Registro"
                    ButtonExpPdf.ToolTip = "Exportar para PDF"
                    buttonExpXls.ToolTip = "Exportar para Excel"
                ElseIf Session("DL") = "es-ES" Then
                    DataGrid.SettingsPager.Summary.Text = "Pagina {0} of {1} ({2} items)"
                    DataGrid.SettingsPager.NextPageButton.Text = "Prox >"
                    DataGrid.SettingsPager.PrevPageButton.Text = "< Ant"
                    DataGrid.SettingsText.GroupPanel = "Arrastre un título de columna aquí para agrupar por esa columna"
                    DataGrid.Columns(5).Caption = "Activo"
                    buttonAdd.Text = "Adicionar Dispositivo Biometrico"
                    buttonBack.Text = "Volver"
                    buttonDelete.Text = "Borrar Registro"
                    buttonEdit.Text = "Editar Registro"
                    ButtonExpPdf.ToolTip = "Exportar para PDF"
                    buttonExpXls.ToolTip = "Exportar para Excel"
                End If

            End If
        Catch ex As Exception
        End Try
        ' Binding runs on postbacks too, because the click handlers run after Load and need a
        ' bound grid to read selected and focused rows.
        Me.BindGrid()
    End Sub

    Sub BindGrid()
        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        ' Status becomes 1 only when Table43_05 equals '1'; any other value, including NULL, gives
        ' 0.
        Dim sqlstr As String = "select *,CASE WHEN Table43_05 = '1' THEN 1 ELSE 0 END AS Status from Table43"
        Dim da As New SqlDataAdapter(sqlstr, conn)
        Dim ds As New DataSet
        ' Fill opens and closes the connection itself, so no explicit Open is needed here.
        da.Fill(ds, "Controller")

        DataGrid.DataSource = ds
        DataGrid.DataBind()
    End Sub

    Protected Sub ASPxButton1_Click(sender As Object, e As EventArgs) Handles ASPxButton1.Click
        Dim i As Integer

        ' Hides the confirmation popup so it does not reappear when the page is rendered again.
        Popup.ShowOnPageLoad = False

        If DataGrid.Selection.Count > 0 Then

            Dim objUT As Utility
            objUT = New Utility
            Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            conn.Open()
            Try
            Dim list As List(Of Object)
            ' Takes the Table43_02 values of the grid's checked selection, which is separate from
            ' the focused row tested in buttonDelete_Click.
            list = DataGrid.GetSelectedFieldValues(New String() {"Table43_02"})
            Dim result As StringBuilder = New StringBuilder(list(0).ToString())
            Dim DName As String
            If list.Count > 0 Then
                For i = 0 To list.Count - 1
                    DName = list(i).ToString()
                    Session("DAction") = ""
                    ' An audit entry is written before each delete; Session("Username") must be
                    ' set, or ToString throws.
                    objUT.AuditTrial(Request.UserHostName.ToString(), Session("Username").ToString(), "Fingerprint", "Fingerprint Device Management", "Delete Device : " & list(i).ToString())
                    ' The parameterized delete removes every row whose Table43_02 equals this
                    ' value, so duplicate values are all deleted together.
                    Dim delCmd1 As SqlCommand = New SqlCommand("Delete From Table43 Where Table43_02=@DName", conn)
                    delCmd1.Parameters.AddWithValue("@DName", DName)
                    delCmd1.ExecuteNonQuery()
                    delCmd1.Dispose()
                Next
            End If
            objUT = Nothing
            Finally
                ' The connection is closed even when a delete or audit call throws.
                conn.Close()
            End Try
            ' Redirecting reloads the page, so the grid is rebound without the deleted rows and a
            ' refresh does not repeat the delete.
            Response.Redirect("Fingerprintdevice.aspx")
        Else
            ' Falls back to en-US when no language is set; es-ES has no case, so the label stays
            ' unchanged for it.
            Select Case If(Session("DL"), "en-US").ToString()
                Case "en-US"
                    lblError.Text = "No record selected for delete."
                Case "pt-BR"
                    lblError.Text = "Nenhum registro selec. para apagar."
            End Select
            Return
        End If
    End Sub

    Protected Sub buttonAdd_Click(sender As Object, e As EventArgs) Handles buttonAdd.Click
        Dim strSDKType As String = ""
        Try
            Dim objUT As Utility
            objUT = New Utility
            strSDKType = objUT.CheckFingerPrint()
            objUT = Nothing
            ' The controller limit is checked for only one SDK type; any exception in this block
            ' is swallowed, and the add still goes ahead.
            If strSDKType = "SUPREMA" Then
                If CheckControllerCount() = False Then
                    ' The alert script goes into the response, and Return keeps the user on this
                    ' page instead of redirecting.
                    Response.Write("<script>")
                    Response.Write("alert('The system already reach the Max unit of Fingerprint Controller.');")
                    Response.Write("</script>")
                    Return
                End If
            End If
        Catch ex As Exception

        End Try
        Session("DoorAction") = "Add"
        Response.Redirect("FingerprintDeviceEdit.aspx")
    End Sub

    ''' <summary>
    ''' Returns True while the row count of Table43 is below the limit from CheckQtyFingerPrint; for
    ''' example, 3 rows with a limit of 4 gives True, and 4 rows gives False.
    ''' </summary>
    Public Function CheckControllerCount() As Boolean
        Dim Count As Integer
        Dim IDCount As Integer
        Dim conn As SqlConnection
        Dim objUT As Utility
        objUT = New Utility
        IDCount = objUT.CheckQtyFingerPrint()
        objUT = Nothing

        conn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))

        Try
            conn.Open()
            Dim sqlcmd As New SqlCommand("Select count(*) from Table43", conn)
            Dim dr As SqlDataReader = sqlcmd.ExecuteReader()
            If dr.Read Then
                ' The count is read as a string and converted implicitly to Integer.
                Count = dr(0).ToString()
            End If
            dr.Close()

            If Count < IDCount Then
                Return True

            Else
                Return False
            End If

        Catch ex As Exception

            ' Any database error reports the limit as reached, so the add is blocked.
            Return False
        Finally
            conn.Close()
        End Try
    End Function

    Protected Sub buttonEdit_Click(sender As Object, e As EventArgs) Handles buttonEdit.Click
        Try

        Catch ex As Exception

        End Try
        ' FocusedRowIndex is -1 when the grid has no focused row.
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            Select Case If(Session("DL"), "en-US").ToString()
                Case "en-US"

                    lblError.Text = "No record can be edited."

                Case "pt-BR"

                    lblError.Text = "Nenhum registro pode ser editado."

            End Select
            Return
        Else
            Session("DoorAction") = "Edit"
            ' Keeps the focused row's Table43_02 value in the session before the redirect.
            Session("DoorIP") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, New String() {"Table43_02"}).ToString()
            Response.Redirect("FingerprintDeviceEdit.aspx")
        End If
    End Sub

    Protected Sub buttonDelete_Click(sender As Object, e As EventArgs) Handles buttonDelete.Click
        Try
        Catch ex As Exception

        End Try
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            Select Case If(Session("DL"), "en-US").ToString()
                Case "en-US"
                    lblError.Text = "No record selected for delete."
                Case "pt-BR"
                    lblError.Text = "Nenhum registro selec. para apagar."
            End Select
            Return
        Else
            ' Only shows the confirmation popup; rows are deleted when its button fires
            ' ASPxButton1_Click.
            Popup.ShowOnPageLoad = True
        End If
    End Sub
    Protected Sub buttonBack_Click(sender As Object, e As EventArgs) Handles buttonBack.Click
        Response.Redirect("~/Main.aspx")
    End Sub

    Protected Sub ButtonExpPdf_Click(sender As Object, e As EventArgs) Handles ButtonExpPdf.Click
        ' The exporter writes the grid into the response as a PDF, using the given text as the
        ' file name.
        ExpGrid.WritePdfToResponse("Fingerprint Device List")
    End Sub
    Protected Sub buttonExpXls_Click(sender As Object, e As EventArgs) Handles buttonExpXls.Click
        ExpGrid.WriteXlsToResponse("Fingerprint Device List")
    End Sub
End Class
