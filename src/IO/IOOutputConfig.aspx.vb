' Lets a user pick a controller and edit the output type, time zone and name of each of its output
' points stored in tblIOOutput. On first load the page localizes its labels, fills the controller
' combo and calls LoadIO for the first controller. LoadIO first seeds default rows through
' CheckIO, then binds the grid; binding fires DataGrid_ItemDataBound, which fills each row's
' dropdowns before LoadIO selects their stored values. Each combo item's value is the tag name
' followed by the Controller_15 flag, and every caller strips the tag name to pass that flag on.
' Saving updates each row by IOID, then shows a popup whose OK button redirects to the download
' page and whose Cancel button reloads the grid.
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Web.UI.WebControls
Imports DevExpress.Web.ASPxCallbackPanel


Partial Class IOOutputConfig
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Reads the language from Session("DL"); a missing or empty value falls back to en-US. Both
    ''' the page and the thread cultures are set before the base call so that resources and
    ''' formatting use that language.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim language As String
        If Session("DL") <> "" Then
            language = Session("DL").ToString
        Else
            language = "en-US"
        End If
        Me.UICulture = language
        Me.Culture = language
        ' CreateSpecificCulture is used for the formatting culture because a neutral name such as
        ' "pt" cannot format dates or numbers. The UI culture accepts any name.
        System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(language)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(language)
        MyBase.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Runs only on the first request; later changes arrive through the callback panel, the
        ' combo event or the popup buttons.
        If Page.IsPostBack = False Then
            ' Column 0 keeps its header because it holds the IOID that BtnEdit_Click reads.
            ' Languages other than pt-BR and es-ES keep the headers from the markup.
            If Session("DL") = "pt-BR" Then
                Me.DataGrid1.Columns(1).HeaderText = "Ponto de Saida"
                Me.DataGrid1.Columns(2).HeaderText = "Nome"
                Me.DataGrid1.Columns(3).HeaderText = "Tipo de Saida"
                Me.DataGrid1.Columns(4).HeaderText = "Zona Horario"
                Label1.Text = "Controlador"
                Label16.Text = "Ponto de Saida I/O Salvo. Enviar a Controladora?"
                ASPxButton2.Text = "OK"
                ASPxButton3.Text = "Cancelar"
            ElseIf Session("DL") = "es-ES" Then
                Me.DataGrid1.Columns(1).HeaderText = "Punto de Salida"
                Me.DataGrid1.Columns(2).HeaderText = "Nombre"
                Me.DataGrid1.Columns(3).HeaderText = "Tipo de Salida"
                Me.DataGrid1.Columns(4).HeaderText = "Zona de Horario"
                Label1.Text = "Controlador"
                Label16.Text = "Punto de Salida I/O Grabado Bajarlo al Controlador?"
                ASPxButton2.Text = "OK"
                ASPxButton3.Text = "Cancelar"
            End If
            LoadController()
            ' Stripping the tag name from the value leaves the Controller_15 flag. For example,
            ' tag "C1" with flag "1" gives the value "C11", which becomes "1".
            If cboController.Text <> "" Then
                LoadIO(cboController.Text, cboController.Value.ToString.Replace(cboController.Text, ""))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lists controllers whose AlarmMode or Controller_15 is '1'. Each item shows the tag name and
    ''' stores the tag name plus the flag. Any database error is swallowed and leaves the list
    ''' empty, which BtnEdit_Click checks for.
    ''' </summary>
    Protected Sub LoadController()
        Dim aConnection As SqlConnection
        Dim aCommand As SqlCommand
        Dim aReader As SqlDataReader
        Dim aSQLString As String
        Try
            Me.cboController.Items.Clear()
            aSQLString = "Select TagName,Controller_15 from Controller Where AlarmMode='1'  OR Controller_15='1'"
            aConnection = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            aConnection.Open()
            aCommand = New SqlCommand(aSQLString, aConnection)
            aReader = aCommand.ExecuteReader
            Me.cboController.Items.Clear()
            While aReader.Read
                Me.cboController.Items.Add(aReader.Item("TagName").ToString, aReader.Item("TagName").ToString & aReader.Item("Controller_15").ToString)
            End While
            aReader.Close()
            aConnection.Close()
            ' Selecting the first item lets Page_Load load that controller's points straight away.
            If Me.cboController.Items.Count > 0 Then
                Me.cboController.SelectedIndex = 0
            End If
        Catch ex As Exception

        End Try
    End Sub

    Protected Sub LoadIO(ByVal aTagName As String, ByVal aTagValue As String)
        Dim aDataAdapter As SqlDataAdapter
        Dim aConnect As SqlConnection
        Dim aDS As DataSet
        Dim aSQLString As String
        Dim aOutputType As DropDownList
        Dim aTimeZone As DropDownList

        CheckIO(aTagName, aTagValue)
        aConnect = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        aSQLString = "select * from tblIOOutput Where TagName=@TagName"
        aDataAdapter = New SqlDataAdapter(aSQLString, aConnect)
        ' A Nothing tag is sent as an empty string rather than a null parameter.
        aDataAdapter.SelectCommand.Parameters.AddWithValue("@TagName", If(aTagName, ""))
        aDS = New DataSet
        aDataAdapter.Fill(aDS, "IOOutput")
        DataGrid1.DataSource = aDS
        ' DataBind raises DataGrid_ItemDataBound for each row, so the dropdowns already have their
        ' items when the loop below sets them.
        DataGrid1.DataBind()
        aConnect.Close()
        If DataGrid1.Items.Count > 0 Then
            For I As Integer = 0 To DataGrid1.Items.Count - 1
                aOutputType = DataGrid1.Items(I).FindControl("cboOutputType")
                aTimeZone = DataGrid1.Items(I).FindControl("cboTimeZone")
                ' Setting Text on a DropDownList selects the item whose value matches the stored
                ' value.
                aOutputType.Text = aDS.Tables(0).Rows(I).Item("OutputTypeID").ToString
                aTimeZone.Text = aDS.Tables(0).Rows(I).Item("TZNo").ToString
            Next
        End If

    End Sub


    ''' <summary>
    ''' Seeds default rows for a tag that has none; if any row exists for the tag, nothing is
    ''' inserted. A flag of "1" gets 32 points; any other value, including an empty one, gets 64.
    ''' </summary>
    Protected Sub CheckIO(ByVal aTagName As String, ByVal aTagValue As String)
        Dim aConnect As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim aReader As SqlDataReader
        Dim aRet As Boolean
        Dim aSQLString As String
        Dim aCommand As SqlCommand

        Try
            aConnect.Open()
            ' Reading a single row is enough to know that the tag is already configured.
            aCommand = New SqlCommand("Select * from tblIOOutput Where TagName=@TagName", aConnect)
            aCommand.Parameters.AddWithValue("@TagName", If(aTagName, ""))
            aReader = aCommand.ExecuteReader
            aRet = False
            If aReader.Read Then
                aRet = True
            End If
            aReader.Close()
            aSQLString = ""
            If aRet = False Then
                If aTagValue = "1" Then
                    For I As Integer = 1 To 32
                        aSQLString = aSQLString & " INSERT INTO tblIOOutput(TagName,OutputPoint,OutputTypeID,TZNo,MasterControl) Values ("
                        aSQLString = aSQLString & "@TagName,"
                        aSQLString = aSQLString & "" & I & ","
                        aSQLString = aSQLString & "'" & "00" & "',"
                        aSQLString = aSQLString & "'" & "01" & "',"
                        aSQLString = aSQLString & "'" & "False" & "');"
                    Next
                Else
                    For I As Integer = 1 To 64
                        aSQLString = aSQLString & " INSERT INTO tblIOOutput(TagName,OutputPoint,OutputTypeID,TZNo,MasterControl) Values ("
                        aSQLString = aSQLString & "@TagName,"
                        aSQLString = aSQLString & "" & I & ","
                        aSQLString = aSQLString & "'" & "00" & "',"
                        aSQLString = aSQLString & "'" & "01" & "',"
                        aSQLString = aSQLString & "'" & "False" & "');"
                    Next
                End If
                If aSQLString <> "" Then
                    aCommand = New SqlCommand(aSQLString, aConnect)
                    aCommand.Parameters.AddWithValue("@TagName", If(aTagName, ""))
                    ' The whole batch is sent in one round trip. Errors are swallowed, and the
                    ' Finally block closes the connection on every path.
                    aCommand.ExecuteNonQuery()
                End If
            End If
        Catch ex As Exception

        Finally
            aConnect.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Writes each grid row back by its IOID, read from the text of cell 0. The connection is
    ''' opened before the Try, so only an error after opening reaches the Finally block.
    ''' </summary>
    Protected Sub BtnEdit_Click(sender As Object, e As EventArgs) Handles BtnEdit.Click
        Dim aConnect As SqlConnection
        Dim aCommand As SqlCommand
        Dim aSQLString As String

        aSQLString = ""
        If cboController.Items.Count <= 0 Then
            lblMessage.Text = "No Controller Selected to Configure the I/O Output Point"
            Return
        End If
        Dim aTimeZone As DropDownList
        Dim aOutputName As TextBox
        Dim aOutputType As DropDownList
        aConnect = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        aConnect.Open()
        Try
        If DataGrid1.Items.Count > 0 Then
            For I As Integer = 0 To DataGrid1.Items.Count - 1
                aOutputType = DataGrid1.Items(I).FindControl("cboOutputType")
                aTimeZone = DataGrid1.Items(I).FindControl("cboTimeZone")
                aOutputName = DataGrid1.Items(I).FindControl("txtOutputName")
                aSQLString = "Update tblIOOutput set "
                aSQLString = aSQLString & "OutputTypeID = @OutputTypeID,"
                aSQLString = aSQLString & "TZNo = @TZNo,"
                aSQLString = aSQLString & "OutputName = @OutputName"
                aSQLString = aSQLString & " where IOID=@IOID"
                aCommand = New SqlCommand(aSQLString, aConnect)
                ' For a DropDownList, SelectedValue and Text both return the selected item's
                ' value, so type and time zone are stored as item values, not as labels.
                aCommand.Parameters.AddWithValue("@OutputTypeID", aOutputType.SelectedValue)
                aCommand.Parameters.AddWithValue("@TZNo", aTimeZone.Text)
                aCommand.Parameters.AddWithValue("@OutputName", aOutputName.Text)
                aCommand.Parameters.AddWithValue("@IOID", DataGrid1.Items(I).Cells(0).Text.ToString)
                aCommand.ExecuteNonQuery()
                aCommand.Dispose()
            Next
        End If
        Finally
            aConnect.Close()
        End Try
        ' The popup asks whether to send the saved points to the controller; it is shown only
        ' after every row has been updated.
        Popup.ShowOnPageLoad = True
    End Sub

    ''' <summary>
    ''' Reloads the grid for whichever controller the combo currently holds.
    ''' </summary>
    Protected Sub ASPxCallbackPanel1_Callback(source As Object, e As DevExpress.Web.ASPxClasses.CallbackEventArgsBase) Handles ASPxCallbackPanel1.Callback
        LoadIO(cboController.Text, cboController.Value.ToString.Replace(cboController.Text, ""))
    End Sub

    ''' <summary>
    ''' Declining the download closes the popup and rebinds the grid from the database.
    ''' </summary>
    Protected Sub ASPxButton3_Click(sender As Object, e As EventArgs) Handles ASPxButton3.Click
        Popup.ShowOnPageLoad = False
        LoadIO(cboController.Text, cboController.Value.ToString.Replace(cboController.Text, ""))

    End Sub

    Protected Sub ASPxButton2_Click(sender As Object, e As EventArgs) Handles ASPxButton2.Click
        ' The DA query value tells the download page which configuration to send.
        Response.Redirect("~/Download/Download.aspx?DA=IOOutputConfig")

    End Sub

    Protected Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Response.Redirect("~/Main.aspx")
    End Sub


    ''' <summary>
    ''' Fills the option lists of one data row; header and footer items are skipped. Each row opens
    ''' its own connection and runs two queries. Errors are swallowed, which can leave a row's lists
    ''' partly filled.
    ''' </summary>
    Protected Sub DataGrid_ItemDataBound(ByVal sender As Object, ByVal e As DataGridItemEventArgs)
        Dim aCommand As SqlCommand
        Dim aReader As SqlDataReader
        Dim aConnect As SqlConnection
        If e.Item.ItemType = ListItemType.AlternatingItem Or e.Item.ItemType = ListItemType.Item Then
            Dim aTimeZone As DropDownList
            aTimeZone = CType(e.Item.FindControl("cboTimeZone"), DropDownList)
            Dim aOutputType As DropDownList
            aOutputType = CType(e.Item.FindControl("cboOutputType"), DropDownList)
            aConnect = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            Try
                aConnect.Open()
                aCommand = New SqlCommand("Select TZNo from TimeZone Order By TZNo", aConnect)
                aReader = aCommand.ExecuteReader
                While aReader.Read
                    aTimeZone.Items.Add(New ListItem(aReader.Item("TZNo").ToString, aReader.Item("TZNo").ToString))
                End While
                aReader.Close()
                ' With no TimeZone rows, "00" and "01" are offered so that the seeded default '01'
                ' can still be selected.
                If aTimeZone.Items.Count <= 0 Then
                    aTimeZone.Items.Add(New ListItem("00", "00"))
                    aTimeZone.Items.Add(New ListItem("01", "01"))
                End If
                ' Value "00" matches the type seeded by CheckIO. pt-BR gets a Portuguese label and
                ' every other language the English one.
                If Session("DL") = "pt-BR" Then
                    aOutputType.Items.Add(New ListItem("Desativado", "00"))
                Else
                    aOutputType.Items.Add(New ListItem("No Activate", "00"))
                End If
                aCommand = New SqlCommand("Select OutputTypeID,Description from tblIOOutputType Order By OutputTypeID", aConnect)
                aReader = aCommand.ExecuteReader
                While aReader.Read
                    ' Types with a blank description show their ID as the label.
                    If aReader.Item("Description").ToString = "" Then
                        aOutputType.Items.Add(New ListItem(aReader.Item("OutputTypeID").ToString, aReader.Item("OutputTypeID").ToString))
                    Else
                        aOutputType.Items.Add(New ListItem(aReader.Item("Description").ToString, aReader.Item("OutputTypeID").ToString))
                    End If
                End While
                aReader.Close()
                If aOutputType.Items.Count <= 0 Then
                    aOutputType.Items.Add(New ListItem("00", "00"))
                End If
            Catch ex As Exception

            Finally
                aConnect.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Reloads the grid whenever the user picks a different controller.
    ''' </summary>
    Protected Sub cboController_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboController.SelectedIndexChanged
        If cboController.Text <> "" Then
            LoadIO(cboController.Text, cboController.Value.ToString.Replace(cboController.Text, ""))
        End If
    End Sub
End Class
