' Builds a DevExpress monthly attendance report from a DataTable passed in by the caller. The
' parameterized constructor runs InitializeComponent first, because every control it then touches
' is created there. It then swaps caption texts for Portuguese or Spanish according to the
' session's DL value, keeps the date range in raw and formatted forms, and binds detail and
' summary controls to columns of the table. Finally it reads one value from the database to fill
' or hide the header band. Dispose releases the designer components container before the base
' report.
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI

Partial Public Class MonthlyTimeAttendanceReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    ''' <summary>
    ''' Cells of the first totals row; the constructor binds the flag-named ones to the isWorkDay,
    ''' isPresent and isAbsent columns of the source table.
    ''' </summary>
    Private WithEvents SumWorkDay As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents SumPresent As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents SumAbsent As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents SumWork As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents SumOT As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents SumShort As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell29 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableRow6 As DevExpress.XtraReports.UI.XRTableRow
    Private WithEvents xrTableCell30 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell31 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents SumHoliday As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell33 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell34 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell35 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell36 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell37 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell38 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableRow7 As DevExpress.XtraReports.UI.XRTableRow
    Private WithEvents xrTableCell39 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell40 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents SumTotalDay As DevExpress.XtraReports.UI.XRTableCell
    ''' <summary>
    ''' SumPresent2 and SumAbsent2 read the same isPresent and isAbsent columns as SumPresent and
    ''' SumAbsent, so both totals rows draw from one source.
    ''' </summary>
    Private WithEvents SumPresent2 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents SumAbsent2 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents SumWork2 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents SumOT2 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents SumShort2 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell47 As DevExpress.XtraReports.UI.XRTableCell

    ''' <summary>
    ''' Leaves captions at their designer values and sets no data source, so the report lays out
    ''' without rows.
    ''' </summary>
    Public Sub New()

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' aInfo should hold each column named in the bindings below, since every binding refers to a
    ''' column by its name.
    ''' </summary>
    Public Sub New(ByVal aInfo As System.Data.DataTable, ByVal datefrom As DateTime, ByVal dateto As DateTime, ByVal cardfrom As String, ByVal cardto As String, ByVal aLang As String)

        InitializeComponent()

        ' Session DL picks the caption language; any other value, including an absent entry, keeps
        ' the designer captions. Reading Session needs a live web request, because
        ' HttpContext.Current is Nothing outside one and this line would throw.
        If System.Web.HttpContext.Current.Session("DL") = "pt-BR" Then
            lbltitle.Text = "Relatório Mensal de comparecimento do tempo"

            lbldate.Text = "Data"
            lblto.Text = "Para"
            lblto2.Text = "Para"
            lblcard.Text = "Cartao Nr"


            xr1.Text = "Nome"
            xr2.Text = "Departamento"
            xr3.Text = "Cartao Nr"
            xr4.Text = "Data"
            xr5.Text = "Dia"
            xr6.Text = "Tipo de día"
            xr7.Text = "Hor. Entr"
            xr8.Text = "Hor. Saida"
            xr9.Text = "Trabalhar"
            xr10.Text = "OT"
            xr11.Text = "Curto"
            xr12.Text = "Motivo"
            xr13.Text = "Observação"

            ' Captions of the totals block; dfLate, dfEarly, dfNPH and dfAL carry the Absent,
            ' Work, OT and Short headings rather than what their names suggest.
            dfOT1.Text = "Tipos dia"
            dfOT3.Text = "Total de dias"
            dfOT4.Text = "Apresentar"
            dfLate.Text = "Ausente"
            dfEarly.Text = "Trabalhar"
            dfNPH.Text = "OT"
            dfAL.Text = "Curto"


        ElseIf System.Web.HttpContext.Current.Session("DL") = "es-ES" Then
            lbltitle.Text = "Informe mensual de la atención del tiempo"

            lbldate.Text = "fecha"
            lblto.Text = "Para"
            lblto2.Text = "Para"
            lblcard.Text = "Tarjeta Nro."

            xr1.Text = "Nombre"
            xr2.Text = "Departamento"
            xr3.Text = "Tarjeta Nro"
            xr4.Text = "Fecha"
            xr5.Text = "Dia"
            xr6.Text = "Tipo de día"
            xr7.Text = "Hor. Entr"
            xr8.Text = "Hor. Salida"
            xr9.Text = "Trabajar"
            xr10.Text = "OT"
            xr11.Text = "Corto"
            xr12.Text = "Motivo"
            xr13.Text = "Observación"

            dfOT1.Text = "Tipos dia"
            dfOT3.Text = "Días"
            dfOT4.Text = "Presente"
            dfLate.Text = "Ausente"
            dfEarly.Text = "Trabajar"
            dfNPH.Text = "OT"
            dfAL.Text = "Corto"

        End If

        ' Keeps the unformatted range next to the two string forms built below.
        aDateFrom = datefrom
        aDateTo = dateto

        ' Day-first strings are for display; in a custom format the slash stands for the current
        ' culture's date separator, so the shown separator can differ from a slash.
        lblDateFrom.Text = Format(datefrom, "dd/MM/yyyy")
        lblDateTo.Text = Format(dateto, "dd/MM/yyyy")

        ' Year-first strings sort in the same order as the dates they hold, because each field is
        ' zero-padded to a fixed width.
        ddatefrom = Format(datefrom, "yyyy/MM/dd")
        ddateto = Format(dateto, "yyyy/MM/dd")

        lblCardFrom.Text = cardfrom
        lblCardTo.Text = cardto

        ' Setting DataSource makes the detail band repeat once per row of aInfo; each binding
        ' below then shows the named column of the current row.
        DataSource = aInfo
        dfDept.DataBindings.Add("Text", aInfo, "DepartmentDesc")
        dfName.DataBindings.Add("Text", aInfo, "Name")
        dfCardNo.DataBindings.Add("Text", aInfo, "CardNo")
        dfDate.DataBindings.Add("Text", aInfo, "TrDate")
        dfDay.DataBindings.Add("Text", aInfo, "TrDay")
        dfDayType.DataBindings.Add("Text", aInfo, "DayType")
        dfTimeIn.DataBindings.Add("Text", aInfo, "TimeIn")
        dfTimeOut.DataBindings.Add("Text", aInfo, "TimeOut")
        dfOT.DataBindings.Add("Text", aInfo, "OTHour")
        dfTotal.DataBindings.Add("Text", aInfo, "TotalHour")
        dfShort.DataBindings.Add("Text", aInfo, "ShortHrs")
        dfReason.DataBindings.Add("Text", aInfo, "ManualReason")
        dfRemark.DataBindings.Add("Text", aInfo, "ManualRemark")

        ' Day-type flags feed these cells, while SumTotalDay is bound to TrDate instead of a flag
        ' column.
        SumWorkDay.DataBindings.Add("Text", aInfo, "isWorkDay")
        SumOffDay.DataBindings.Add("Text", aInfo, "isOffDay")
        SumHoliday.DataBindings.Add("Text", aInfo, "isHoliday")
        SumTotalDay.DataBindings.Add("Text", aInfo, "TrDate")


        SumPresent.DataBindings.Add("Text", aInfo, "isPresent")
        SumAbsent.DataBindings.Add("Text", aInfo, "isAbsent")

        ' Minute columns go to plainly named cells, next to the hour columns shown in the detail
        ' row.
        xrTableCell19.DataBindings.Add("Text", aInfo, "ShortMin")
        xrTableCell38.DataBindings.Add("Text", aInfo, "TotalMin")
        xrTableCell47.DataBindings.Add("Text", aInfo, "OTMin")


        SumPresent2.DataBindings.Add("Text", aInfo, "isPresent")
        SumAbsent2.DataBindings.Add("Text", aInfo, "isAbsent")

        Dim connection As System.Data.SqlClient.SqlConnection
        Dim command As System.Data.SqlClient.SqlCommand
        Dim reader As System.Data.SqlClient.SqlDataReader

        Dim strSQL As String
        Dim strCompany As String = ""
        ' A missing ConnStr setting leaves the connection without a connection string, so Open
        ' throws and the Catch hides TopMargin.
        connection = New System.Data.SqlClient.SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        ' Any failure while reading the company name is swallowed, so the report still builds and
        ' TopMargin is hidden, as for an empty name.
        Try
            connection.Open()

            ' Only the first column of the first row returned is used; any further rows are
            ' ignored.
            strSQL = "Select table41_01 from table41"
            command = New System.Data.SqlClient.SqlCommand(strSQL, connection)

            reader = command.ExecuteReader()

            If reader.Read Then
                ' A DBNull value becomes an empty string through ToString, which hides the header
                ' just as an empty result does.
                strCompany = reader.Item(0).ToString
            End If
            reader.Close()

            If strCompany = "" Then
                TopMargin.Visible = False
            Else
                TopMargin.Visible = True
                lblHeaderCompanyName.Text = strCompany
            End If
        Catch ex As Exception
            TopMargin.Visible = False
        Finally
            ' Closing here also releases the connection when the reader was opened but an
            ' exception skipped reader.Close.
            connection.Close()

        End Try
    End Sub

    ''' <summary>
    ''' Disposes the designer's components container only on an explicit dispose, then lets the base
    ''' report release its own resources.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Designer-created controls: xr-prefixed labels are captions replaced per language,
    ''' df-prefixed ones show bound data.
    ''' </summary>
    Private WithEvents xr1 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents dfName As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xr3 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents dfCardNo As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents GroupHeader1 As DevExpress.XtraReports.UI.GroupHeaderBand
    Private WithEvents xrLine1 As DevExpress.XtraReports.UI.XRLine
    Private WithEvents lblCardTo As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblto2 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblCardFrom As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblcard As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lbldate As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblDateFrom As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblto As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblDateTo As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrTable2 As DevExpress.XtraReports.UI.XRTable
    Private WithEvents xrTableRow2 As DevExpress.XtraReports.UI.XRTableRow
    Private WithEvents dfDate As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfDayType As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfTimeIn As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfTimeOut As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfTotal As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfOT As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfShort As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents GroupFooter1 As DevExpress.XtraReports.UI.GroupFooterBand

End Class
