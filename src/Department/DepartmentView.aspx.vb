' Lists every Departmenttbl row in a grid and localizes its pager text, column captions and delete
' prompt for pt-BR, es-ES and th-TH from Session("DL"). Add and Edit hand off to DepartmentEdit
' through Session("DeptAction") and Session("aID"). Deleting takes two steps: BtnDelete only shows
' the confirmation popup, and ASPxButton1 performs the delete on a later postback. BindGrid runs
' on every request, so the grid is bound before any button handler reads its focused row.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Web.UI

Public Class DepartmentView
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Chooses the culture from Session("DL") the same way DepartmentEdit does, falling back to
    ''' en-US.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim sCulture As String
        If Not ((Session("DL") = "")) Then
            sCulture = Session("DL").ToString
        Else
            sCulture = "en-US"
        End If
        Me.UICulture = sCulture
        Me.Culture = sCulture
        System.Threading.Thread.CurrentThread.CurrentCulture = _
        System.Globalization.CultureInfo.CreateSpecificCulture(sCulture)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New _
        System.Globalization.CultureInfo(sCulture)
        MyBase.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Captions are set by position, so grid columns 0, 1 and 2 must stay ID, code and
            ' description. Because this block has its own Try, a failure here does not stop the
            ' grid from binding below.
            If Not Page.IsPostBack Then
                ' Any other language, en-US included, keeps the grid's built-in texts.
                If Session("DL") = "pt-BR" Then
                    DataGrid.SettingsPager.Summary.Text = "Pagina {0} of {1} ({2} itens)"
                    DataGrid.SettingsPager.NextPageButton.Text = "Prox >"
                    DataGrid.SettingsPager.PrevPageButton.Text = "< Ant"
                    DataGrid.SettingsText.GroupPanel = "Arraste um cabecalho aqui para agrupar por esta coluna"

                    DataGrid.Columns(0).Caption = "ID Departamento"
                    DataGrid.Columns(1).Caption = "Codigo do Departamento"
                    DataGrid.Columns(2).Caption = "Descricao"

                    Label1.Text = "Quer Mesmo Apagar Este Departamento?"
                ElseIf Session("DL") = "es-ES" Then
                    DataGrid.SettingsPager.Summary.Text = "Pagina {0} of {1} ({2} items)"
                    DataGrid.SettingsPager.NextPageButton.Text = "Prox >"
                    DataGrid.SettingsPager.PrevPageButton.Text = "< Ant"
                    DataGrid.SettingsText.GroupPanel = "Arrastre un título de columna aquí para agrupar por esa columna"
                    DataGrid.Columns(0).Caption = "ID Departamento"
                    DataGrid.Columns(1).Caption = "Código del Departamento"
                    DataGrid.Columns(2).Caption = "Descripción"

                    Label1.Text = "¿Está seguro de eliminar este Departamento?"

                ElseIf Session("DL") = "th-TH" Then
                    DataGrid.SettingsPager.Summary.Text = "หน้า {0} of {1} ({2} ลำดับ)"
                    DataGrid.SettingsPager.NextPageButton.Text = "ถัดไป >"
                    DataGrid.SettingsPager.PrevPageButton.Text = "< ก่อนหน้า"
                    DataGrid.SettingsText.GroupPanel = "ลากหัวข้อคอลัมน์ที่นี่ไปยังกลุ่มคอลัมน์นั้น"

                    DataGrid.Columns(0).Caption = "ID แผนก"
                    DataGrid.Columns(1).Caption = "Códe แผนก"
                    DataGrid.Columns(2).Caption = "คำอธิบาย"

                    Label1.Text = "คุณต้องการลบแผนกนี้หรือไม่?"

                End If

            End If
        Catch ex As Exception

        End Try
        ' Runs on postbacks too, so the grid has its rows before the click handlers use
        ' FocusedRowIndex. On failure the message is passed to info.aspx through Session("Error").
        Try
            BindGrid()
        Catch ex As Exception
            Session("Error") = ex.Message.ToString
            Response.Redirect("~/info.aspx")
        End Try

    End Sub

    ''' <summary>
    ''' Loads the whole table into a DataSet table named "Dept". SqlDataAdapter.Fill opens the
    ''' closed connection itself and closes it again when it is done.
    ''' </summary>
    Sub BindGrid()
        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim Data As New SqlDataAdapter("select * from Departmenttbl", conn)
        Dim dsData As New DataSet
        Data.Fill(dsData, "Dept")

        DataGrid.DataSource = dsData
        DataGrid.DataBind()
        conn.Close()
    End Sub

    Protected Sub BtnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnEdit.Click
        ' A FocusedRowIndex of -1 means no row is focused, for example when the grid is empty.
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record can be edited."
            Exit Sub
        End If

        Session("DeptAction") = "Edit"
        ' The key is read from the DepartmenID field as text. DepartmentEdit binds it as @ID for
        ' both loading and updating.
        Session("aID") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "DepartmenID").ToString
        Response.Redirect("DepartmentEdit.aspx")
    End Sub

    Protected Sub BtnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        Session("DeptAction") = "Add"
        Response.Redirect("DepartmentEdit.aspx")
    End Sub

    ''' <summary>
    ''' Nothing is deleted here. Showing the popup lets the user confirm, and the actual delete
    ''' happens in ASPxButton1_Click.
    ''' </summary>
    Protected Sub BtnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnDelete.Click
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record selected for delete."
            Exit Sub
        End If
        Popup.ShowOnPageLoad = True
    End Sub

    Protected Sub ASPxButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ASPxButton1.Click
        Dim Cmd As SqlCommand
        Dim Conn As SqlConnection
        Dim SQLstr As String

        ' Hidden first, so the popup does not reopen after this postback, even on the early exit
        ' below.
        Popup.ShowOnPageLoad = False

        ' Checked again because the confirmation arrives on a separate postback.
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record selected for delete."
            Exit Sub
        End If

        ' The audit uses the department code, not the ID, and is written before the delete runs.
        Dim U As New Utility
        U.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Department", "Department Management", "Delete Department : " & DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "DepartmentCode").ToString)
        U = Nothing
        ' Despite its name, SQLstr holds the row's DepartmenID value, which becomes the @ID
        ' parameter.
        SQLstr = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "DepartmenID").ToString


        Session("DeptAction") = ""

        Conn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Conn.Open()
        Try
            Cmd = New SqlCommand("Delete From Departmenttbl Where DepartmenID=@ID", Conn)
            Cmd.Parameters.AddWithValue("@ID", SQLstr)
            Cmd.ExecuteNonQuery()
        Finally
            Conn.Close()
        End Try

        ' Redirecting reloads the page, so BindGrid shows the table without the deleted row.
        Response.Redirect("DepartmentView.aspx")
    End Sub

End Class
