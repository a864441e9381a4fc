Imports System.Data.SqlClient
Imports System.Configuration

Partial Public Class TimeZoneView
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Runs before the page's controls are built, so the language stored in Session("DL") decides
    ''' the culture for resource lookups and formatting; an unset or empty value compares equal to
    ''' "" and falls back to "en-US".
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim culture As String
        If Not Session("DL") = "" Then
            culture = Session("DL").ToString()
        Else
            culture = "en-US"
        End If
        UICulture = culture
        Me.Culture = culture
        ' CreateSpecificCulture gives a culture usable for number and date formatting, while the
        ' UI culture selects the local resource strings, e.g. "pt-BR" sets both to Brazilian
        ' Portuguese.
        System.Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.CreateSpecificCulture(culture)
        ' Set Current Thread UI Culture
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(culture)
        MyBase.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Relabels the grid and buttons for Portuguese or Spanish on the first request only, then
    ''' binds the grid on every request.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Try
            ' Texts set here are kept in view state on postbacks, so they are assigned only once;
            ' any other language keeps the markup defaults.
            If Not Page.IsPostBack Then
                If Session("DL") = "pt-BR" Then
                    ' In the pager summary, {0} is the current page, {1} the page count and {2}
                    ' the item count, filled in by the grid.
                    DataGrid.SettingsPager.Summary.Text = "Pagina {0} of {1} (" & "{2}" & " itens)"
                    DataGrid.SettingsPager.NextPageButton.Text = "Prox >"
                    DataGrid.SettingsPager.PrevPageButton.Text = "< Ant"
                    DataGrid.SettingsText.GroupPanel = "Arraste um cabecalho aqui para agrupar por esta coluna"
                    buttonAdd.Text = "Nova ZH"
                    buttonBack.Text = "Voltar"
                    buttonDelete.Text = "Excluir"
                    buttonEdit.Text = "Editar"
                    ButtonExpPdf.ToolTip = "Exportar para PDF"
                    buttonExpXls.ToolTip = "Exportar para Excel"
                ElseIf Session("DL") = "es-ES" Then
                    ' Only the Spanish branch replaces the empty-grid message.
                    DataGrid.SettingsText.EmptyDataRow = "No hay datos"
                    DataGrid.SettingsPager.Summary.Text = "Pagina {0} of {1} (" & "{2}" & " items)"
                    DataGrid.SettingsPager.NextPageButton.Text = "Prox >"
                    DataGrid.SettingsPager.PrevPageButton.Text = "< Ant"
                    DataGrid.SettingsText.GroupPanel = "Arrastre un título de columna aquí para agrupar por esa columna"
                    buttonAdd.Text = "Nuevo ZH"
                    buttonBack.Text = "Volver"
                    buttonDelete.Text = "Borrar"
                    buttonEdit.Text = "Editar"
                    ButtonExpPdf.ToolTip = "Exportar para PDF"
                    buttonExpXls.ToolTip = "Exportar para Excel"
                End If
            End If
        Catch ex As Exception
        End Try
        ' Binding runs on postbacks too, so that the focused row and GetRowValues in the button
        ' handlers have rows to read.
        Try
            BindGrid()
        Catch ex As Exception
            ' A failed load keeps its message in Session("Error") for the info page it redirects
            ' to.
            Session("Error") = ex.Message.ToString
            Response.Redirect("~/info.aspx")
        End Try
    End Sub

    ''' <summary>
    ''' Loads every TimeZone row into a new DataSet table named "TimeZone" and binds it to the grid;
    ''' Fill opens and closes the connection itself.
    ''' </summary>
    Public Sub BindGrid()


        Dim MyConnection As SqlConnection = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim MyDataAdapter As SqlDataAdapter = New SqlDataAdapter("select * from TimeZone", MyConnection)
        Dim MyDataSet As DataSet = New DataSet
        MyDataAdapter.Fill(MyDataSet, "TimeZone")
        DataGrid.DataSource = MyDataSet
        DataGrid.DataBind()
    End Sub


    ''' <summary>
    ''' Performs the delete confirmed from the popup: it checks the role's "Delete" right again,
    ''' hides the popup, re-validates the focused row, writes the audit entry, deletes the row and
    ''' reloads the page.
    ''' </summary>
    Protected Sub ASPxButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ASPxButton1.Click
        Try
            Dim util As New Utility
            Dim AccessPermission As Boolean = util.CheckAccess(Session("Role").ToString, "TimeZone", "Delete")
            If AccessPermission = False Then
                ' Response.Redirect ends the request, so nothing after it runs when the role lacks
                ' the right or the check throws.
                Response.Redirect("~/SystemAccessInfo.aspx")
            End If
        Catch ex As Exception
            Response.Redirect("~/SystemAccessInfo.aspx")
        End Try

        Popup.ShowOnPageLoad = False
        ' A focused row index of -1 means no row is selected, so a localized message is shown
        ' instead of deleting.
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = Me.GetLocalResourceObject("String2").ToString
            Exit Sub
        End If


        ' Zones "00" and "01" are fixed entries that this page never lets a user edit or delete.
        If DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TZNo").ToString = "00" Or DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TZNo").ToString = "01" Then
            lblError.Text = Me.GetLocalResourceObject("String3").ToString
            Exit Sub

        End If

        'Add System Audit 
        Dim objutility As New Utility
        ' The audit line is written before the delete runs, so it records the zone number even if
        ' the delete fails.
        objutility.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Time Zone", "Controller Time Zone", "Delete Time Zone : " + DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TZNo").ToString)
        objutility = Nothing


        Dim TZNo As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TZNo").ToString
        ' Clears any add or edit mode left in the session by a previous visit to the edit page.
        Session("TZAction") = ""
        Dim ConnReader As SqlConnection = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Try
            ConnReader.Open()
            Dim CMDDelete As New SqlCommand("Delete From TimeZone Where TZNo=@TZNo", ConnReader)
            CMDDelete.Parameters.AddWithValue("@TZNo", TZNo)
            CMDDelete.ExecuteNonQuery()
        Finally
            ' The connection is closed even if the delete throws.
            ConnReader.Close()
        End Try
        ' Redirecting to the same page starts a fresh request, so the grid rebinds without the
        ' deleted row.
        Response.Redirect("TimeZoneView.aspx")
    End Sub

    ''' <summary>
    ''' The callback panel refreshes only its own contents, so selecting another row shows that
    ''' zone's weekly schedule without a full postback.
    ''' </summary>
    Protected Sub ASPxCallbackPanel1_Callback(ByVal source As Object, ByVal e As DevExpress.Web.ASPxClasses.CallbackEventArgsBase) Handles ASPxCallbackPanel1.Callback
        LoadTS()
    End Sub

    ''' <summary>
    ''' Shows the schedule of the focused zone: it reads the zone's seven day columns, each a time
    ''' set number, then looks up each number in TimeSet and shows its three start–end ranges.
    ''' </summary>
    Protected Sub LoadTS()
        Dim TillCaption As String = ""
        If Session("DL") = "pt-BR" Then
            ' The word placed between start and end times; for example, a time set with Start01
            ' "08:00" and End01 "12:00" shows "08:00 To 12:00", or "08:00 Ate 12:00" in
            ' Portuguese.
            TillCaption = " Ate "
        Else
            TillCaption = " To "
        End If

        If Val(DataGrid.FocusedRowIndex) <> -1 Then


            Dim ConnReader As SqlConnection = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            ' One connection serves all eight queries, which is why each reader is closed before
            ' the next command executes.
            ConnReader.Open()

            Try
                Dim TZNo As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TZNo").ToString

                'Fulfil TZ

                Label13.Text = "TZ No : " & TZNo
                Dim CMDTimeZone As New SqlCommand("Select * from TimeZone WHere TZNo=@TZNo", ConnReader)
                CMDTimeZone.Parameters.AddWithValue("@TZNo", TZNo)
                Dim TZReader As SqlDataReader = CMDTimeZone.ExecuteReader()
                ' lbl1 to lbl7 take Monday to Sunday; their text is used as the TSNo parameter of
                ' the queries that follow.
                If TZReader.Read() Then
                    lbl1.Text = TZReader("MON").ToString
                    lbl2.Text = TZReader("TUE").ToString
                    lbl3.Text = TZReader("WED").ToString
                    lbl4.Text = TZReader("THU").ToString
                    lbl5.Text = TZReader("FRI").ToString
                    lbl6.Text = TZReader("SAT").ToString
                    lbl7.Text = TZReader("SUN").ToString

                End If
                TZReader.Close()

                ''MON
                Dim CMDTimeSet1 As New SqlCommand("Select * from TimeSet WHere TSNo=@TSNo", ConnReader)
                ' If no TimeSet row matches, the three range labels for that day keep whatever
                ' text they held before.
                CMDTimeSet1.Parameters.AddWithValue("@TSNo", lbl1.Text)
                Dim TS1Reader As SqlDataReader = CMDTimeSet1.ExecuteReader()
                If TS1Reader.Read() Then
                    lbl1_1.Text = TS1Reader("Start01").ToString & TillCaption & TS1Reader("End01").ToString
                    lbl1_2.Text = TS1Reader("Start02").ToString & TillCaption & TS1Reader("End02").ToString
                    lbl1_3.Text = TS1Reader("Start03").ToString & TillCaption & TS1Reader("End03").ToString
                End If
                TS1Reader.Close()

                ''TUE
                Dim CMDTimeSet2 As New SqlCommand("Select * from TimeSet WHere TSNo=@TSNo", ConnReader)
                CMDTimeSet2.Parameters.AddWithValue("@TSNo", lbl2.Text)
                Dim TS2Reader As SqlDataReader = CMDTimeSet2.ExecuteReader()
                If TS2Reader.Read() Then
                    lbl2_1.Text = TS2Reader("Start01").ToString & TillCaption & TS2Reader("End01").ToString
                    lbl2_2.Text = TS2Reader("Start02").ToString & TillCaption & TS2Reader("End02").ToString
                    lbl2_3.Text = TS2Reader("Start03").ToString & TillCaption & TS2Reader("End03").ToString
                End If
                TS2Reader.Close()

                ''WED
                Dim CMDTimeSet3 As New SqlCommand("Select * from TimeSet WHere TSNo=@TSNo", ConnReader)
                CMDTimeSet3.Parameters.AddWithValue("@TSNo", lbl3.Text)
                Dim TS3Reader As SqlDataReader = CMDTimeSet3.ExecuteReader()
                If TS3Reader.Read() Then
                    lbl3_1.Text = TS3Reader("Start01").ToString & TillCaption & TS3Reader("End01").ToString
                    lbl3_2.Text = TS3Reader("Start02").ToString & TillCaption & TS3Reader("End02").ToString
                    lbl3_3.Text = TS3Reader("Start03").ToString & TillCaption & TS3Reader("End03").ToString
                End If
                TS3Reader.Close()

                ''THU
                Dim CMDTimeSet4 As New SqlCommand("Select * from TimeSet WHere TSNo=@TSNo", ConnReader)
                CMDTimeSet4.Parameters.AddWithValue("@TSNo", lbl4.Text)
                Dim TS4Reader As SqlDataReader = CMDTimeSet4.ExecuteReader()
                If TS4Reader.Read() Then
                    lbl4_1.Text = TS4Reader("Start01").ToString & TillCaption & TS4Reader("End01").ToString
                    lbl4_2.Text = TS4Reader("Start02").ToString & TillCaption & TS4Reader("End02").ToString
                    lbl4_3.Text = TS4Reader("Start03").ToString & TillCaption & TS4Reader("End03").ToString
                End If
                TS4Reader.Close()

                ''FRI
                Dim CMDTimeSet5 As New SqlCommand("Select * from TimeSet WHere TSNo=@TSNo", ConnReader)
                CMDTimeSet5.Parameters.AddWithValue("@TSNo", lbl5.Text)
                Dim TS5Reader As SqlDataReader = CMDTimeSet5.ExecuteReader()
                If TS5Reader.Read() Then
                    lbl5_1.Text = TS5Reader("Start01").ToString & TillCaption & TS5Reader("End01").ToString
                    lbl5_2.Text = TS5Reader("Start02").ToString & TillCaption & TS5Reader("End02").ToString
                    lbl5_3.Text = TS5Reader("Start03").ToString & TillCaption & TS5Reader("End03").ToString
                End If
                TS5Reader.Close()

                ''SAT
                Dim CMDTimeSet6 As New SqlCommand("Select * from TimeSet WHere TSNo=@TSNo", ConnReader)
                CMDTimeSet6.Parameters.AddWithValue("@TSNo", lbl6.Text)
                Dim TS6Reader As SqlDataReader = CMDTimeSet6.ExecuteReader()
                If TS6Reader.Read() Then
                    lbl6_1.Text = TS6Reader("Start01").ToString & TillCaption & TS6Reader("End01").ToString
                    lbl6_2.Text = TS6Reader("Start02").ToString & TillCaption & TS6Reader("End02").ToString
                    lbl6_3.Text = TS6Reader("Start03").ToString & TillCaption & TS6Reader("End03").ToString
                End If
                TS6Reader.Close()

                ''SUN
                Dim CMDTimeSet7 As New SqlCommand("Select * from TimeSet WHere TSNo=@TSNo", ConnReader)
                CMDTimeSet7.Parameters.AddWithValue("@TSNo", lbl7.Text)
                Dim TS7Reader As SqlDataReader = CMDTimeSet7.ExecuteReader()
                If TS7Reader.Read() Then
                    lbl7_1.Text = TS7Reader("Start01").ToString & TillCaption & TS7Reader("End01").ToString
                    lbl7_2.Text = TS7Reader("Start02").ToString & TillCaption & TS7Reader("End02").ToString
                    lbl7_3.Text = TS7Reader("Start03").ToString & TillCaption & TS7Reader("End03").ToString
                End If
                TS7Reader.Close()

            Catch ex As Exception
                ' Rethrowing keeps the original stack trace, and the Finally block still closes
                ' the connection.
                Throw
            Finally
                ConnReader.Close()
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Replaces the description of the two fixed zones with a translated text; all other rows and
    ''' languages show the stored Descr value.
    ''' </summary>
    Protected Sub DataGrid_CustomColumnDisplayText(ByVal sender As Object, ByVal e As DevExpress.Web.ASPxGridView.ASPxGridViewColumnDisplayTextEventArgs) Handles DataGrid.CustomColumnDisplayText
        If e.Column.FieldName <> "Descr" Then
            Exit Sub
        Else
            Try
                Select Case Session("DL")
                    Case "pt-BR"
                        ' For example, in Portuguese a row with TZNo "01" shows "Acesso Livre 24
                        ' Hs" instead of its stored description.
                        Select Case CStr(e.GetFieldValue("TZNo"))
                            Case "00"
                                e.DisplayText = "Acesso Nao Permitido"
                            Case "01"
                                e.DisplayText = "Acesso Livre 24 Hs"
                        End Select
                    Case "es-ES"
                        Select Case CStr(e.GetFieldValue("TZNo"))
                            Case "00"
                                e.DisplayText = "Sin acceso"
                            Case "01"
                                e.DisplayText = "El acceso 24 horas"
                        End Select
                End Select

            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' After checking the "Add" right, sets the session mode to "Add" and opens the edit page; no
    ''' row needs to be selected.
    ''' </summary>
    Protected Sub buttonAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonAdd.Click


        Try
            Dim util As New Utility
            Dim AccessPermission As Boolean = util.CheckAccess(Session("Role").ToString, "TimeZone", "Add")
            If AccessPermission = False Then
                Response.Redirect("~/SystemAccessInfo.aspx")
            End If
        Catch ex As Exception
            Response.Redirect("~/SystemAccessInfo.aspx")
        End Try
        ' Session carries the mode across the redirect; no zone number is stored for adding.
        Session("TZAction") = "Add"
        Response.Redirect("EditTimeZone.aspx")
    End Sub

    ''' <summary>
    ''' Checks the "Edit" right, requires a focused row other than the fixed zones, then passes the
    ''' mode and that row's TZNo to the edit page through the session.
    ''' </summary>
    Protected Sub buttonEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonEdit.Click
        Try
            Dim util As New Utility
            Dim AccessPermission As Boolean = util.CheckAccess(Session("Role").ToString, "TimeZone", "Edit")
            If AccessPermission = False Then
                Response.Redirect("~/SystemAccessInfo.aspx")
            End If
        Catch ex As Exception
            Response.Redirect("~/SystemAccessInfo.aspx")
        End Try

        If Val(DataGrid.FocusedRowIndex) = -1 Then
            ' Edit uses resource key "String1" for the missing selection, while both delete
            ' handlers use "String2".
            lblError.Text = Me.GetLocalResourceObject("String1").ToString
            Exit Sub
        End If

        If DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TZNo").ToString = "00" Or DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TZNo").ToString = "01" Then
            lblError.Text = Me.GetLocalResourceObject("String3").ToString
            Exit Sub
        End If

        Session("TZAction") = "Edit"
        ' The zone number is read from the grid's data for the focused row rather than from the
        ' displayed text, so translated descriptions do not affect it.
        Session("TZNo") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TZNo").ToString
        Response.Redirect("EditTimeZone.aspx")

    End Sub

    ''' <summary>
    ''' Only checks the right and the selection, then opens the confirmation popup; the actual
    ''' delete happens in ASPxButton1_Click.
    ''' </summary>
    Protected Sub buttonDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonDelete.Click
        Try
            Dim util As New Utility
            Dim AccessPermission As Boolean = util.CheckAccess(Session("Role").ToString, "TimeZone", "Delete")
            If AccessPermission = False Then
                Response.Redirect("~/SystemAccessInfo.aspx")
            End If
        Catch ex As Exception
            Response.Redirect("~/SystemAccessInfo.aspx")
        End Try

        ' The fixed zones are not rejected here; that check runs only when the deletion is
        ' confirmed.
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = Me.GetLocalResourceObject("String2").ToString
            Exit Sub
        End If

        ' The popup opens when the page renders after this postback.
        Popup.ShowOnPageLoad = True

    End Sub

    ''' <summary>
    ''' Writes the grid data linked to the exporter to the response as a PDF file named "Time Zone
    ''' List".
    ''' </summary>
    Protected Sub ButtonExpPdf_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonExpPdf.Click
        ExpGrid.WritePdfToResponse("Time Zone List")
    End Sub


    ''' <summary>
    ''' Same export as the PDF button, written in Excel format.
    ''' </summary>
    Protected Sub buttonExpXls_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonExpXls.Click
        ExpGrid.WriteXlsToResponse("Time Zone List")
    End Sub

End Class
