' Lets a user edit the 32 input points stored for a controller. Culture comes from Session("DL")
' before the controls load. On the first request, Page_Load localizes some captions, fills the
' controller list and loads the first controller's inputs. LoadIO calls CheckIO to seed default
' rows for a controller that has none, then binds tblIOInput to the grid. DataGrid_ItemDataBound
' fills each row's time zone and output trigger group lists, and LoadIO then selects their stored
' values. Saving writes each grid row back by IOID and shows a popup that either goes to the
' download page or reloads the grid.
Imports System.Data
Imports System.Data.OleDb
Imports System.Drawing
Imports System.Web.UI.WebControls

Imports System
Imports System.Data.SqlClient
Imports System.Threading
Imports System.Configuration
Imports System.Web.HttpContext
Imports System.Web.HttpServerUtility
Imports DevExpress.Web.ASPxEditors

Partial Public Class IOInputConfig
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' A missing session value compares equal to "" under VB object comparison, so a new session
    ''' falls back to en-US.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim selectedValue As String
        If Not Session("DL") = "" Then
            selectedValue = Session("DL").ToString
        Else
            selectedValue = "en-US"
        End If
        UICulture = selectedValue
        Culture = selectedValue
        ' CreateSpecificCulture turns a neutral name into a specific culture, so number and date
        ' formatting always has a region.
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.CreateSpecificCulture(selectedValue)
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(selectedValue)
        MyBase.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Runs only on the first request, so view state keeps the grid and lists across postbacks.
        If Not Page.IsPostBack Then
            ' Column 0 keeps its header because it carries the IOID that BtnEdit_Click reads back.
            ' Languages other than pt-BR and es-ES keep the captions set in the markup.
            If Session("DL") = "pt-BR" Then
                DataGrid1.Columns(1).HeaderText = "Ponto de Entrada"
                DataGrid1.Columns(2).HeaderText = "Nome"
                DataGrid1.Columns(3).HeaderText = "Tipo de Entrada I/O"
                DataGrid1.Columns(4).HeaderText = "Grupo Gatilho de Saida"
                DataGrid1.Columns(5).HeaderText = "Zona Horario"

                Label1.Text = "Controlador"
                Label16.Text = "Ponto de Entrada I/O Salvo. Enviar a Controladora?"
                ASPxButton2.Text = "OK"
                ASPxButton3.Text = "Cancelar"
            ElseIf Session("DL") = "es-ES" Then
                DataGrid1.Columns(1).HeaderText = "Punto de Entrada"
                DataGrid1.Columns(2).HeaderText = "Nombre"
                DataGrid1.Columns(3).HeaderText = "Tipo de Entrada I/O"
                DataGrid1.Columns(4).HeaderText = "Grupo Gatillo de Salida"
                DataGrid1.Columns(5).HeaderText = "Zona de Horario"

                Label1.Text = "Controlador"
                Label16.Text = "Punto de Entrada I/O Grabado Bajarlo al Controlador?"
                ASPxButton2.Text = "OK"
                ASPxButton3.Text = "Cancelar"
            End If
            LoadController()
            ' The text is empty when LoadController found no controllers or failed, so no grid is
            ' loaded.
            If cboController.Text <> "" Then

                LoadIO(cboController.Text)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Any exception is swallowed, which leaves the list empty or partly filled.
    ''' </summary>
    Protected Sub LoadController()
        Try
            cboController.Items.Clear()

            Dim cmd As SqlCommand
            Dim dbConnection As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            dbConnection.Open()
            ' Lists only controllers where AlarmMode or Controller_15 is '1'.
            cmd = New SqlCommand("Select TagName from Controller Where AlarmMode='1' OR Controller_15='1'", dbConnection)

            Dim objReader As SqlDataReader = cmd.ExecuteReader()
            cboController.Items.Clear()
            Do While objReader.Read()
                cboController.Items.Add(objReader("TagName").ToString(), objReader("TagName").ToString())
            Loop
            objReader.Close()
            dbConnection.Close()

            ' Selecting the first controller gives Page_Load a TagName to load.
            If cboController.Items.Count > 0 Then cboController.SelectedIndex = 0
        Catch ex As Exception
        End Try
    End Sub

    Protected Sub LoadIO(ByVal aTagName As String)


        ' Must run before the select so that a controller seen for the first time already has its
        ' 32 rows to show.
        CheckIO(aTagName)

        Dim strSQL As String
        Dim inc As Integer
        Dim oDataset As DataSet
        Dim MyConnection As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        strSQL = "select * from tblIOInput Where TagName=@TagName"
        Dim adapter As New SqlDataAdapter(strSQL, MyConnection)
        ' Appending "" turns a Nothing tag into an empty string, so the parameter always has a
        ' value.
        adapter.SelectCommand.Parameters.AddWithValue("@TagName", aTagName & "")
        oDataset = New DataSet()
        adapter.Fill(oDataset, "IOInput")
        DataGrid1.DataSource = oDataset
        DataGrid1.DataBind()

        MyConnection.Close()
        ' Assumes grid item i was built from dataset row i, so both sides are read with the same
        ' index.
        If DataGrid1.Items.Count > 0 Then
            For inc = 0 To DataGrid1.Items.Count - 1
                Dim cboOTGGrid As DropDownList = DataGrid1.Items(inc).FindControl("cboOTG")
                Dim cboTimezoneGrid As DropDownList = DataGrid1.Items(inc).FindControl("cboTimeZone")
                ' Setting Text on a DropDownList selects the item whose value matches, and throws
                ' if no item has that value. The lists must already be filled by
                ' DataGrid_ItemDataBound.
                cboOTGGrid.Text = oDataset.Tables(0).Rows(inc).Item("OutputTriggerGroup").ToString
                cboTimezoneGrid.Text = oDataset.Tables(0).Rows(inc).Item("TZNo").ToString
            Next
        End If
    End Sub

    ''' <summary>
    ''' Seeds a controller with defaults only when it has no tblIOInput rows at all. Database errors
    ''' are swallowed, and the connection is still closed.
    ''' </summary>
    Protected Sub CheckIO(ByVal aTagName As String)
        Dim dbConnection As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Try
            dbConnection.Open()
            Dim cmd As New SqlCommand("Select * from tblIOInput Where TagName=@TagName", dbConnection)
            cmd.Parameters.AddWithValue("@TagName", aTagName & "")
            Dim objReader As SqlDataReader = cmd.ExecuteReader()
            Dim blnHas As Boolean = False
            ' One existing row counts as configured, so a controller with fewer than 32 rows is
            ' not topped up.
            If objReader.Read Then
                blnHas = True
            End If
            objReader.Close()
            Dim strSQL As String = ""
            If blnHas = False Then
                Dim inc As Integer
                ' Builds one batch of 32 INSERT statements that share the single @TagName
                ' parameter. For example, a new tag gets InputPoint 1 to 32, each with InputType
                ' '0', OutputTriggerGroup '00', three 'False' flags and TZNo '01'.
                For inc = 1 To 32
                    strSQL &= " INSERT INTO tblIOInput(TagName,InputPoint,InputType,OutputTriggerGroup,Timer,Status,Logic,TZNo) Values ("
                    strSQL &= "@TagName,"
                    strSQL &= "" & CStr(inc) & ","
                    strSQL &= "'" & "0" & "',"
                    strSQL &= "'" & "00" & "',"
                    strSQL &= "'" & "False" & "',"
                    strSQL &= "'" & "False" & "',"
                    strSQL &= "'" & "False" & "',"
                    strSQL &= "'" & "01" & "');"
                Next
                If strSQL <> "" Then
                    Dim addcmd As New SqlCommand(strSQL, dbConnection)
                    addcmd.Parameters.AddWithValue("@TagName", aTagName & "")
                    addcmd.ExecuteNonQuery()
                End If
            End If

        Catch ex As Exception
        Finally
            dbConnection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Saves every grid row, changed or not, and then asks whether to send the configuration to the
    ''' controller.
    ''' </summary>
    Protected Sub BtnEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnEdit.Click
        If cboController.Items.Count <= 0 Then
            lblMessage.Text = "No Controller Selected Configure the I/O Input Point"
            Exit Sub
        End If
        Dim strSQL As String = ""
        Dim cmd As SqlCommand
        Dim dbConnection As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        ' The connection opens outside the Try, so a failed open escapes before Finally applies.
        dbConnection.Open()
        Try

        If DataGrid1.Items.Count > 0 Then
            ' One UPDATE runs per row over the shared open connection.
            For inc As Integer = 0 To DataGrid1.Items.Count - 1
                Dim cboInputTypeGrid As DropDownList = DataGrid1.Items(inc).FindControl("cboInputType")
                Dim cboOTGGrid As DropDownList = DataGrid1.Items(inc).FindControl("cboOTG")
                Dim cboTimezoneGrid As DropDownList = DataGrid1.Items(inc).FindControl("cboTimeZone")
                Dim txtNameGrid As TextBox = DataGrid1.Items(inc).FindControl("txtInputName")

                strSQL = "Update tblIOInput set "
                strSQL = strSQL & "InputType = @InputType,"
                strSQL = strSQL & "OutputTriggerGroup = @OutputTriggerGroup,"
                strSQL = strSQL & "TZNo = @TZNo,"
                strSQL = strSQL & "InputName = @InputName"
                strSQL = strSQL & " where IOID=@IOID"
                cmd = New SqlCommand(strSQL, dbConnection)
                cmd.Parameters.AddWithValue("@InputType", cboInputTypeGrid.SelectedValue)
                cmd.Parameters.AddWithValue("@OutputTriggerGroup", cboOTGGrid.SelectedValue)
                cmd.Parameters.AddWithValue("@TZNo", cboTimezoneGrid.SelectedValue)
                cmd.Parameters.AddWithValue("@InputName", txtNameGrid.Text)
                ' The row key comes from the text of cell 0, so the first grid column must stay
                ' the IOID.
                cmd.Parameters.AddWithValue("@IOID", DataGrid1.Items(inc).Cells(0).Text.ToString)
                cmd.ExecuteNonQuery()
                cmd.Dispose()
            Next
        End If
        Finally
            dbConnection.Close()
        End Try

        ' Reached only if every UPDATE succeeded. An exception passes through Finally and skips
        ' the popup.
        Popup.ShowOnPageLoad = True
    End Sub

    ''' <summary>
    ''' Rebinds the grid for whichever controller is selected when the callback arrives.
    ''' </summary>
    Protected Sub ASPxCallbackPanel1_Callback(ByVal source As Object, ByVal e As DevExpress.Web.ASPxClasses.CallbackEventArgsBase) Handles ASPxCallbackPanel1.Callback
        LoadIO(cboController.Text)
    End Sub

    Protected Sub ASPxButton2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ASPxButton2.Click
        ' The DA query value tells the download page which configuration is being sent.
        Response.Redirect("~/Download/Download.aspx?DA=IOInputConfig")
    End Sub

    Protected Sub ASPxButton3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ASPxButton3.Click
        ' Rebinds from the database and hides the popup, so the grid shows the values just saved.
        LoadIO(cboController.Text)
        Popup.ShowOnPageLoad = False

    End Sub

    ''' <summary>
    ''' Handles only data rows. For each row it opens a connection and runs two lookups.
    ''' </summary>
    Protected Sub DataGrid_ItemDataBound(ByVal sender As Object, ByVal e As DataGridItemEventArgs)
        If (e.Item.ItemType = ListItemType.AlternatingItem) Or (e.Item.ItemType = ListItemType.Item) Then
            Dim cboTimezone As DropDownList = CType(e.Item.FindControl("cboTimeZone"), DropDownList)
            Dim cboOTG As DropDownList = CType(e.Item.FindControl("cboOTG"), DropDownList)

            Dim cmd As SqlCommand
            Dim dbConnection As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            Try
                dbConnection.Open()
                cmd = New SqlCommand("Select TZNo from TimeZone Order By TZNo", dbConnection)

                Dim objReader As SqlDataReader = cmd.ExecuteReader()
                Do While objReader.Read()
                    cboTimezone.Items.Add(New ListItem(objReader("TZNo").ToString(), objReader("TZNo").ToString()))
                Loop
                objReader.Close()
                ' Falls back to "00" and "01" when the TimeZone table is empty, so the "01"
                ' default seeded by CheckIO can still be selected.
                If cboTimezone.Items.Count <= 0 Then
                    cboTimezone.Items.Add(New ListItem("00", "00"))
                    cboTimezone.Items.Add(New ListItem("01", "01"))
                End If

                ' "00" is always the first option, ahead of the group numbers from
                ' tblIOOutputGroup, which matches the "00" default seeded by CheckIO.
                cboOTG.Items.Add(New ListItem("00", "00"))
                cmd = New SqlCommand("Select GroupNo from tblIOOutputGroup Order By GroupNo", dbConnection)

                objReader = cmd.ExecuteReader()
                Do While objReader.Read()
                    cboOTG.Items.Add(New ListItem(objReader("GroupNo").ToString(), objReader("GroupNo").ToString()))
                Loop
                objReader.Close()
                If cboOTG.Items.Count <= 0 Then
                    cboOTG.Items.Add(New ListItem("00", "00"))
                End If

            Catch ex As Exception
            Finally
                dbConnection.Close()
            End Try
        ElseIf e.Item.ItemType = ListItemType.Header Then

        End If
    End Sub

    ''' <summary>
    ''' Reloads the grid when the selection changes. Skips the reload if the selected text is empty.
    ''' </summary>
    Protected Sub cboController_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboController.SelectedIndexChanged
        If cboController.Text <> "" Then

            LoadIO(cboController.Text)
        End If
    End Sub

End Class
