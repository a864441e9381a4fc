Imports System.Data
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Web
Imports System.Web.Security
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.WebControls.WebControl
Imports DevExpress
Imports DevExpress.Web
Imports System.Threading
Imports System.Globalization
Imports System.Text
Imports DevExpress.Web.ASPxGridView

Partial Public Class MainDoor
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState
    ''' <summary>
    ''' Runs before controls are built, so the chosen culture also applies to control-generated
    ''' text. A missing or empty Session("DL") compares equal to "" under VB's late-bound string
    ''' comparison and falls back to "en-US". Any other value must be a valid culture name, or
    ''' CreateSpecificCulture throws.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim locale As String
        If Session("DL") <> "" Then
            locale = Session("DL").ToString()
        Else
            locale = "en-US"
        End If
        UICulture = locale
        Culture = locale
        ' The thread's formatting culture uses the specific-culture form, while the UI culture
        ' uses the name exactly as stored in the session.
        Dim ci = CultureInfo.CreateSpecificCulture(locale)
        Thread.CurrentThread.CurrentCulture = ci
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(locale)
        MyBase.InitializeCulture()
    End Sub
    ''' <summary>
    ''' Caption translation happens only on the first GET, because view state keeps the texts on
    ''' postback. The grid is rebound on every request.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Any exception while setting captions is swallowed, so BindGrid below still runs.
        Try
            If Not Page.IsPostBack Then
                ' Only pt-BR, es-ES and th-TH get overridden texts. Every other culture keeps the
                ' markup defaults.
                If Session("DL") = "pt-BR" Then
                    DataGrid.SettingsPager.Summary.Text = "Pagina {0} of {1} ({2} itens)"
                    DataGrid.SettingsPager.NextPageButton.Text = "Prox >"
                    DataGrid.SettingsPager.PrevPageButton.Text = "< Ant"
                    DataGrid.SettingsText.GroupPanel = "Arraste um cabecalho aqui para agrupar por esta coluna"
                    ' Column 13 is addressed by position. Reordering or inserting grid columns in
                    ' the markup shifts which caption gets replaced.
                    DataGrid.Columns(13).Caption = "Ativa"
                    buttonAdd.Text = "Adicionar Controladora"
                    buttonAdd.ToolTip = "Adicionar Controladora"
                    buttonAddExt.Text = "Adicionar Ext"
                    buttonAddExt.ToolTip = "Adicionar Ext"
                    buttonBack.Text = "Voltar"
                    buttonDelete.Text = "Apagar Registro"
                    buttonDelete.ToolTip = "Apagar o registro selecionado"
                    buttonEdit.Text = "Editar Registro"
                    buttonEdit.ToolTip = "Edite o registro selecionado"
                    ButtonExpPdf.ToolTip = "Exportar para PDF"
                    buttonExpXls.ToolTip = "Exportar para Excel"
                    buttonManualAdd.Text = "Manual"
                    buttonPointer.Text = "Pointer"
                    buttonPointer.ToolTip = "Pointer"
                    MenuPrint.Items.Item(0).Text = "Imprimir Relatorio"


                ElseIf Session("DL") = "es-ES" Then
                    DataGrid.SettingsPager.Summary.Text = "Pagina {0} of {1} ({2} items)"
                    DataGrid.SettingsPager.NextPageButton.Text = "Prox >"
                    DataGrid.SettingsPager.PrevPageButton.Text = "< Ant"
                    DataGrid.SettingsText.GroupPanel = "Arrastre un título de columna aquí para agrupar por esa columna"
                    DataGrid.Columns(13).Caption = "Activo"
                    buttonAdd.Text = "Adicionar nuevo controlador"
                    buttonAdd.ToolTip = "Adicionar nuevo controlador"
                    buttonAddExt.Text = "Agregar Exp"
                    buttonAddExt.ToolTip = "Agregar controlador de expansión (segunda puerta)"
                    buttonBack.Text = "Volver"
                    buttonBack.ToolTip = "Volver"
                    buttonDelete.Text = "Borrar Registro"
                    buttonDelete.ToolTip = "Borrar el registro(seleccionado)"
                    buttonEdit.Text = "Editar Registro"
                    buttonEdit.ToolTip = "Editar el registro seleccionado."
                    ButtonExpPdf.ToolTip = "Exportar para PDF"
                    buttonExpXls.ToolTip = "Exportar para Excel"
                    buttonManualAdd.Text = "Manual"
                    buttonPointer.Text = "Puntero"
                    buttonPointer.ToolTip = "Puntero"
                    MenuPrint.Items.Item(0).Text = "Imprimir Informe"

                    'Thai.
                ElseIf Session("DL") = "th-TH" Then

                    DataGrid.SettingsPager.Summary.Text = "หน้า {0} of {1} ({2} ลำดับ)"
                    DataGrid.SettingsPager.NextPageButton.Text = "ถัดไป >"
                    DataGrid.SettingsPager.PrevPageButton.Text = "< ก่อนหน้า"
                    DataGrid.SettingsText.GroupPanel = "ลากหัวข้อคอลัมน์ที่นี่ไปยังกลุ่มคอลัมน์นั้น"
                    DataGrid.Columns(13).Caption = "ที่ใช้งานอยู่"
                    buttonAdd.Text = "เพิ่ม"
                    buttonAddExt.Text = "เพิ่มเอ็กเทอร์นอล"
                    buttonBack.Text = "กลับ"
                    buttonDelete.Text = "ลบ"
                    buttonEdit.Text = "แก้ไข"
                    ButtonExpPdf.ToolTip = "ส่งออกเป็นพีดีเอฟ"
                    buttonExpXls.ToolTip = "ส่งออกเป็นเอ็กเซล"
                    buttonManualAdd.Text = "คู่มือ"
                    buttonPointer.Text = "จุดติดตั้ง"
                    MenuPrint.Items.Item(0).Text = "พิมพ์"
                End If

            End If
        Catch ex As Exception

        End Try
        ' Outside the IsPostBack check, so the grid has its rows on postbacks as well. The button
        ' handlers rely on this when they read the selection, the focused row or row values.
        BindGrid()
    End Sub

    ''' <summary>
    ''' Loads every row and column of Controller into a DataSet table named "Controller" and binds
    ''' the grid to it. Fill opens and closes the connection itself, so no explicit Open is needed.
    ''' </summary>
    Sub BindGrid()
        Dim SQLConnectionString As String, MyDataSet As DataSet

        SQLConnectionString = ConfigurationManager.AppSettings("ConnStr")

        Dim myConnection As New SqlConnection(SQLConnectionString)

        Dim myCommand As New SqlDataAdapter("select * from Controller", myConnection)

        MyDataSet = New DataSet()
        myCommand.Fill(MyDataSet, "Controller")

        DataGrid.DataSource = MyDataSet
        DataGrid.DataBind()
    End Sub

    ''' <summary>
    ''' Confirm handler for the delete popup, which buttonDelete_Click opens. Hiding the popup first
    ''' keeps it from reappearing when this request renders.
    ''' </summary>
    Protected Sub ASPxButton1_Click(sender As Object, e As EventArgs) Handles ASPxButton1.Click
        Popup.ShowOnPageLoad = False
        Dim UA As New Utility
        ' Redirect without the False argument ends the request here, so a role without Delete
        ' rights never reaches the deletes below.
        If UA.CheckAccess(Session("Role").ToString, "DoorController", "Delete") = False Then
            Response.Redirect("~/SystemAccessInfo.aspx")
        End If
        ' Works from the grid's checked selection, not the focused row that buttonDelete_Click
        ' tested. With no checked rows, only the String3 message is shown.
        If DataGrid.Selection.Count > 0 Then

            Dim U As New Utility
            Dim Cn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            Cn.Open()
            Try
            ' Returns one TagName per selected row. Each value serves as the key for every delete
            ' in the loop.
            Dim values As List(Of Object) = DataGrid.GetSelectedFieldValues("TagName")
            Dim DeviceNameDel As New StringBuilder(values(0).ToString())
            Dim I As Integer
            Dim DeviceId As String
            If values.Count > 0 Then
                ' For each TagName, an audit entry is written first. Then the controller row and
                ' its dependent rows are removed from AlarmParameters, AlarmPoints, FloorPlan,
                ' ZonePlan, OutputPlan and InputPlan. FloorPlan matches on TagName; the others
                ' match on Controller. The statements share one open connection and run one by one
                ' without a transaction.
                For I = 0 To values.Count - 1
                    DeviceId = values(I).ToString()
                    Session("DAction") = ""
                    U.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Door", "Door Controller Management", "Delete Door : " & values(I).ToString())
                    ' The id is passed as a parameter rather than concatenated into the SQL text.
                    Dim command As SqlCommand = New SqlCommand("Delete From Controller Where TagName=@DeviceId", Cn)
                    command.Parameters.AddWithValue("@DeviceId", DeviceId)
                    command.ExecuteNonQuery()
                    command.Dispose()
                    Dim command4 As SqlCommand = New SqlCommand("Delete From AlarmParameters Where Controller=@DeviceId", Cn)
                    command4.Parameters.AddWithValue("@DeviceId", DeviceId)
                    command4.ExecuteNonQuery()
                    command4.Dispose()
                    Dim command1 As SqlCommand = New SqlCommand("Delete From AlarmPoints Where Controller=@DeviceId", Cn)
                    command1.Parameters.AddWithValue("@DeviceId", DeviceId)
                    command1.ExecuteNonQuery()
                    command1.Dispose()
                    Dim command2 As SqlCommand = New SqlCommand("Delete From FloorPlan Where TagName=@DeviceId", Cn)
                    command2.Parameters.AddWithValue("@DeviceId", DeviceId)
                    command2.ExecuteNonQuery()
                    command2.Dispose()
                    Dim command6 As SqlCommand = New SqlCommand("Delete From ZonePlan Where Controller=@DeviceId", Cn)
                    command6.Parameters.AddWithValue("@DeviceId", DeviceId)
                    command6.ExecuteNonQuery()
                    command6.Dispose()
                    Dim command7 As SqlCommand = New SqlCommand("Delete From OutputPlan Where Controller=@DeviceId", Cn)
                    command7.Parameters.AddWithValue("@DeviceId", DeviceId)
                    command7.ExecuteNonQuery()
                    command7.Dispose()
                    Dim command8 As SqlCommand = New SqlCommand("Delete From InputPlan Where Controller=@DeviceId", Cn)
                    command8.Parameters.AddWithValue("@DeviceId", DeviceId)
                    command8.ExecuteNonQuery()
                    command8.Dispose()



                Next
            End If
            U = Nothing

            Finally
                ' The Finally block closes the connection even when a delete throws, before the
                ' exception propagates.
                Cn.Close()
            End Try
            ' Reloading the page rebinds the grid without the deleted controllers and clears the
            ' selection.
            Response.Redirect("MainDoor.aspx")
        Else
            lblError.Text = GetLocalResourceObject("String3").ToString
        End If

    End Sub


    ''' <summary>
    ''' Returns True only while the count of controllers with controller_02 = '0' is below the limit
    ''' from Utility.CheckQtyController. For example, with a limit of 8, seven such rows give True
    ''' and eight give False. Any database error also returns False, which callers treat as the
    ''' limit being reached.
    ''' </summary>
    Function CheckControllerCount() As Boolean
        Dim U As New Utility
        Dim Total As Integer = U.CheckQtyController
        U = Nothing

        Dim connection As SqlConnection = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Try
            connection.Open()
            ' COUNT(*) always yields one row. TotalController stays 0 only if Read fails.
            Dim command4 As SqlCommand = New SqlCommand("Select count(*) from controller where controller_02='0'", connection)
            Dim myReader As SqlDataReader
            Dim TotalController As Integer
            myReader = command4.ExecuteReader()
            If myReader.Read Then
                ' The count arrives as a string and is converted implicitly to Integer by VB.
                TotalController = myReader(0).ToString
            End If
            myReader.Close()
            If TotalController < Total Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        Finally
            connection.Close()
        End Try
    End Function
    ''' <summary>
    ''' Same check as CheckControllerCount, but it counts rows with controller_02 = '1' against the
    ''' same limit. buttonAddExt_Click uses it in place of the '0' count.
    ''' </summary>
    Function CheckControllerCount2Door() As Boolean
        Dim U As New Utility
        Dim Total As Integer = U.CheckQtyController
        U = Nothing

        Dim connection As SqlConnection = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Try
            connection.Open()
            Dim command4 As SqlCommand = New SqlCommand("Select count(*) from controller where controller_02='1'", connection)
            Dim myReader As SqlDataReader
            Dim TotalController As Integer
            myReader = command4.ExecuteReader()
            If myReader.Read Then
                TotalController = myReader(0).ToString
            End If
            myReader.Close()
            If TotalController < Total Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        Finally
            connection.Close()
        End Try
    End Function
    ''' <summary>
    ''' The Add flow checks rights, then capacity, and only then marks the session action and moves
    ''' to DetectDoor.aspx. Any step that fails ends the handler before Session("DoorAction") is
    ''' set.
    ''' </summary>
    Protected Sub buttonAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonAdd.Click
        Try
            Dim U As New Utility
            If U.CheckAccess(Session("Role").ToString, "DoorController", "Add") = False Then
                ' Redirect with False does not abort the thread, so Exit Sub is what actually
                ' stops further processing.
                Response.Redirect("~/SystemAccessInfo.aspx", False)
                Exit Sub
            End If

            If CheckControllerCount() = False Then
                ' The alert script is written straight into the response output, ahead of the page
                ' markup that follows.
                Response.Write("<script>")
                Response.Write("alert('The system already reach the Max unit of Controller.');")
                Response.Write("</script>")
                Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try
        ' DetectDoor.aspx is reached with "Add" here and with "AddExt" from buttonAddExt_Click.
        ' The session value is what tells the two flows apart.
        Session("DoorAction") = "Add"
        Response.Redirect("DetectDoor.aspx")

    End Sub


    ''' <summary>
    ''' Mirrors buttonAdd_Click, but the capacity test uses the controller_02 = '1' count and the
    ''' session action becomes "AddExt".
    ''' </summary>
    Protected Sub buttonAddExt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonAddExt.Click
        Try
            Dim U As New Utility
            If U.CheckAccess(Session("Role").ToString, "DoorController", "Add") = False Then
                Response.Redirect("~/SystemAccessInfo.aspx", False)
                Exit Sub
            End If
            If CheckControllerCount2Door() = False Then
                Response.Write("<script>")
                Response.Write("alert('The system already reach the Max unit of Controller.');")
                Response.Write("</script>")
                Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try
        Session("DoorAction") = "AddExt"
        Response.Redirect("DetectDoor.aspx")

    End Sub

    ''' <summary>
    ''' Skips detection and goes straight to EditController.aspx. The capacity check sits outside
    ''' the Try block here, but CheckControllerCount catches its own database errors.
    ''' </summary>
    Protected Sub buttonManualAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonManualAdd.Click
        Try
            Dim U As New Utility
            If U.CheckAccess(Session("Role").ToString, "DoorController", "Add") = False Then
                Response.Redirect("~/SystemAccessInfo.aspx", False)
                Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try
        If CheckControllerCount() = False Then
            Response.Write("<script>")
            Response.Write("alert('The system already reach the Max unit of Controller.');")
            Response.Write("</script>")
            Exit Sub
        End If
        ' Sets every session field EditController.aspx receives on the edit path, so values left
        ' over from an earlier edit do not carry into this add.
        Session("DoorAction") = "AddManual"
        Session("DoorIP") = "0.0.0.0"
        Session("DoorMac") = "0.0.0.0.0.0"
        Session("DeviceName") = ""
        Session("DoorID") = "0"
        Response.Redirect("EditController.aspx")
    End Sub

    ''' <summary>
    ''' Requires Edit rights. Copies the IP, tag and unit number of the focused row into the
    ''' P-prefixed session keys, which are kept apart from the DoorIP/DoorUnitNo keys of the edit
    ''' flow.
    ''' </summary>
    Protected Sub buttonPointer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonPointer.Click
        Try
            Dim U As New Utility
            If U.CheckAccess(Session("Role").ToString, "DoorController", "Edit") = False Then
                Response.Redirect("~/SystemAccessInfo.aspx", False)
                Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try
        ' FocusedRowIndex is -1 when no row is focused. Val turns the index into a Double before
        ' the comparison.
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = GetLocalResourceObject("String3").ToString
        Else
            ' A single-field array makes GetRowValues return just that field's value, which is
            ' then turned into a string.
            Session("PDoorIP") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, New String() {"Controller_01"}).ToString
            Session("PTag") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, New String() {"TagName"}).ToString
            Session("PDoorUnitNo") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, New String() {"UnitNo"}).ToString
            Response.Redirect("DoorPointer.aspx")
        End If
    End Sub

    ''' <summary>
    ''' Passes the focused row's IP (Controller_01), MAC (Controller_09), unit number and TagName
    ''' through session to EditController.aspx, with DoorAction set to "Edit".
    ''' </summary>
    Protected Sub buttonEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonEdit.Click
        Try
            Dim U As New Utility
            If U.CheckAccess(Session("Role").ToString, "DoorController", "Edit") = False Then
                Response.Redirect("~/SystemAccessInfo.aspx", False)
                Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            ' Uses resource String2, whereas the pointer and delete handlers show String3 when no
            ' row is focused.
            lblError.Text = GetLocalResourceObject("String2").ToString
        Else
            Session("DoorAction") = "Edit"
            Session("DoorIP") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, New String() {"Controller_01"}).ToString
            Session("DoorMac") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, New String() {"Controller_09"}).ToString
            Session("DoorUnitNo") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, New String() {"UnitNo"}).ToString
            Session("TagNameEdited") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, New String() {"TagName"}).ToString
            Response.Redirect("EditController.aspx")
        End If

    End Sub

    ''' <summary>
    ''' Performs no deletion itself. It only checks rights and a focused row, then opens the popup
    ''' whose confirm button runs ASPxButton1_Click.
    ''' </summary>
    Protected Sub buttonDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonDelete.Click
        Try
            Dim U As New Utility
            If U.CheckAccess(Session("Role").ToString, "DoorController", "Delete") = False Then
                Response.Redirect("~/SystemAccessInfo.aspx", False)
                Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = GetLocalResourceObject("String3").ToString
        Else
            Popup.ShowOnPageLoad = True
        End If
    End Sub

    Protected Sub buttonBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonBack.Click
        Response.Redirect("~/Main.aspx")
    End Sub

    ''' <summary>
    ''' The grid exporter writes a PDF named "Controller List" directly into the response, replacing
    ''' the page output.
    ''' </summary>
    Protected Sub ButtonExpPdf_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonExpPdf.Click
        ExpGrid.WritePdfToResponse("Controller List")
    End Sub

    ''' <summary>
    ''' Same as the PDF export, but in Excel format, using the same exporter and file name.
    ''' </summary>
    Protected Sub buttonExpXls_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonExpXls.Click
        ExpGrid.WriteXlsToResponse("Controller List")
    End Sub

End Class
