' Builds a printable daily access report that lists, for each record, the date, department, card
' number, name, door and time in and out. The constructor first sets the captions for the chosen
' language, then fills the date and card range labels, binds the detail fields to columns of the
' supplied DataSet, and finally reads a company name from the database to decide whether the top
' margin header is shown.
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraPrinting

Public Class DailyComplete
    Inherits DevExpress.XtraReports.UI.XtraReport

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    Public Sub New(ByVal aInfo As DataSet, ByVal datefrom As String, ByVal dateto As String, ByVal cardfrom As String, ByVal cardto As String, ByVal aTitle As String, ByVal aLang As String)
        MyBase.New()

        '
        ' Required for Windows Form Designer support
        '
        InitializeComponent()

        ' Only "pt-BR" and "es-ES" get translated captions and titles.
        If aLang = "pt-BR" Then
            xrLabel2.Text = "Data : "
            xrLabel3.Text = "Para : "
            xrLabel7.Text = "Cartao : "
            xrLabel4.Text = "Para : "

            xrT1.Text = "Data"
            xrT2.Text = "Departamento"
            xrT3.Text = "No Cartao"
            xrT4.Text = "Nome"
            xrT5.Text = "Porta"
            xrT6.Text = "Hora Ent"
            xrT7.Text = "Hora Sai"

            ' Only the exact English title "Daily Complete Report" gives the complete heading; any
            ' other title gets the incomplete heading.
            If aTitle = "Daily Complete Report" Then
                lblTitle.Text = "Diario - Completo"
            Else
                lblTitle.Text = "Diario - Incompleto"
            End If
        ElseIf aLang = "es-ES" Then
            xrLabel2.Text = "Fecha : "
            xrLabel3.Text = "Para : "
            xrLabel7.Text = "Tarjeta : "
            xrLabel4.Text = "Para : "

            xrT1.Text = "Fecha"
            xrT2.Text = "Departamento"
            xrT3.Text = "Tarjeta Nro."
            xrT4.Text = "Nombre"
            xrT5.Text = "Puerta"
            xrT6.Text = "Hora Ent"
            xrT7.Text = "Hora Sali"

            If aTitle = "Daily Complete Report" Then
                lblTitle.Text = "Diario - Completo"
            Else
                lblTitle.Text = "Diario - Incompleto"
            End If
        Else
            ' For any other language, including an empty one, the designer captions stay and
            ' aTitle is shown unchanged.
            lblTitle.Text = aTitle
        End If

       
        lblDateFrom.Text = datefrom
        lblDateTo.Text = dateto
        lblCardFrom.Text = cardfrom
        lblCardTo.Text = cardto

        DataSource = aInfo

        ' Each binding names a column of aInfo, so the DataSet must contain these exact column
        ' names.
        dfDate.DataBindings.Add("Text", aInfo, "TrDate")
        dfDept.DataBindings.Add("Text", aInfo, "DepartmentDesc")
        dfName.DataBindings.Add("Text", aInfo, "Name")
        dfCardNo.DataBindings.Add("Text", aInfo, "CardNo")
        dfDoor.DataBindings.Add("Text", aInfo, "TrController")
        dfTimeIn.DataBindings.Add("Text", aInfo, "TimeIn")
        dfTimeOut.DataBindings.Add("Text", aInfo, "TimeOut")

        Dim conn As New SqlClient.SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        Dim comm_setting As SqlClient.SqlCommand
        Dim dtr_setting As SqlClient.SqlDataReader

        Dim companyname As String = ""
        Dim strSQL As String
        Try
            conn.Open()
            strSQL = "Select table41_01 from table41"

            comm_setting = New SqlClient.SqlCommand(strSQL, conn)
            dtr_setting = comm_setting.ExecuteReader()

            ' Only the first column of the first row is read; if there are no rows, companyname
            ' stays empty and the header is hidden.
            If dtr_setting.Read() Then
                companyname = dtr_setting(0).ToString()
            End If
            dtr_setting.Close()

            If companyname = "" Then
                TopMargin.Visible = False
            Else
                TopMargin.Visible = True
                lblHeaderCompanyName.Text = companyname
            End If

        Catch ex As Exception
            ' A failure to connect or query hides the header instead of stopping the report from
            ' being built.
            TopMargin.Visible = False
        Finally
            ' The connection is closed whether the query succeeds or fails.
            conn.Close()
        End Try
    End Sub

End Class
