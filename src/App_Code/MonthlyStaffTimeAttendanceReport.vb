Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Drawing
Imports System.Web
Imports System.Data.SqlClient
Imports System.Configuration

Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraPrinting

''' <summary>
''' Monthly attendance report with one group per card number, sorted ascending. Each group starts on
''' a new page, lists one row per day and ends with day counts.
''' </summary>
Public Class MonthlyStaffTimeAttendanceReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    ''' <summary>
    ''' Both hold the dates exactly as passed, time of day included. The parameterless constructor
    ''' leaves them at Date's default value.
    ''' </summary>
    Public aDateFrom, aDateTo As Date
    ''' <summary>
    ''' Filled only by the constructor that takes data. After the parameterless constructor they
    ''' stay Nothing.
    ''' </summary>
    Private ddatefrom, ddateto As String
    Public DSSummary As DataSet

    ''' <summary>
    ''' Builds only the designer layout with its English texts. It sets no data source, no bindings
    ''' and runs no company-name query, so the company header keeps its designer placeholder and the
    ''' summary cells keep their designer "0".
    ''' </summary>
    Public Sub New()
        MyBase.New()

       'This call is required by the Designer.
        InitializeComponent()

        'Add your initialization code after this line.

    End Sub

    ''' <summary>
    ''' aInfo must supply every column bound below. The header labels show the date range and the
    ''' card range.
    ''' </summary>
    Public Sub New(ByVal aInfo As DataTable, ByVal datefrom As Date, ByVal dateto As Date, ByVal cardfrom As String, ByVal cardto As String, ByVal aLang As String)
        ' Order matters. InitializeComponent creates every control and sets the English texts, so
        ' the translations, header values and bindings below must come after it or they would be
        ' overwritten or would hit controls that are still Nothing.
        MyBase.New()

        InitializeComponent()

        ' This needs a live HttpContext with session state. Only "pt-BR" and "es-ES" replace the
        ' labels. Any other value, or no value, keeps the English texts set in
        ' InitializeComponent.
        If Web.HttpContext.Current.Session("DL") = "pt-BR" Then
            Me.lbltitle.Text = "No Relatório Mensal Fora"
            Me.lbldate.Text = "Data"
            Me.lblto.Text = "Para"
            Me.lblto2.Text = "Para"
            Me.lblcard.Text = "Cartao Nr"
            Me.xr1.Text = "Nome"
            Me.xr2.Text = "Departamento"
            Me.xr3.Text = "Cartao Nr"
            Me.xr4.Text = "Data"
            Me.xr5.Text = "Dia"
            Me.xr6.Text = "Tipo de día"
            Me.xr7.Text = "Hor. Entr"
            Me.xr8.Text = "Hor. Saida"
            Me.xr9.Text = "Almoço Sai"
            Me.xr10.Text = "Almoço Entr"
            Me.xr11.Text = "Pausa Sai"
            Me.xr12.Text = "Pausa Entr"
            Me.xr13.Text = "Observação"
            Me.dfOT1.Text = "Tipos dia"
            Me.dfOT3.Text = "Total de dias"
            Me.dfOT4.Text = "Apresentar"
            Me.dfLate.Text = "Ausente"
            ' dfEarly, dfNPH and dfAL are hidden in InitializeComponent. Their translated texts,
            ' here and in the es-ES branch, print only if those cells are made visible.
            Me.dfEarly.Text = "Trabalhar"
            Me.dfNPH.Text = "OT"
            Me.dfAL.Text = "Curto"
        ElseIf Web.HttpContext.Current.Session("DL") = "es-ES" Then
            ' This branch sets the same controls as the pt-BR branch. A label translated in one
            ' branch needs the same in the other, or that language shows the English text for it.
            Me.lbltitle.Text = "En el Informe Mensual de salida"
            Me.lbldate.Text = "fecha"
            Me.lblto.Text = "Para"
            Me.lblto2.Text = "Para"
            Me.lblcard.Text = "Tarjeta Nro."
            Me.xr1.Text = "Nombre"
            Me.xr2.Text = "Departamento"
            Me.xr3.Text = "Tarjeta Nro"
            Me.xr4.Text = "Fecha"
            Me.xr5.Text = "Dia"
            Me.xr6.Text = "Tipo de día"
            Me.xr7.Text = "Hor. Entr"
            Me.xr8.Text = "Hor. Salida"
            Me.xr9.Text = "Almoço Sal"
            Me.xr10.Text = "Almoço Entr"
            Me.xr11.Text = "Pausa Sal"
            Me.xr12.Text = "Pausa Entr"
            Me.xr13.Text = "Observación"
            Me.dfOT1.Text = "Tipos dia"
            Me.dfOT3.Text = "Días"
            Me.dfOT4.Text = "Presente"
            Me.dfLate.Text = "Ausente"
            Me.dfEarly.Text = "trabajar"
            Me.dfNPH.Text = "OT"
            Me.dfAL.Text = "Corto"
        End If

        ' These keep the time of day. The labels below print only the date part.
        aDateFrom = datefrom
        aDateTo = dateto
        ' In a custom format "/" is the current culture's date separator, not a literal slash. A
        ' culture that uses "-" or "." prints that character instead.
        lblDateFrom.Text = Format(datefrom, "dd/MM/yyyy")
        lblDateTo.Text = Format(dateto, "dd/MM/yyyy")

        ' Year first, so text comparison of these strings follows date order. The
        ' culture-dependent separator applies here as well.
        ddatefrom = Format(datefrom, "yyyy/MM/dd")
        ddateto = Format(dateto, "yyyy/MM/dd")

        ' The card range is printed as passed, with no parsing. An empty string leaves the label
        ' blank instead of showing its designer text.
        lblCardFrom.Text = cardfrom
        lblCardTo.Text = cardto

        ' Set a report's data source.
        Me.DataSource = aInfo

        ' These three labels sit in GroupHeader1, so they print once per card group rather than
        ' once per day.
        Me.dfDept.DataBindings.Add("Text", aInfo, "DepartmentDesc")
        Me.dfName.DataBindings.Add("Text", aInfo, "Name")
        Me.dfCardNo.DataBindings.Add("Text", aInfo, "CardNo")
        ' Bound without a format string, so the date prints in the column value's default text
        ' form. The designer text "00/00/0000" is only a layout sample.
        Me.dfDate.DataBindings.Add("Text", aInfo, "TrDate")
        Me.dfDay.DataBindings.Add("Text", aInfo, "TrDay")
        Me.dfDayType.DataBindings.Add("Text", aInfo, "DayType")

        ' The times are also bound without a format, so each prints in whatever text form the
        ' column holds.
        Me.dfTimeIn.DataBindings.Add("Text", aInfo, "TimeIn")
        Me.dfTimeOut.DataBindings.Add("Text", aInfo, "TimeOut")
        Me.dfLunchIn.DataBindings.Add("Text", aInfo, "LunchIn")
        Me.dfLunchOut.DataBindings.Add("Text", aInfo, "LunchOut")
        ' The "Break" cells sit under the Work Hour and OT Hour headers, so they carry TotalHour
        ' and OTHour.
        Me.dfBreakOut.DataBindings.Add("Text", aInfo, "TotalHour")
        Me.dfBreakIn.DataBindings.Add("Text", aInfo, "OTHour")
        ' Status fills the Remarks column, the last and widest cell in the row at 316 units.
        Me.dfRemark.DataBindings.Add("Text", aInfo, "Status")

        ' These cells keep the default summary function, a sum reset per card. The flag columns
        ' must be numeric, such as 0 or 1, so the sum gives a day count. For example, 20 rows with
        ' isWorkDay = 1 and 11 with 0 give 20.
        Me.SumWorkDay.DataBindings.Add("Text", aInfo, "isWorkDay")
        Me.SumOffDay.DataBindings.Add("Text", aInfo, "isOffDay")
        Me.SumHoliday.DataBindings.Add("Text", aInfo, "isHoliday")

        ' TrDate is used only as something to count. Its summary is Count, so this shows the
        ' number of rows listed for the card; 31 daily rows give 31.
        Me.SumTotalDay.DataBindings.Add("Text", aInfo, "TrDate")
        Me.SumPresent.DataBindings.Add("Text", aInfo, "isPresent")
        Me.SumAbsent.DataBindings.Add("Text", aInfo, "isAbsent")

        ' These are the same present and absent sums repeated in the totals row, each with its own
        ' per-group summary.
        Me.SumPresent2.DataBindings.Add("Text", aInfo, "isPresent")
        Me.SumAbsent2.DataBindings.Add("Text", aInfo, "isAbsent")

        ' The connection is built before the Try. A missing or bad "ConnStr" setting fails only at
        ' Open, inside the Try, so it ends in the Catch branch with the company header hidden.
        Dim AConnection As SqlConnection = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim sSQL As String
        Dim sCompName As String = ""

        Try
            AConnection.Open()

            ' Only the first column of the first row is read. Any further rows are ignored.
            sSQL = "Select table41_01 from table41"
            Dim acmd As New SqlCommand(sSQL, AConnection)
            Dim adr As SqlDataReader = acmd.ExecuteReader
            ' When table41 has no rows, Read returns False and sCompName keeps its starting value,
            ' so the header is hidden below.
            If adr.Read Then
                sCompName = adr(0).ToString
            End If
            adr.Close()
            ' A NULL value also reads as "" through ToString. Hiding TopMargin removes the printed
            ' date and time too, because xrPageInfo1 sits in that band.
            If sCompName = "" Then
                Me.TopMargin.Visible = False
            Else
                Me.TopMargin.Visible = True
                Me.lblHeaderCompanyName.Text = sCompName
            End If

        Catch ex As Exception
            ' If the query fails, the report is still returned with its data bound. The error is
            ' traced and the company header is hidden, as when no name is stored. Finally still
            ' runs on this exit.
            System.Diagnostics.Trace.TraceError(ex.ToString())
            Me.TopMargin.Visible = False
            Exit Sub
        Finally
            ' Closing the connection here also releases the reader if ExecuteReader or Read threw
            ' before adr.Close.
            AConnection.Close()
        End Try

    End Sub

    'Report overrides dispose method for clean-up.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose, not from a finalizer.
        If disposing Then
            ' InitializeComponent never assigns components, so this check keeps Dispose from
            ' calling into Nothing.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs whether or not disposing is True, so the report releases its own
        ' resources on both paths.
        MyBase.Dispose(disposing)
    End Sub

#Region " Designer generated code "

    'Required by the Designer
    Private components As System.ComponentModel.IContainer 

    ''' <summary>
    ''' Sits in TopMargin with the company name, not in PageFooter. It prints the current date and
    ''' time, right-aligned at the top of each page.
    ''' </summary>
    Friend WithEvents xrPageInfo1 As DevExpress.XtraReports.UI.XRPageInfo
    Friend WithEvents lbltitle As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xr1 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents dfName As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xr3 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents dfCardNo As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' GroupHeader1 sorts and splits the rows by CardNo itself, so aInfo does not need to be
    ''' sorted. If CardNo is a text column, the order is textual: "10" comes before "9".
    ''' </summary>
    Private WithEvents GroupHeader1 As DevExpress.XtraReports.UI.GroupHeaderBand
    Private WithEvents xrLine1 As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' The date and card range labels live in PageHeader, so the range repeats at the top of every
    ''' page, above each card's group.
    ''' </summary>
    Private WithEvents lblCardTo As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblto2 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblCardFrom As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblcard As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lbldate As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblDateFrom As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblto As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblDateTo As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Its ten cells match the header cells xr4 to xr13 in xrTable1 one for one in x position and
    ''' width, and both tables are 1092 wide. A width changed in one table has to be changed in the
    ''' other, or values drift away from their headings.
    ''' </summary>
    Private WithEvents xrTable2 As DevExpress.XtraReports.UI.XRTable
    Private WithEvents xrTableRow2 As DevExpress.XtraReports.UI.XRTableRow
    Private WithEvents dfDate As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfDayType As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfTimeIn As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfTimeOut As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfLunchOut As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfLunchIn As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfBreakOut As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfBreakIn As DevExpress.XtraReports.UI.XRTableCell
    ''' <summary>
    ''' Holds xrTable4. It prints after each card's last detail row, and its summaries run per
    ''' group, so each card's counts start again from zero.
    ''' </summary>
    Private WithEvents GroupFooter1 As DevExpress.XtraReports.UI.GroupFooterBand
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents PageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    ''' <summary>
    ''' Has no controls. It only leaves 30 units blank at the bottom of each page.
    ''' </summary>
    Friend WithEvents PageFooter As DevExpress.XtraReports.UI.PageFooterBand
    'NOTE: The following procedure is required by the Designer
    'It can be modified using the Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resourceFileName As String = "MonthlyStaffTimeAttendanceReport.resx"
        Dim XrSummary1 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary()
        Dim XrSummary2, XrSummary3 As DevExpress.XtraReports.UI.XRSummary
        Dim XrSummary4 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary()
        Dim XrSummary5 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary()
        Dim XrSummary6 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary()
        Dim XrSummary7 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary()
        Dim XrSummary8 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary()
        Dim XrSummary9 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary()
        Dim XrSummary10 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary()
        Dim XrSummary11 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary()
        XrSummary2 = New DevExpress.XtraReports.UI.XRSummary()
        XrSummary3 = New DevExpress.XtraReports.UI.XRSummary()
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand()
        Me.xrTable2 = New DevExpress.XtraReports.UI.XRTable()
        Me.xrTableRow2 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.dfDate = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfDay = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfDayType = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfTimeIn = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfTimeOut = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfLunchOut = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfLunchIn = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfBreakOut = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfBreakIn = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfRemark = New DevExpress.XtraReports.UI.XRTableCell()
        Me.PageHeader = New DevExpress.XtraReports.UI.PageHeaderBand()
        Me.lblCardTo = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblto2 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblCardFrom = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblDateFrom = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblto = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblDateTo = New DevExpress.XtraReports.UI.XRLabel()
        Me.xrLine1 = New DevExpress.XtraReports.UI.XRLine()
        Me.lblcard = New DevExpress.XtraReports.UI.XRLabel()
        Me.lbldate = New DevExpress.XtraReports.UI.XRLabel()
        Me.lbltitle = New DevExpress.XtraReports.UI.XRLabel()
        Me.PageFooter = New DevExpress.XtraReports.UI.PageFooterBand()
        Me.xrPageInfo1 = New DevExpress.XtraReports.UI.XRPageInfo()
        Me.xr1 = New DevExpress.XtraReports.UI.XRLabel()
        Me.dfName = New DevExpress.XtraReports.UI.XRLabel()
        Me.dfCardNo = New DevExpress.XtraReports.UI.XRLabel()
        Me.xr3 = New DevExpress.XtraReports.UI.XRLabel()
        Me.GroupHeader1 = New DevExpress.XtraReports.UI.GroupHeaderBand()
        Me.xr2 = New DevExpress.XtraReports.UI.XRLabel()
        Me.dfDept = New DevExpress.XtraReports.UI.XRLabel()
        Me.xrTable1 = New DevExpress.XtraReports.UI.XRTable()
        Me.xrTableRow1 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.xr4 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xr5 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xr6 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xr7 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xr8 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xr9 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xr10 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xr11 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xr12 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xr13 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.GroupFooter1 = New DevExpress.XtraReports.UI.GroupFooterBand()
        Me.xrTable4 = New DevExpress.XtraReports.UI.XRTable()
        Me.xrTableRow4 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.dfOT1 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfOT2 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfOT3 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfOT4 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfLate = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfEarly = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfNPH = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfAL = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell10 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableRow5 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.xrTableCell20 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell21 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.SumWorkDay = New DevExpress.XtraReports.UI.XRTableCell()
        Me.SumPresent = New DevExpress.XtraReports.UI.XRTableCell()
        Me.SumAbsent = New DevExpress.XtraReports.UI.XRTableCell()
        Me.SumWork = New DevExpress.XtraReports.UI.XRTableCell()
        Me.SumOT = New DevExpress.XtraReports.UI.XRTableCell()
        Me.SumShort = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell29 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableRow3 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.xrTableCell11 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell12 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.SumOffDay = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell14 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell15 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell16 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell17 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell18 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell19 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableRow6 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.xrTableCell30 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell31 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.SumHoliday = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell33 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell34 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell35 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell36 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell37 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell38 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableRow7 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.xrTableCell39 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell40 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.SumTotalDay = New DevExpress.XtraReports.UI.XRTableCell()
        Me.SumPresent2 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.SumAbsent2 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.SumWork2 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.SumOT2 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.SumShort2 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell47 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.TopMargin = New DevExpress.XtraReports.UI.TopMarginBand()
        Me.lblHeaderCompanyName = New DevExpress.XtraReports.UI.XRLabel()
        CType(Me.xrTable2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xrTable1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xrTable4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrTable2})
        Me.Detail.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.Detail.Height = 25
        Me.Detail.Name = "Detail"
        Me.Detail.ParentStyleUsing.UseForeColor = False
        '
        'xrTable2
        '
        Me.xrTable2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.xrTable2.Borders = CType(((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom)), DevExpress.XtraPrinting.BorderSide)
        Me.xrTable2.Location = New System.Drawing.Point(8, 0)
        Me.xrTable2.Name = "xrTable2"
        Me.xrTable2.ParentStyleUsing.UseBorderColor = False
        Me.xrTable2.ParentStyleUsing.UseBorders = False
        Me.xrTable2.ParentStyleUsing.UseFont = False
        Me.xrTable2.ParentStyleUsing.UseForeColor = False
        Me.xrTable2.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.xrTableRow2})
        Me.xrTable2.Size = New System.Drawing.Size(1092, 25)
        '
        'xrTableRow2
        '
        Me.xrTableRow2.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.dfDate, Me.dfDay, Me.dfDayType, Me.dfTimeIn, Me.dfTimeOut, Me.dfLunchOut, Me.dfLunchIn, Me.dfBreakOut, Me.dfBreakIn, Me.dfRemark})
        Me.xrTableRow2.Name = "xrTableRow2"
        Me.xrTableRow2.Size = New System.Drawing.Size(1092, 25)
        '
        'dfDate
        '
        Me.dfDate.Font = New System.Drawing.Font("Times New Roman", 10.0!)
        Me.dfDate.Location = New System.Drawing.Point(0, 0)
        Me.dfDate.Name = "dfDate"
        Me.dfDate.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfDate.ParentStyleUsing.UseFont = False
        Me.dfDate.Size = New System.Drawing.Size(80, 25)
        Me.dfDate.Text = "00/00/0000"
        '
        'dfDay
        '
        Me.dfDay.BorderColor = System.Drawing.Color.Black
        Me.dfDay.Font = New System.Drawing.Font("Times New Roman", 10.0!)
        Me.dfDay.Location = New System.Drawing.Point(80, 0)
        Me.dfDay.Name = "dfDay"
        Me.dfDay.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfDay.ParentStyleUsing.UseBorderColor = False
        Me.dfDay.ParentStyleUsing.UseFont = False
        Me.dfDay.ParentStyleUsing.UseForeColor = False
        Me.dfDay.Size = New System.Drawing.Size(110, 25)
        '
        'dfDayType
        '
        Me.dfDayType.Font = New System.Drawing.Font("Times New Roman", 10.0!)
        Me.dfDayType.Location = New System.Drawing.Point(190, 0)
        Me.dfDayType.Name = "dfDayType"
        Me.dfDayType.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfDayType.ParentStyleUsing.UseFont = False
        Me.dfDayType.Size = New System.Drawing.Size(106, 25)
        Me.dfDayType.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'dfTimeIn
        '
        Me.dfTimeIn.Font = New System.Drawing.Font("Times New Roman", 10.0!)
        Me.dfTimeIn.Location = New System.Drawing.Point(296, 0)
        Me.dfTimeIn.Name = "dfTimeIn"
        Me.dfTimeIn.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfTimeIn.ParentStyleUsing.UseFont = False
        Me.dfTimeIn.Size = New System.Drawing.Size(84, 25)
        Me.dfTimeIn.Text = "00:00:00"
        Me.dfTimeIn.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'dfTimeOut
        '
        Me.dfTimeOut.Font = New System.Drawing.Font("Times New Roman", 10.0!)
        Me.dfTimeOut.Location = New System.Drawing.Point(380, 0)
        Me.dfTimeOut.Name = "dfTimeOut"
        Me.dfTimeOut.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfTimeOut.ParentStyleUsing.UseFont = False
        Me.dfTimeOut.Size = New System.Drawing.Size(79, 25)
        Me.dfTimeOut.Text = "00:00:00"
        Me.dfTimeOut.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'dfLunchOut
        '
        Me.dfLunchOut.Font = New System.Drawing.Font("Times New Roman", 10.0!)
        Me.dfLunchOut.Location = New System.Drawing.Point(459, 0)
        Me.dfLunchOut.Name = "dfLunchOut"
        Me.dfLunchOut.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfLunchOut.ParentStyleUsing.UseFont = False
        Me.dfLunchOut.Size = New System.Drawing.Size(79, 25)
        Me.dfLunchOut.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'dfLunchIn
        '
        Me.dfLunchIn.Font = New System.Drawing.Font("Times New Roman", 10.0!)
        Me.dfLunchIn.Location = New System.Drawing.Point(538, 0)
        Me.dfLunchIn.Name = "dfLunchIn"
        Me.dfLunchIn.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfLunchIn.ParentStyleUsing.UseFont = False
        Me.dfLunchIn.Size = New System.Drawing.Size(79, 25)
        Me.dfLunchIn.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'dfBreakOut
        '
        Me.dfBreakOut.Font = New System.Drawing.Font("Times New Roman", 10.0!)
        Me.dfBreakOut.Location = New System.Drawing.Point(617, 0)
        Me.dfBreakOut.Name = "dfBreakOut"
        Me.dfBreakOut.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfBreakOut.ParentStyleUsing.UseFont = False
        Me.dfBreakOut.Size = New System.Drawing.Size(79, 25)
        Me.dfBreakOut.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'dfBreakIn
        '
        Me.dfBreakIn.Location = New System.Drawing.Point(696, 0)
        Me.dfBreakIn.Name = "dfBreakIn"
        Me.dfBreakIn.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfBreakIn.Size = New System.Drawing.Size(80, 25)
        '
        'dfRemark
        '
        Me.dfRemark.Location = New System.Drawing.Point(776, 0)
        Me.dfRemark.Name = "dfRemark"
        Me.dfRemark.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfRemark.Size = New System.Drawing.Size(316, 25)
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.lblCardTo, Me.lblto2, Me.lblCardFrom, Me.lblDateFrom, Me.lblto, Me.lblDateTo, Me.xrLine1, Me.lblcard, Me.lbldate, Me.lbltitle})
        Me.PageHeader.Height = 125
        Me.PageHeader.Name = "PageHeader"
        '
        'lblCardTo
        '
        Me.lblCardTo.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblCardTo.Location = New System.Drawing.Point(225, 67)
        Me.lblCardTo.Name = "lblCardTo"
        Me.lblCardTo.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblCardTo.ParentStyleUsing.UseFont = False
        Me.lblCardTo.Size = New System.Drawing.Size(83, 17)
        Me.lblCardTo.Text = "9999999999"
        '
        'lblto2
        '
        Me.lblto2.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblto2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblto2.Location = New System.Drawing.Point(175, 67)
        Me.lblto2.Name = "lblto2"
        Me.lblto2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblto2.ParentStyleUsing.UseFont = False
        Me.lblto2.ParentStyleUsing.UseForeColor = False
        Me.lblto2.Size = New System.Drawing.Size(50, 17)
        Me.lblto2.Text = "To"
        '
        'lblCardFrom
        '
        Me.lblCardFrom.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblCardFrom.Location = New System.Drawing.Point(75, 67)
        Me.lblCardFrom.Name = "lblCardFrom"
        Me.lblCardFrom.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblCardFrom.ParentStyleUsing.UseFont = False
        Me.lblCardFrom.Size = New System.Drawing.Size(83, 17)
        Me.lblCardFrom.Text = "0"
        '
        'lblDateFrom
        '
        Me.lblDateFrom.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblDateFrom.Location = New System.Drawing.Point(75, 42)
        Me.lblDateFrom.Name = "lblDateFrom"
        Me.lblDateFrom.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblDateFrom.ParentStyleUsing.UseFont = False
        Me.lblDateFrom.Size = New System.Drawing.Size(83, 17)
        Me.lblDateFrom.Text = "11/11/1111"
        '
        'lblto
        '
        Me.lblto.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblto.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblto.Location = New System.Drawing.Point(175, 42)
        Me.lblto.Name = "lblto"
        Me.lblto.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblto.ParentStyleUsing.UseFont = False
        Me.lblto.ParentStyleUsing.UseForeColor = False
        Me.lblto.Size = New System.Drawing.Size(50, 17)
        Me.lblto.Text = "To"
        '
        'lblDateTo
        '
        Me.lblDateTo.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblDateTo.Location = New System.Drawing.Point(225, 42)
        Me.lblDateTo.Name = "lblDateTo"
        Me.lblDateTo.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblDateTo.ParentStyleUsing.UseFont = False
        Me.lblDateTo.Size = New System.Drawing.Size(83, 17)
        Me.lblDateTo.Text = "11/11/1111"
        '
        'xrLine1
        '
        Me.xrLine1.Location = New System.Drawing.Point(8, 88)
        Me.xrLine1.Name = "xrLine1"
        Me.xrLine1.Size = New System.Drawing.Size(1033, 8)
        '
        'lblcard
        '
        Me.lblcard.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblcard.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblcard.Location = New System.Drawing.Point(12, 67)
        Me.lblcard.Name = "lblcard"
        Me.lblcard.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblcard.ParentStyleUsing.UseFont = False
        Me.lblcard.ParentStyleUsing.UseForeColor = False
        Me.lblcard.Size = New System.Drawing.Size(60, 17)
        Me.lblcard.Text = "Card :"
        '
        'lbldate
        '
        Me.lbldate.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lbldate.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lbldate.Location = New System.Drawing.Point(12, 42)
        Me.lbldate.Name = "lbldate"
        Me.lbldate.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lbldate.ParentStyleUsing.UseFont = False
        Me.lbldate.ParentStyleUsing.UseForeColor = False
        Me.lbldate.Size = New System.Drawing.Size(60, 17)
        Me.lbldate.Text = "Date :"
        '
        'lbltitle
        '
        Me.lbltitle.CanShrink = True
        Me.lbltitle.Font = New System.Drawing.Font("Tahoma", 18.0!)
        Me.lbltitle.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lbltitle.Location = New System.Drawing.Point(21, 0)
        Me.lbltitle.Name = "lbltitle"
        Me.lbltitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lbltitle.ParentStyleUsing.UseFont = False
        Me.lbltitle.ParentStyleUsing.UseForeColor = False
        Me.lbltitle.Size = New System.Drawing.Size(975, 33)
        Me.lbltitle.Text = "Monthly In Out Report"
        Me.lbltitle.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'PageFooter
        '
        Me.PageFooter.Height = 30
        Me.PageFooter.Name = "PageFooter"
        '
        'xrPageInfo1
        '
        Me.xrPageInfo1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.xrPageInfo1.Location = New System.Drawing.Point(767, 0)
        Me.xrPageInfo1.Name = "xrPageInfo1"
        Me.xrPageInfo1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrPageInfo1.PageInfo = DevExpress.XtraPrinting.PageInfo.DateTime
        Me.xrPageInfo1.ParentStyleUsing.UseFont = False
        Me.xrPageInfo1.Size = New System.Drawing.Size(225, 16)
        Me.xrPageInfo1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'xr1
        '
        Me.xr1.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xr1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xr1.Location = New System.Drawing.Point(8, 0)
        Me.xr1.Name = "xr1"
        Me.xr1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xr1.ParentStyleUsing.UseFont = False
        Me.xr1.ParentStyleUsing.UseForeColor = False
        Me.xr1.Size = New System.Drawing.Size(58, 25)
        Me.xr1.Text = "Name :"
        '
        'dfName
        '
        Me.dfName.Font = New System.Drawing.Font("Times New Roman", 11.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.dfName.Location = New System.Drawing.Point(67, 0)
        Me.dfName.Name = "dfName"
        Me.dfName.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfName.ParentStyleUsing.UseFont = False
        Me.dfName.Size = New System.Drawing.Size(183, 25)
        '
        'xr3
        '
        Me.xr3.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xr3.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xr3.Location = New System.Drawing.Point(608, 0)
        Me.xr3.Name = "xr3"
        Me.xr3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xr3.ParentStyleUsing.UseFont = False
        Me.xr3.ParentStyleUsing.UseForeColor = False
        Me.xr3.Size = New System.Drawing.Size(83, 25)
        Me.xr3.Text = "Card No :"
        '
        'dfCardNo
        '
        Me.dfCardNo.Font = New System.Drawing.Font("Times New Roman", 11.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.dfCardNo.Location = New System.Drawing.Point(698, 0)
        Me.dfCardNo.Name = "dfCardNo"
        Me.dfCardNo.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfCardNo.ParentStyleUsing.UseFont = False
        Me.dfCardNo.Size = New System.Drawing.Size(183, 25)
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xr2, Me.dfDept, Me.xrTable1, Me.dfName, Me.xr3, Me.xr1, Me.dfCardNo})
        Me.GroupHeader1.GroupFields.AddRange(New DevExpress.XtraReports.UI.GroupField() {New DevExpress.XtraReports.UI.GroupField("CardNo", DevExpress.XtraReports.UI.XRColumnSortOrder.Ascending)})
        Me.GroupHeader1.GroupUnion = DevExpress.XtraReports.UI.GroupUnion.WholePage
        Me.GroupHeader1.Height = 58
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'xr2
        '
        Me.xr2.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xr2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xr2.Location = New System.Drawing.Point(279, 0)
        Me.xr2.Name = "xr2"
        Me.xr2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xr2.ParentStyleUsing.UseFont = False
        Me.xr2.ParentStyleUsing.UseForeColor = False
        Me.xr2.Size = New System.Drawing.Size(108, 25)
        Me.xr2.Text = "Department :"
        '
        'dfDept
        '
        Me.dfDept.Font = New System.Drawing.Font("Times New Roman", 11.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.dfDept.Location = New System.Drawing.Point(394, 0)
        Me.dfDept.Name = "dfDept"
        Me.dfDept.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfDept.ParentStyleUsing.UseFont = False
        Me.dfDept.Size = New System.Drawing.Size(183, 25)
        '
        'xrTable1
        '
        Me.xrTable1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.xrTable1.Borders = CType(((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom)), DevExpress.XtraPrinting.BorderSide)
        Me.xrTable1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrTable1.Location = New System.Drawing.Point(8, 33)
        Me.xrTable1.Name = "xrTable1"
        Me.xrTable1.ParentStyleUsing.UseBackColor = False
        Me.xrTable1.ParentStyleUsing.UseBorders = False
        Me.xrTable1.ParentStyleUsing.UseForeColor = False
        Me.xrTable1.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.xrTableRow1})
        Me.xrTable1.Size = New System.Drawing.Size(1092, 25)
        '
        'xrTableRow1
        '
        Me.xrTableRow1.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.xr4, Me.xr5, Me.xr6, Me.xr7, Me.xr8, Me.xr9, Me.xr10, Me.xr11, Me.xr12, Me.xr13})
        Me.xrTableRow1.Name = "xrTableRow1"
        Me.xrTableRow1.Size = New System.Drawing.Size(1092, 25)
        '
        'xr4
        '
        Me.xr4.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xr4.Location = New System.Drawing.Point(0, 0)
        Me.xr4.Name = "xr4"
        Me.xr4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xr4.ParentStyleUsing.UseFont = False
        Me.xr4.Size = New System.Drawing.Size(80, 25)
        Me.xr4.Text = "Date"
        '
        'xr5
        '
        Me.xr5.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xr5.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xr5.Location = New System.Drawing.Point(80, 0)
        Me.xr5.Name = "xr5"
        Me.xr5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xr5.ParentStyleUsing.UseFont = False
        Me.xr5.ParentStyleUsing.UseForeColor = False
        Me.xr5.Size = New System.Drawing.Size(110, 25)
        Me.xr5.Text = "Day"
        '
        'xr6
        '
        Me.xr6.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xr6.Location = New System.Drawing.Point(190, 0)
        Me.xr6.Name = "xr6"
        Me.xr6.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xr6.ParentStyleUsing.UseFont = False
        Me.xr6.Size = New System.Drawing.Size(106, 25)
        Me.xr6.Text = "Day Type"
        Me.xr6.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'xr7
        '
        Me.xr7.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xr7.Location = New System.Drawing.Point(296, 0)
        Me.xr7.Name = "xr7"
        Me.xr7.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xr7.ParentStyleUsing.UseFont = False
        Me.xr7.Size = New System.Drawing.Size(84, 25)
        Me.xr7.Text = "Time In"
        Me.xr7.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'xr8
        '
        Me.xr8.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xr8.Location = New System.Drawing.Point(380, 0)
        Me.xr8.Name = "xr8"
        Me.xr8.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xr8.ParentStyleUsing.UseFont = False
        Me.xr8.Size = New System.Drawing.Size(79, 25)
        Me.xr8.Text = "Time Out"
        Me.xr8.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'xr9
        '
        Me.xr9.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xr9.Location = New System.Drawing.Point(459, 0)
        Me.xr9.Name = "xr9"
        Me.xr9.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xr9.ParentStyleUsing.UseFont = False
        Me.xr9.Size = New System.Drawing.Size(79, 25)
        Me.xr9.Text = "Lunch Out"
        Me.xr9.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'xr10
        '
        Me.xr10.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xr10.Location = New System.Drawing.Point(538, 0)
        Me.xr10.Name = "xr10"
        Me.xr10.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xr10.ParentStyleUsing.UseFont = False
        Me.xr10.Size = New System.Drawing.Size(79, 25)
        Me.xr10.Text = "Lunch In"
        Me.xr10.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'xr11
        '
        Me.xr11.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xr11.Location = New System.Drawing.Point(617, 0)
        Me.xr11.Name = "xr11"
        Me.xr11.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xr11.ParentStyleUsing.UseFont = False
        Me.xr11.Size = New System.Drawing.Size(79, 25)
        Me.xr11.Text = "Work Hour"
        Me.xr11.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'xr12
        '
        Me.xr12.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xr12.Location = New System.Drawing.Point(696, 0)
        Me.xr12.Name = "xr12"
        Me.xr12.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xr12.ParentStyleUsing.UseFont = False
        Me.xr12.Size = New System.Drawing.Size(80, 25)
        Me.xr12.Text = "OT Hour"
        '
        'xr13
        '
        Me.xr13.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xr13.Location = New System.Drawing.Point(776, 0)
        Me.xr13.Name = "xr13"
        Me.xr13.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xr13.ParentStyleUsing.UseFont = False
        Me.xr13.Size = New System.Drawing.Size(316, 25)
        Me.xr13.Text = "Remarks"
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrTable4})
        Me.GroupFooter1.Height = 125
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'xrTable4
        '
        Me.xrTable4.Font = New System.Drawing.Font("Times New Roman", 11.0!)
        Me.xrTable4.Location = New System.Drawing.Point(8, 10)
        Me.xrTable4.Name = "xrTable4"
        Me.xrTable4.ParentStyleUsing.UseFont = False
        Me.xrTable4.ParentStyleUsing.UseForeColor = False
        Me.xrTable4.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.xrTableRow4, Me.xrTableRow5, Me.xrTableRow3, Me.xrTableRow6, Me.xrTableRow7})
        Me.xrTable4.Size = New System.Drawing.Size(758, 90)
        '
        'xrTableRow4
        '
        Me.xrTableRow4.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.dfOT1, Me.dfOT2, Me.dfOT3, Me.dfOT4, Me.dfLate, Me.dfEarly, Me.dfNPH, Me.dfAL, Me.xrTableCell10})
        Me.xrTableRow4.Name = "xrTableRow4"
        Me.xrTableRow4.Size = New System.Drawing.Size(758, 18)
        '
        'dfOT1
        '
        Me.dfOT1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dfOT1.Location = New System.Drawing.Point(0, 0)
        Me.dfOT1.Name = "dfOT1"
        Me.dfOT1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfOT1.ParentStyleUsing.UseBorders = False
        Me.dfOT1.ParentStyleUsing.UseFont = False
        Me.dfOT1.ParentStyleUsing.UseForeColor = False
        Me.dfOT1.Size = New System.Drawing.Size(75, 18)
        Me.dfOT1.Text = "Day Type"
        '
        'dfOT2
        '
        Me.dfOT2.Font = New System.Drawing.Font("Times New Roman", 11.0!)
        Me.dfOT2.Location = New System.Drawing.Point(75, 0)
        Me.dfOT2.Name = "dfOT2"
        Me.dfOT2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfOT2.ParentStyleUsing.UseBorders = False
        Me.dfOT2.ParentStyleUsing.UseFont = False
        Me.dfOT2.Size = New System.Drawing.Size(33, 18)
        '
        'dfOT3
        '
        Me.dfOT3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dfOT3.Location = New System.Drawing.Point(108, 0)
        Me.dfOT3.Name = "dfOT3"
        Me.dfOT3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfOT3.ParentStyleUsing.UseBorders = False
        Me.dfOT3.ParentStyleUsing.UseFont = False
        Me.dfOT3.Size = New System.Drawing.Size(90, 18)
        Me.dfOT3.Text = "Total Days"
        Me.dfOT3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'dfOT4
        '
        Me.dfOT4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dfOT4.Location = New System.Drawing.Point(198, 0)
        Me.dfOT4.Name = "dfOT4"
        Me.dfOT4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfOT4.ParentStyleUsing.UseBorders = False
        Me.dfOT4.ParentStyleUsing.UseFont = False
        Me.dfOT4.Size = New System.Drawing.Size(90, 18)
        Me.dfOT4.Text = "Present"
        Me.dfOT4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'dfLate
        '
        Me.dfLate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dfLate.Location = New System.Drawing.Point(288, 0)
        Me.dfLate.Name = "dfLate"
        Me.dfLate.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfLate.ParentStyleUsing.UseBorders = False
        Me.dfLate.ParentStyleUsing.UseFont = False
        Me.dfLate.Size = New System.Drawing.Size(90, 18)
        Me.dfLate.Text = "Absent"
        Me.dfLate.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'dfEarly
        '
        Me.dfEarly.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dfEarly.Location = New System.Drawing.Point(378, 0)
        Me.dfEarly.Name = "dfEarly"
        Me.dfEarly.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfEarly.ParentStyleUsing.UseBorders = False
        Me.dfEarly.ParentStyleUsing.UseFont = False
        Me.dfEarly.Size = New System.Drawing.Size(90, 18)
        Me.dfEarly.Text = "Work"
        Me.dfEarly.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        Me.dfEarly.Visible = False
        '
        'dfNPH
        '
        Me.dfNPH.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dfNPH.Location = New System.Drawing.Point(468, 0)
        Me.dfNPH.Name = "dfNPH"
        Me.dfNPH.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfNPH.ParentStyleUsing.UseBorders = False
        Me.dfNPH.ParentStyleUsing.UseFont = False
        Me.dfNPH.Size = New System.Drawing.Size(90, 18)
        Me.dfNPH.Text = "OT"
        Me.dfNPH.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        Me.dfNPH.Visible = False
        '
        'dfAL
        '
        Me.dfAL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dfAL.Location = New System.Drawing.Point(558, 0)
        Me.dfAL.Name = "dfAL"
        Me.dfAL.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfAL.ParentStyleUsing.UseBorders = False
        Me.dfAL.ParentStyleUsing.UseFont = False
        Me.dfAL.Size = New System.Drawing.Size(90, 18)
        Me.dfAL.Text = "Short"
        Me.dfAL.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        Me.dfAL.Visible = False
        '
        'xrTableCell10
        '
        Me.xrTableCell10.Location = New System.Drawing.Point(648, 0)
        Me.xrTableCell10.Name = "xrTableCell10"
        Me.xrTableCell10.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell10.Size = New System.Drawing.Size(110, 18)
        '
        'xrTableRow5
        '
        Me.xrTableRow5.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.xrTableCell20, Me.xrTableCell21, Me.SumWorkDay, Me.SumPresent, Me.SumAbsent, Me.SumWork, Me.SumOT, Me.SumShort, Me.xrTableCell29})
        Me.xrTableRow5.Name = "xrTableRow5"
        Me.xrTableRow5.Size = New System.Drawing.Size(758, 18)
        '
        'xrTableCell20
        '
        Me.xrTableCell20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.xrTableCell20.Location = New System.Drawing.Point(0, 0)
        Me.xrTableCell20.Name = "xrTableCell20"
        Me.xrTableCell20.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell20.ParentStyleUsing.UseFont = False
        Me.xrTableCell20.Size = New System.Drawing.Size(75, 18)
        Me.xrTableCell20.Text = "Work Day"
        '
        'xrTableCell21
        '
        Me.xrTableCell21.Location = New System.Drawing.Point(75, 0)
        Me.xrTableCell21.Name = "xrTableCell21"
        Me.xrTableCell21.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell21.Size = New System.Drawing.Size(33, 18)
        '
        'SumWorkDay
        '
        Me.SumWorkDay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SumWorkDay.Location = New System.Drawing.Point(108, 0)
        Me.SumWorkDay.Name = "SumWorkDay"
        Me.SumWorkDay.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.SumWorkDay.ParentStyleUsing.UseFont = False
        XrSummary1.Running = DevExpress.XtraReports.UI.SummaryRunning.Group
        Me.SumWorkDay.Summary = XrSummary1
        Me.SumWorkDay.Text = "0"
        Me.SumWorkDay.Size = New System.Drawing.Size(90, 18)
        Me.SumWorkDay.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'SumPresent
        '
        Me.SumPresent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SumPresent.Location = New System.Drawing.Point(198, 0)
        Me.SumPresent.Name = "SumPresent"
        Me.SumPresent.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.SumPresent.ParentStyleUsing.UseFont = False
        XrSummary4.Running = DevExpress.XtraReports.UI.SummaryRunning.Group
        Me.SumPresent.Summary = XrSummary4
        Me.SumPresent.Text = "0"
        Me.SumPresent.Size = New System.Drawing.Size(90, 18)
        Me.SumPresent.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'SumAbsent
        '
        Me.SumAbsent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SumAbsent.Location = New System.Drawing.Point(288, 0)
        Me.SumAbsent.Name = "SumAbsent"
        Me.SumAbsent.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.SumAbsent.ParentStyleUsing.UseFont = False
        XrSummary5.Running = DevExpress.XtraReports.UI.SummaryRunning.Group
        Me.SumAbsent.Summary = XrSummary5
        Me.SumAbsent.Text = "0"
        Me.SumAbsent.Size = New System.Drawing.Size(90, 18)
        Me.SumAbsent.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'SumWork
        '
        Me.SumWork.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SumWork.Location = New System.Drawing.Point(378, 0)
        Me.SumWork.Name = "SumWork"
        Me.SumWork.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.SumWork.ParentStyleUsing.UseFont = False
        Me.SumWork.Size = New System.Drawing.Size(90, 18)
        Me.SumWork.Text = "0"
        Me.SumWork.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.SumWork.Visible = False
        '
        'SumOT
        '
        Me.SumOT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SumOT.Location = New System.Drawing.Point(468, 0)
        Me.SumOT.Name = "SumOT"
        Me.SumOT.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.SumOT.ParentStyleUsing.UseFont = False
        Me.SumOT.Size = New System.Drawing.Size(90, 18)
        Me.SumOT.Text = "0"
        Me.SumOT.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.SumOT.Visible = False
        '
        'SumShort
        '
        Me.SumShort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SumShort.Location = New System.Drawing.Point(558, 0)
        Me.SumShort.Name = "SumShort"
        Me.SumShort.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.SumShort.ParentStyleUsing.UseFont = False
        Me.SumShort.Size = New System.Drawing.Size(90, 18)
        Me.SumShort.Text = "0"
        Me.SumShort.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.SumShort.Visible = False
        '
        'xrTableCell29
        '
        Me.xrTableCell29.Location = New System.Drawing.Point(648, 0)
        Me.xrTableCell29.Name = "xrTableCell29"
        Me.xrTableCell29.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell29.Size = New System.Drawing.Size(110, 18)
        '
        'xrTableRow3
        '
        Me.xrTableRow3.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.xrTableCell11, Me.xrTableCell12, Me.SumOffDay, Me.xrTableCell14, Me.xrTableCell15, Me.xrTableCell16, Me.xrTableCell17, Me.xrTableCell18, Me.xrTableCell19})
        Me.xrTableRow3.Name = "xrTableRow3"
        Me.xrTableRow3.Size = New System.Drawing.Size(758, 18)
        '
        'xrTableCell11
        '
        Me.xrTableCell11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.xrTableCell11.Location = New System.Drawing.Point(0, 0)
        Me.xrTableCell11.Name = "xrTableCell11"
        Me.xrTableCell11.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell11.ParentStyleUsing.UseFont = False
        Me.xrTableCell11.Size = New System.Drawing.Size(75, 18)
        Me.xrTableCell11.Text = "Off Day"
        '
        'xrTableCell12
        '
        Me.xrTableCell12.Location = New System.Drawing.Point(75, 0)
        Me.xrTableCell12.Name = "xrTableCell12"
        Me.xrTableCell12.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell12.Size = New System.Drawing.Size(33, 18)
        '
        'SumOffDay
        '
        Me.SumOffDay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SumOffDay.Location = New System.Drawing.Point(108, 0)
        Me.SumOffDay.Name = "SumOffDay"
        Me.SumOffDay.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.SumOffDay.ParentStyleUsing.UseFont = False
        XrSummary6.Running = DevExpress.XtraReports.UI.SummaryRunning.Group
        Me.SumOffDay.Summary = XrSummary6
        Me.SumOffDay.Text = "0"
        Me.SumOffDay.Size = New System.Drawing.Size(90, 18)
        Me.SumOffDay.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrTableCell14
        '
        Me.xrTableCell14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.xrTableCell14.Location = New System.Drawing.Point(198, 0)
        Me.xrTableCell14.Name = "xrTableCell14"
        Me.xrTableCell14.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell14.ParentStyleUsing.UseFont = False
        Me.xrTableCell14.Size = New System.Drawing.Size(90, 18)
        Me.xrTableCell14.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrTableCell15
        '
        Me.xrTableCell15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.xrTableCell15.Location = New System.Drawing.Point(288, 0)
        Me.xrTableCell15.Name = "xrTableCell15"
        Me.xrTableCell15.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell15.ParentStyleUsing.UseFont = False
        Me.xrTableCell15.Size = New System.Drawing.Size(90, 18)
        Me.xrTableCell15.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrTableCell16
        '
        Me.xrTableCell16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.xrTableCell16.Location = New System.Drawing.Point(378, 0)
        Me.xrTableCell16.Name = "xrTableCell16"
        Me.xrTableCell16.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell16.ParentStyleUsing.UseFont = False
        Me.xrTableCell16.Size = New System.Drawing.Size(90, 18)
        Me.xrTableCell16.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrTableCell17
        '
        Me.xrTableCell17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.xrTableCell17.Location = New System.Drawing.Point(468, 0)
        Me.xrTableCell17.Name = "xrTableCell17"
        Me.xrTableCell17.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell17.ParentStyleUsing.UseFont = False
        Me.xrTableCell17.Size = New System.Drawing.Size(90, 18)
        Me.xrTableCell17.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrTableCell18
        '
        Me.xrTableCell18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.xrTableCell18.Location = New System.Drawing.Point(558, 0)
        Me.xrTableCell18.Name = "xrTableCell18"
        Me.xrTableCell18.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell18.ParentStyleUsing.UseFont = False
        Me.xrTableCell18.Size = New System.Drawing.Size(90, 18)
        Me.xrTableCell18.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrTableCell19
        '
        Me.xrTableCell19.Location = New System.Drawing.Point(648, 0)
        Me.xrTableCell19.Name = "xrTableCell19"
        Me.xrTableCell19.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell19.Size = New System.Drawing.Size(110, 18)
        Me.xrTableCell19.Visible = False
        XrSummary7.Running = DevExpress.XtraReports.UI.SummaryRunning.Group
        Me.xrTableCell19.Summary = XrSummary7
        '
        'xrTableRow6
        '
        Me.xrTableRow6.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.xrTableCell30, Me.xrTableCell31, Me.SumHoliday, Me.xrTableCell33, Me.xrTableCell34, Me.xrTableCell35, Me.xrTableCell36, Me.xrTableCell37, Me.xrTableCell38})
        Me.xrTableRow6.Name = "xrTableRow6"
        Me.xrTableRow6.Size = New System.Drawing.Size(758, 18)
        '
        'xrTableCell30
        '
        Me.xrTableCell30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.xrTableCell30.Location = New System.Drawing.Point(0, 0)
        Me.xrTableCell30.Name = "xrTableCell30"
        Me.xrTableCell30.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell30.ParentStyleUsing.UseFont = False
        Me.xrTableCell30.Size = New System.Drawing.Size(75, 18)
        Me.xrTableCell30.Text = "Holiday"
        '
        'xrTableCell31
        '
        Me.xrTableCell31.Location = New System.Drawing.Point(75, 0)
        Me.xrTableCell31.Name = "xrTableCell31"
        Me.xrTableCell31.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell31.Size = New System.Drawing.Size(33, 18)
        '
        'SumHoliday
        '
        Me.SumHoliday.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.SumHoliday.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SumHoliday.Location = New System.Drawing.Point(108, 0)
        Me.SumHoliday.Name = "SumHoliday"
        Me.SumHoliday.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.SumHoliday.ParentStyleUsing.UseBorders = False
        Me.SumHoliday.ParentStyleUsing.UseFont = False
        XrSummary8.Running = DevExpress.XtraReports.UI.SummaryRunning.Group
        Me.SumHoliday.Summary = XrSummary8
        Me.SumHoliday.Text = "0"
        Me.SumHoliday.Size = New System.Drawing.Size(90, 18)
        Me.SumHoliday.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrTableCell33
        '
        Me.xrTableCell33.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.xrTableCell33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.xrTableCell33.Location = New System.Drawing.Point(198, 0)
        Me.xrTableCell33.Name = "xrTableCell33"
        Me.xrTableCell33.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell33.ParentStyleUsing.UseBorders = False
        Me.xrTableCell33.ParentStyleUsing.UseFont = False
        Me.xrTableCell33.Size = New System.Drawing.Size(90, 18)
        Me.xrTableCell33.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrTableCell34
        '
        Me.xrTableCell34.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.xrTableCell34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.xrTableCell34.Location = New System.Drawing.Point(288, 0)
        Me.xrTableCell34.Name = "xrTableCell34"
        Me.xrTableCell34.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell34.ParentStyleUsing.UseBorders = False
        Me.xrTableCell34.ParentStyleUsing.UseFont = False
        Me.xrTableCell34.Size = New System.Drawing.Size(90, 18)
        Me.xrTableCell34.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrTableCell35
        '
        Me.xrTableCell35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.xrTableCell35.Location = New System.Drawing.Point(378, 0)
        Me.xrTableCell35.Name = "xrTableCell35"
        Me.xrTableCell35.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell35.ParentStyleUsing.UseBorders = False
        Me.xrTableCell35.ParentStyleUsing.UseFont = False
        Me.xrTableCell35.Size = New System.Drawing.Size(90, 18)
        Me.xrTableCell35.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrTableCell36
        '
        Me.xrTableCell36.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.xrTableCell36.Location = New System.Drawing.Point(468, 0)
        Me.xrTableCell36.Name = "xrTableCell36"
        Me.xrTableCell36.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell36.ParentStyleUsing.UseBorders = False
        Me.xrTableCell36.ParentStyleUsing.UseFont = False
        Me.xrTableCell36.Size = New System.Drawing.Size(90, 18)
        Me.xrTableCell36.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrTableCell37
        '
        Me.xrTableCell37.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.xrTableCell37.Location = New System.Drawing.Point(558, 0)
        Me.xrTableCell37.Name = "xrTableCell37"
        Me.xrTableCell37.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell37.ParentStyleUsing.UseBorders = False
        Me.xrTableCell37.ParentStyleUsing.UseFont = False
        Me.xrTableCell37.Size = New System.Drawing.Size(90, 18)
        Me.xrTableCell37.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrTableCell38
        '
        Me.xrTableCell38.Location = New System.Drawing.Point(648, 0)
        Me.xrTableCell38.Name = "xrTableCell38"
        Me.xrTableCell38.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell38.Size = New System.Drawing.Size(110, 18)
        Me.xrTableCell38.Visible = False
        XrSummary9.Running = DevExpress.XtraReports.UI.SummaryRunning.Group
        Me.xrTableCell38.Summary = XrSummary9
        '
        'xrTableRow7
        '
        Me.xrTableRow7.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.xrTableCell39, Me.xrTableCell40, Me.SumTotalDay, Me.SumPresent2, Me.SumAbsent2, Me.SumWork2, Me.SumOT2, Me.SumShort2, Me.xrTableCell47})
        Me.xrTableRow7.Name = "xrTableRow7"
        Me.xrTableRow7.Size = New System.Drawing.Size(758, 18)
        '
        'xrTableCell39
        '
        Me.xrTableCell39.Location = New System.Drawing.Point(0, 0)
        Me.xrTableCell39.Name = "xrTableCell39"
        Me.xrTableCell39.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell39.Size = New System.Drawing.Size(75, 18)
        '
        'xrTableCell40
        '
        Me.xrTableCell40.Location = New System.Drawing.Point(75, 0)
        Me.xrTableCell40.Name = "xrTableCell40"
        Me.xrTableCell40.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell40.Size = New System.Drawing.Size(33, 18)
        '
        'SumTotalDay
        '
        Me.SumTotalDay.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.SumTotalDay.Location = New System.Drawing.Point(108, 0)
        Me.SumTotalDay.Name = "SumTotalDay"
        Me.SumTotalDay.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.SumTotalDay.ParentStyleUsing.UseBorders = False
        XrSummary10.Func = DevExpress.XtraReports.UI.SummaryFunc.Count
        XrSummary10.Running = DevExpress.XtraReports.UI.SummaryRunning.Group
        Me.SumTotalDay.Summary = XrSummary10
        Me.SumTotalDay.Size = New System.Drawing.Size(90, 18)
        Me.SumTotalDay.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'SumPresent2
        '
        Me.SumPresent2.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.SumPresent2.Location = New System.Drawing.Point(198, 0)
        Me.SumPresent2.Name = "SumPresent2"
        Me.SumPresent2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.SumPresent2.ParentStyleUsing.UseBorders = False
        XrSummary11.Running = DevExpress.XtraReports.UI.SummaryRunning.Group
        Me.SumPresent2.Summary = XrSummary11
        Me.SumPresent2.Size = New System.Drawing.Size(90, 18)
        Me.SumPresent2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'SumAbsent2
        '
        Me.SumAbsent2.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.SumAbsent2.Location = New System.Drawing.Point(288, 0)
        Me.SumAbsent2.Name = "SumAbsent2"
        Me.SumAbsent2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.SumAbsent2.ParentStyleUsing.UseBorders = False
        XrSummary2.Running = DevExpress.XtraReports.UI.SummaryRunning.Group
        Me.SumAbsent2.Summary = XrSummary2
        Me.SumAbsent2.Size = New System.Drawing.Size(90, 18)
        Me.SumAbsent2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'SumWork2
        '
        Me.SumWork2.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.SumWork2.Location = New System.Drawing.Point(378, 0)
        Me.SumWork2.Name = "SumWork2"
        Me.SumWork2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.SumWork2.ParentStyleUsing.UseBorders = False
        Me.SumWork2.Size = New System.Drawing.Size(90, 18)
        Me.SumWork2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        Me.SumWork2.Visible = False
        '
        'SumOT2
        '
        Me.SumOT2.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.SumOT2.Location = New System.Drawing.Point(468, 0)
        Me.SumOT2.Name = "SumOT2"
        Me.SumOT2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.SumOT2.ParentStyleUsing.UseBorders = False
        Me.SumOT2.Size = New System.Drawing.Size(90, 18)
        Me.SumOT2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        Me.SumOT2.Visible = False
        '
        'SumShort2
        '
        Me.SumShort2.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        Me.SumShort2.Location = New System.Drawing.Point(558, 0)
        Me.SumShort2.Name = "SumShort2"
        Me.SumShort2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.SumShort2.ParentStyleUsing.UseBorders = False
        Me.SumShort2.Size = New System.Drawing.Size(90, 18)
        Me.SumShort2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        Me.SumShort2.Visible = False
        '
        'xrTableCell47
        '
        Me.xrTableCell47.Location = New System.Drawing.Point(648, 0)
        Me.xrTableCell47.Name = "xrTableCell47"
        Me.xrTableCell47.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell47.Size = New System.Drawing.Size(110, 18)
        Me.xrTableCell47.Visible = False
        XrSummary3.Running = DevExpress.XtraReports.UI.SummaryRunning.Group
        Me.xrTableCell47.Summary = XrSummary3
        '
        'TopMargin
        '
        Me.TopMargin.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.lblHeaderCompanyName, Me.xrPageInfo1})
        Me.TopMargin.Height = 50
        Me.TopMargin.Name = "TopMargin"
        '
        'lblHeaderCompanyName
        '
        Me.lblHeaderCompanyName.CanShrink = True
        Me.lblHeaderCompanyName.Font = New System.Drawing.Font("Tahoma", 18.0!)
        Me.lblHeaderCompanyName.Location = New System.Drawing.Point(17, 17)
        Me.lblHeaderCompanyName.Name = "lblHeaderCompanyName"
        Me.lblHeaderCompanyName.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblHeaderCompanyName.ParentStyleUsing.UseFont = False
        Me.lblHeaderCompanyName.ParentStyleUsing.UseForeColor = False
        Me.lblHeaderCompanyName.Size = New System.Drawing.Size(975, 33)
        Me.lblHeaderCompanyName.Text = "MINONO"
        Me.lblHeaderCompanyName.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'MonthlyStaffTimeAttendanceReport
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.PageHeader, Me.PageFooter, Me.GroupHeader1, Me.GroupFooter1, Me.TopMargin})
        Me.Landscape = True
        Me.Margins = New System.Drawing.Printing.Margins(30, 0, 50, 0)
        Me.PageHeight = 827
        Me.PageWidth = 1169
        Me.PaperKind = System.Drawing.Printing.PaperKind.Custom
        CType(Me.xrTable2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xrTable1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xrTable4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

#End Region

    ''' <summary>
    ''' Its height of 50 equals the top page margin set at the end of InitializeComponent.
    ''' </summary>
    Private WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand
    Friend WithEvents lblHeaderCompanyName As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' The column headings sit in GroupHeader1, not PageHeader, and the group header is not set to
    ''' repeat on every page. A card whose days run onto a second page therefore continues there
    ''' without headings.
    ''' </summary>
    Private WithEvents xrTable1 As DevExpress.XtraReports.UI.XRTable
    Private WithEvents xrTableRow1 As DevExpress.XtraReports.UI.XRTableRow
    Private WithEvents xr4 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xr6 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xr7 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xr8 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xr9 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xr10 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xr11 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xr12 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfDay As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xr5 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xr2 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents dfDept As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xr13 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfRemark As DevExpress.XtraReports.UI.XRTableCell
    ''' <summary>
    ''' Rows print in the order given to Rows.AddRange: xrTableRow4, 5, 3, 6, then 7. From top to
    ''' bottom this gives the headings, Work Day, Off Day, Holiday and the totals.
    ''' </summary>
    Private WithEvents xrTable4 As DevExpress.XtraReports.UI.XRTable
    Private WithEvents xrTableRow4 As DevExpress.XtraReports.UI.XRTableRow
    Private WithEvents dfOT1 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfOT2 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfOT3 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfOT4 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfLate As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfEarly As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfNPH As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfAL As DevExpress.XtraReports.UI.XRTableCell
    ''' <summary>
    ''' Every row splits the 758 width the same way: 75 + 33 + six cells of 90 + 110 = 758. This
    ''' keeps the five rows in aligned columns.
    ''' </summary>
    Private WithEvents xrTableCell10 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableRow3 As DevExpress.XtraReports.UI.XRTableRow
    Private WithEvents xrTableCell11 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell12 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents SumOffDay As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell14 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell15 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell16 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell17 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell18 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell19 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableRow5 As DevExpress.XtraReports.UI.XRTableRow
    Private WithEvents xrTableCell20 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell21 As DevExpress.XtraReports.UI.XRTableCell
    ''' <summary>
    ''' SumWorkDay, SumOffDay and SumHoliday share the third column, under the Total Days heading.
    ''' That column reads as a per-type day breakdown above the SumTotalDay count.
    ''' </summary>
    Private WithEvents SumWorkDay As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents SumPresent As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents SumAbsent As DevExpress.XtraReports.UI.XRTableCell
    ''' <summary>
    ''' SumWork, SumOT and SumShort are hidden and unbound and hold only the text "0". Showing a
    ''' count there would take both a visible heading (dfEarly, dfNPH or dfAL) and a binding.
    ''' </summary>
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
    ''' <summary>
    ''' Printed in the bottom row with a bottom border, like the Holiday row above it.
    ''' </summary>
    Private WithEvents SumTotalDay As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents SumPresent2 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents SumAbsent2 As DevExpress.XtraReports.UI.XRTableCell
    ''' <summary>
    ''' These three hidden cells have no text or binding. They keep the totals row aligned with the
    ''' hidden columns above.
    ''' </summary>
    Private WithEvents SumWork2 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents SumOT2 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents SumShort2 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell47 As DevExpress.XtraReports.UI.XRTableCell
End Class
