Imports System.Data.SqlClient
Imports System.Configuration

''' <summary>
''' Landscape report for one date range and card range. Rows come from the first table of the
''' DataSet passed to the constructor. The annual, sick, no-pay-hour and no-pay-leave cells are
''' refilled per row from ManualEntrytbl counts.
''' </summary>
Public Class DailyCombineSummary
    Inherits DevExpress.XtraReports.UI.XtraReport
    ''' <summary>
    ''' Kept so the BeforePrint handlers can skip their queries when the first table has no rows.
    ''' </summary>
    Public DSSummary As DataSet
    ''' <summary>
    ''' The range as four-digit year, then month, then day, slash separated. This form goes into the
    ''' SQL date parameters, whatever the display culture is.
    ''' </summary>
    Dim ddatefrom As String
    ''' <summary>
    ''' Set only by the data constructor. Both strings hold a date with no time of day.
    ''' </summary>
    Dim ddateto As String

    ''' <summary>
    ''' This constructor leaves DSSummary, ddatefrom and ddateto unset and adds no bindings, while
    ''' the BeforePrint handlers read DSSummary.Tables, which only the data constructor fills in.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' The first table of aInfo must have the columns bound below, CardNo included. cardfrom and
    ''' cardto are only shown in the header and do not filter rows.
    ''' </summary>
    Public Sub New(ByVal aInfo As DataSet, ByVal datefrom As DateTime, ByVal dateto As DateTime, ByVal cardfrom As String, ByVal cardto As String, ByVal aLang As String)
        ' InitializeComponent has to run first, since the captions, bindings and TopMargin set
        ' below are controls it creates.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Only pt-BR and es-ES are translated, and only the title and the range captions. Any
        ' other session value keeps the English designer text, as do all column headers.
        If System.Web.HttpContext.Current.Session("DL") = "pt-BR" Then
            ' xrLabel1 is the title. By their placement in InitializeComponent, xrLabel2 and
            ' xrLabel3 caption the date line, and xrLabel4 and xrLabel5 caption the card line.
            xrLabel1.Text = "Diário Combine Relatório Resumido"
            xrLabel2.Text = "Data"
            xrLabel3.Text = "Para"
            xrLabel4.Text = "Cartão"
            xrLabel5.Text = "Para"
        ElseIf System.Web.HttpContext.Current.Session("DL") = "es-ES" Then
            xrLabel1.Text = "Combine Reporte Diario Resumen"
            xrLabel2.Text = "Fecha"
            xrLabel3.Text = "Para"
            xrLabel4.Text = "Tarjeta"
            xrLabel5.Text = "Para"
        End If
        ' The four leave handlers test this reference, not Me.DataSource, so both must point at
        ' the same DataSet, as they do here.
        DSSummary = aInfo
        ' These two strings go unchanged into every count query as @DateFrom and @DateTo, for
        ' every printed row.
        ddatefrom = Format(datefrom, "yyyy/MM/dd")
        ddateto = Format(dateto, "yyyy/MM/dd")
        ' Implicit DateTime to String conversion uses the current culture, so the header can
        ' differ in format from ddatefrom and ddateto.
        lblDateFrom.Text = datefrom
        lblDateTo.Text = dateto
        lblCardFrom.Text = cardfrom
        lblCardTo.Text = cardto
        Me.DataSource = aInfo

        ' Column names must match the first table. The print order of the cells comes from their
        ' order in xrTableRow2, not from the order of these calls.
        dfName.DataBindings.Add("Text", aInfo, "Name")
        ' The leave handlers do not read this cell. They fetch CardNo again from the current data
        ' row with GetCurrentColumnValue.
        dfCardNo.DataBindings.Add("Text", aInfo, "CardNo")
        dfOT1.DataBindings.Add("Text", aInfo, "OT1")
        dfOT2.DataBindings.Add("Text", aInfo, "OT2")
        dfOT3.DataBindings.Add("Text", aInfo, "OT3")
        dfOT4.DataBindings.Add("Text", aInfo, "OT4")
        dfLate.DataBindings.Add("Text", aInfo, "Lateness")
        dfEarly.DataBindings.Add("Text", aInfo, "EarlyOut")
        dfNPH.DataBindings.Add("Text", aInfo, "NPH")
        ' The bound values for AL, MC, NPL and NPH are replaced by the counts set in their
        ' BeforePrint handlers.
        dfAL.DataBindings.Add("Text", aInfo, "AL")
        dfMC.DataBindings.Add("Text", aInfo, "MC")
        dfNPL.DataBindings.Add("Text", aInfo, "NPL")
        ' Absent, like the OT, lateness and early-out columns, prints as bound, and no handler
        ' changes it.
        dfAbsentee.DataBindings.Add("Text", aInfo, "Absent")

        ' Each count function reads the same ConnStr key again and opens a new connection on every
        ' call.
        Dim dbconn As SqlConnection = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim strCompName As String = ""

        Try
            dbconn.Open()
            ' With no WHERE or ORDER BY, the row the server returns first is not fixed when
            ' table41 holds more than one.
            Dim strSQL As String = "Select table41_01 from table41"
            Dim scm As SqlCommand = New SqlCommand(strSQL, dbconn)

            Dim sdr As SqlDataReader = scm.ExecuteReader()
            ' Only the first row of table41 is read.
            If sdr.Read Then
                strCompName = sdr.Item(0).ToString
            End If
            ' The reader is closed here, before the Finally closes the connection.
            sdr.Close()

            ' No row or a NULL value both give an empty string. That hides the whole top margin,
            ' including the print date and time in xrPageInfo1.
            If strCompName = "" Then
                TopMargin.Visible = False
            Else
                ' Visible is set on both paths, so the result does not depend on the band's
                ' default.
                TopMargin.Visible = True
                lblHeaderCompanyName.Text = strCompName
            End If
        Catch ex As Exception
            ' This also runs when ConnStr is missing or Open fails, so the report still prints,
            ' just without the company header.
            TopMargin.Visible = False
        Finally
            ' Any error in the lookup is caught silently. The top margin is then hidden, as for an
            ' empty name.
            dbconn.Close()
        End Try
    End Sub

#Region " Component Designer generated code "

    'Required by the Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Disposes the designer's components container only on an explicit Dispose, then lets the base
    ''' report release its bands.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it using the code editor.
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents PageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    Friend WithEvents PageFooter As DevExpress.XtraReports.UI.PageFooterBand
    Private WithEvents ReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
    Private WithEvents xrLine1 As DevExpress.XtraReports.UI.XRLine
    Private WithEvents xrLabel4 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrLabel2 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblCardFrom As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblDateFrom As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrLabel5 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblCardTo As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrLabel3 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblDateTo As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents xrPageInfo1 As DevExpress.XtraReports.UI.XRPageInfo
    Friend WithEvents xrLabel1 As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' xrTable1 is the header row and xrTable2 the detail row, both 1025 wide. Each column has the
    ''' same X and width in both, so a width change must be made in both tables.
    ''' </summary>
    Private WithEvents xrTable1 As DevExpress.XtraReports.UI.XRTable
    ''' <summary>
    ''' The header cells are numbered out of order. By position they run xrTableCell10, 6, 1, 4, 3,
    ''' 7, 5, 8, 2, 12, 11, 9, 13, and each sits over dfName through dfAbsentee in turn in
    ''' xrTableRow2.
    ''' </summary>
    Private WithEvents xrTableRow1 As DevExpress.XtraReports.UI.XRTableRow
    Private WithEvents xrTableCell6 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell1 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell4 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell3 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell7 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell5 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell8 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell2 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell9 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell11 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell12 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell13 As DevExpress.XtraReports.UI.XRTableCell
    ''' <summary>
    ''' The cell widths 267+92+51+49+50+51+66+66+67+58+50+92+66 add up to 1025. Placed at X 8, the
    ''' table ends at 1033, inside the 1050 left between the 25-unit side margins of the 1100-wide
    ''' landscape page.
    ''' </summary>
    Private WithEvents xrTable2 As DevExpress.XtraReports.UI.XRTable
    Private WithEvents xrTableRow2 As DevExpress.XtraReports.UI.XRTableRow
    Private WithEvents dfCardNo As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfOT1 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfOT2 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfOT3 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfOT4 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfLate As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfEarly As DevExpress.XtraReports.UI.XRTableCell
    ''' <summary>
    ''' dfNPH, dfAL, dfMC and dfNPL each raise BeforePrint. Their handlers at the end of this class
    ''' overwrite the bound text with a count.
    ''' </summary>
    Private WithEvents dfNPH As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfAL As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfMC As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfNPL As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfAbsentee As DevExpress.XtraReports.UI.XRTableCell
    ''' <summary>
    ''' Whether this band is visible is decided at run time by the company-name lookup in the data
    ''' constructor.
    ''' </summary>
    Private WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand
    ''' <summary>
    ''' When the report is built through the data constructor, the designer text never prints: it is
    ''' either replaced by the looked-up name or the whole margin is hidden.
    ''' </summary>
    Friend WithEvents lblHeaderCompanyName As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrTableCell10 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfName As DevExpress.XtraReports.UI.XRTableCell
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resourceFileName As String = "DailyCombineSummary.resx"
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand()
        Me.xrTable2 = New DevExpress.XtraReports.UI.XRTable()
        Me.xrTableRow2 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.dfName = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfCardNo = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfOT1 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfOT2 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfOT3 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfOT4 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfLate = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfEarly = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfNPH = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfAL = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfMC = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfNPL = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfAbsentee = New DevExpress.XtraReports.UI.XRTableCell()
        Me.PageHeader = New DevExpress.XtraReports.UI.PageHeaderBand()
        Me.xrTable1 = New DevExpress.XtraReports.UI.XRTable()
        Me.xrTableRow1 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.xrTableCell10 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell6 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell1 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell4 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell3 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell7 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell5 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell8 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell2 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell12 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell11 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell9 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell13 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.PageFooter = New DevExpress.XtraReports.UI.PageFooterBand()
        Me.ReportHeader = New DevExpress.XtraReports.UI.ReportHeaderBand()
        Me.xrLine1 = New DevExpress.XtraReports.UI.XRLine()
        Me.xrLabel4 = New DevExpress.XtraReports.UI.XRLabel()
        Me.xrLabel2 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblCardFrom = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblDateFrom = New DevExpress.XtraReports.UI.XRLabel()
        Me.xrLabel5 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblCardTo = New DevExpress.XtraReports.UI.XRLabel()
        Me.xrLabel3 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblDateTo = New DevExpress.XtraReports.UI.XRLabel()
        Me.xrLabel1 = New DevExpress.XtraReports.UI.XRLabel()
        Me.xrPageInfo1 = New DevExpress.XtraReports.UI.XRPageInfo()
        Me.TopMargin = New DevExpress.XtraReports.UI.TopMarginBand()
        Me.lblHeaderCompanyName = New DevExpress.XtraReports.UI.XRLabel()
        CType(Me.xrTable2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xrTable1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrTable2})
        Me.Detail.Height = 25
        Me.Detail.Name = "Detail"
        '
        'xrTable2
        '
        Me.xrTable2.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.xrTable2.Font = New System.Drawing.Font("Times New Roman", 11.0!)
        Me.xrTable2.Location = New System.Drawing.Point(8, 0)
        Me.xrTable2.Name = "xrTable2"
        Me.xrTable2.ParentStyleUsing.UseBorders = False
        Me.xrTable2.ParentStyleUsing.UseFont = False
        Me.xrTable2.ParentStyleUsing.UseForeColor = False
        Me.xrTable2.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.xrTableRow2})
        Me.xrTable2.Size = New System.Drawing.Size(1025, 25)
        '
        'xrTableRow2
        '
        Me.xrTableRow2.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.dfName, Me.dfCardNo, Me.dfOT1, Me.dfOT2, Me.dfOT3, Me.dfOT4, Me.dfLate, Me.dfEarly, Me.dfNPH, Me.dfAL, Me.dfMC, Me.dfNPL, Me.dfAbsentee})
        Me.xrTableRow2.Name = "xrTableRow2"
        Me.xrTableRow2.Size = New System.Drawing.Size(1025, 25)
        '
        'dfName
        '
        Me.dfName.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dfName.Location = New System.Drawing.Point(0, 0)
        Me.dfName.Name = "dfName"
        Me.dfName.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfName.ParentStyleUsing.UseFont = False
        Me.dfName.Size = New System.Drawing.Size(267, 25)
        Me.dfName.Text = "dfName"
        '
        'dfCardNo
        '
        Me.dfCardNo.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dfCardNo.Location = New System.Drawing.Point(267, 0)
        Me.dfCardNo.Name = "dfCardNo"
        Me.dfCardNo.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfCardNo.ParentStyleUsing.UseFont = False
        Me.dfCardNo.Size = New System.Drawing.Size(92, 25)
        Me.dfCardNo.Text = "0000000000"
        '
        'dfOT1
        '
        Me.dfOT1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dfOT1.Location = New System.Drawing.Point(359, 0)
        Me.dfOT1.Name = "dfOT1"
        Me.dfOT1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfOT1.ParentStyleUsing.UseFont = False
        Me.dfOT1.ParentStyleUsing.UseForeColor = False
        Me.dfOT1.Size = New System.Drawing.Size(51, 25)
        Me.dfOT1.Text = "0"
        Me.dfOT1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'dfOT2
        '
        Me.dfOT2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dfOT2.Location = New System.Drawing.Point(410, 0)
        Me.dfOT2.Name = "dfOT2"
        Me.dfOT2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfOT2.ParentStyleUsing.UseFont = False
        Me.dfOT2.Size = New System.Drawing.Size(49, 25)
        Me.dfOT2.Text = "0"
        Me.dfOT2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'dfOT3
        '
        Me.dfOT3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dfOT3.Location = New System.Drawing.Point(459, 0)
        Me.dfOT3.Name = "dfOT3"
        Me.dfOT3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfOT3.ParentStyleUsing.UseFont = False
        Me.dfOT3.Size = New System.Drawing.Size(50, 25)
        Me.dfOT3.Text = "0"
        Me.dfOT3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'dfOT4
        '
        Me.dfOT4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dfOT4.Location = New System.Drawing.Point(509, 0)
        Me.dfOT4.Name = "dfOT4"
        Me.dfOT4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfOT4.ParentStyleUsing.UseFont = False
        Me.dfOT4.Size = New System.Drawing.Size(51, 25)
        Me.dfOT4.Text = "0"
        Me.dfOT4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'dfLate
        '
        Me.dfLate.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dfLate.Location = New System.Drawing.Point(560, 0)
        Me.dfLate.Name = "dfLate"
        Me.dfLate.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfLate.ParentStyleUsing.UseFont = False
        Me.dfLate.Size = New System.Drawing.Size(66, 25)
        Me.dfLate.Text = "0"
        Me.dfLate.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'dfEarly
        '
        Me.dfEarly.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dfEarly.Location = New System.Drawing.Point(626, 0)
        Me.dfEarly.Name = "dfEarly"
        Me.dfEarly.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfEarly.ParentStyleUsing.UseFont = False
        Me.dfEarly.Size = New System.Drawing.Size(66, 25)
        Me.dfEarly.Text = "0"
        Me.dfEarly.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'dfNPH
        '
        Me.dfNPH.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dfNPH.Location = New System.Drawing.Point(692, 0)
        Me.dfNPH.Name = "dfNPH"
        Me.dfNPH.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfNPH.ParentStyleUsing.UseFont = False
        Me.dfNPH.Size = New System.Drawing.Size(67, 25)
        Me.dfNPH.Text = "0"
        Me.dfNPH.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'dfAL
        '
        Me.dfAL.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dfAL.Location = New System.Drawing.Point(759, 0)
        Me.dfAL.Name = "dfAL"
        Me.dfAL.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfAL.ParentStyleUsing.UseFont = False
        Me.dfAL.Size = New System.Drawing.Size(58, 25)
        Me.dfAL.Text = "0"
        Me.dfAL.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'dfMC
        '
        Me.dfMC.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dfMC.Location = New System.Drawing.Point(817, 0)
        Me.dfMC.Name = "dfMC"
        Me.dfMC.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfMC.ParentStyleUsing.UseFont = False
        Me.dfMC.Size = New System.Drawing.Size(50, 25)
        Me.dfMC.Text = "0"
        Me.dfMC.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'dfNPL
        '
        Me.dfNPL.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dfNPL.Location = New System.Drawing.Point(867, 0)
        Me.dfNPL.Name = "dfNPL"
        Me.dfNPL.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfNPL.ParentStyleUsing.UseFont = False
        Me.dfNPL.Size = New System.Drawing.Size(92, 25)
        Me.dfNPL.Text = "0"
        Me.dfNPL.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'dfAbsentee
        '
        Me.dfAbsentee.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dfAbsentee.Location = New System.Drawing.Point(959, 0)
        Me.dfAbsentee.Name = "dfAbsentee"
        Me.dfAbsentee.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfAbsentee.ParentStyleUsing.UseFont = False
        Me.dfAbsentee.Size = New System.Drawing.Size(66, 25)
        Me.dfAbsentee.Text = "0"
        Me.dfAbsentee.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrTable1})
        Me.PageHeader.Height = 25
        Me.PageHeader.Name = "PageHeader"
        '
        'xrTable1
        '
        Me.xrTable1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.xrTable1.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.xrTable1.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTable1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrTable1.Location = New System.Drawing.Point(8, 0)
        Me.xrTable1.Name = "xrTable1"
        Me.xrTable1.ParentStyleUsing.UseBackColor = False
        Me.xrTable1.ParentStyleUsing.UseBorders = False
        Me.xrTable1.ParentStyleUsing.UseFont = False
        Me.xrTable1.ParentStyleUsing.UseForeColor = False
        Me.xrTable1.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.xrTableRow1})
        Me.xrTable1.Size = New System.Drawing.Size(1025, 25)
        '
        'xrTableRow1
        '
        Me.xrTableRow1.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.xrTableCell10, Me.xrTableCell6, Me.xrTableCell1, Me.xrTableCell4, Me.xrTableCell3, Me.xrTableCell7, Me.xrTableCell5, Me.xrTableCell8, Me.xrTableCell2, Me.xrTableCell12, Me.xrTableCell11, Me.xrTableCell9, Me.xrTableCell13})
        Me.xrTableRow1.Name = "xrTableRow1"
        Me.xrTableRow1.Size = New System.Drawing.Size(1025, 25)
        '
        'xrTableCell10
        '
        Me.xrTableCell10.Location = New System.Drawing.Point(0, 0)
        Me.xrTableCell10.Name = "xrTableCell10"
        Me.xrTableCell10.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell10.Size = New System.Drawing.Size(267, 25)
        Me.xrTableCell10.Text = "Name"
        '
        'xrTableCell6
        '
        Me.xrTableCell6.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xrTableCell6.Location = New System.Drawing.Point(267, 0)
        Me.xrTableCell6.Name = "xrTableCell6"
        Me.xrTableCell6.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell6.ParentStyleUsing.UseFont = False
        Me.xrTableCell6.Size = New System.Drawing.Size(92, 25)
        Me.xrTableCell6.Text = "Card No"
        '
        'xrTableCell1
        '
        Me.xrTableCell1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xrTableCell1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrTableCell1.Location = New System.Drawing.Point(359, 0)
        Me.xrTableCell1.Name = "xrTableCell1"
        Me.xrTableCell1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell1.ParentStyleUsing.UseFont = False
        Me.xrTableCell1.ParentStyleUsing.UseForeColor = False
        Me.xrTableCell1.Size = New System.Drawing.Size(51, 25)
        Me.xrTableCell1.Text = "OT #1"
        '
        'xrTableCell4
        '
        Me.xrTableCell4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xrTableCell4.Location = New System.Drawing.Point(410, 0)
        Me.xrTableCell4.Name = "xrTableCell4"
        Me.xrTableCell4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell4.ParentStyleUsing.UseFont = False
        Me.xrTableCell4.Size = New System.Drawing.Size(49, 25)
        Me.xrTableCell4.Text = "OT #2"
        '
        'xrTableCell3
        '
        Me.xrTableCell3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xrTableCell3.Location = New System.Drawing.Point(459, 0)
        Me.xrTableCell3.Name = "xrTableCell3"
        Me.xrTableCell3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell3.ParentStyleUsing.UseFont = False
        Me.xrTableCell3.Size = New System.Drawing.Size(50, 25)
        Me.xrTableCell3.Text = "OT #3"
        '
        'xrTableCell7
        '
        Me.xrTableCell7.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xrTableCell7.Location = New System.Drawing.Point(509, 0)
        Me.xrTableCell7.Name = "xrTableCell7"
        Me.xrTableCell7.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell7.ParentStyleUsing.UseFont = False
        Me.xrTableCell7.Size = New System.Drawing.Size(51, 25)
        Me.xrTableCell7.Text = "OT #4"
        '
        'xrTableCell5
        '
        Me.xrTableCell5.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xrTableCell5.Location = New System.Drawing.Point(560, 0)
        Me.xrTableCell5.Name = "xrTableCell5"
        Me.xrTableCell5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell5.ParentStyleUsing.UseFont = False
        Me.xrTableCell5.Size = New System.Drawing.Size(66, 25)
        Me.xrTableCell5.Text = "Lateness"
        '
        'xrTableCell8
        '
        Me.xrTableCell8.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xrTableCell8.Location = New System.Drawing.Point(626, 0)
        Me.xrTableCell8.Name = "xrTableCell8"
        Me.xrTableCell8.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell8.ParentStyleUsing.UseFont = False
        Me.xrTableCell8.Size = New System.Drawing.Size(66, 25)
        Me.xrTableCell8.Text = "Early Out"
        '
        'xrTableCell2
        '
        Me.xrTableCell2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xrTableCell2.Location = New System.Drawing.Point(692, 0)
        Me.xrTableCell2.Name = "xrTableCell2"
        Me.xrTableCell2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell2.ParentStyleUsing.UseFont = False
        Me.xrTableCell2.Size = New System.Drawing.Size(67, 25)
        Me.xrTableCell2.Text = "No Pay Hr"
        '
        'xrTableCell12
        '
        Me.xrTableCell12.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xrTableCell12.Location = New System.Drawing.Point(759, 0)
        Me.xrTableCell12.Name = "xrTableCell12"
        Me.xrTableCell12.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell12.ParentStyleUsing.UseFont = False
        Me.xrTableCell12.Size = New System.Drawing.Size(58, 25)
        Me.xrTableCell12.Text = "Annual"
        '
        'xrTableCell11
        '
        Me.xrTableCell11.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xrTableCell11.Location = New System.Drawing.Point(817, 0)
        Me.xrTableCell11.Name = "xrTableCell11"
        Me.xrTableCell11.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell11.ParentStyleUsing.UseFont = False
        Me.xrTableCell11.Size = New System.Drawing.Size(50, 25)
        Me.xrTableCell11.Text = "MC"
        '
        'xrTableCell9
        '
        Me.xrTableCell9.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xrTableCell9.Location = New System.Drawing.Point(867, 0)
        Me.xrTableCell9.Name = "xrTableCell9"
        Me.xrTableCell9.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell9.ParentStyleUsing.UseFont = False
        Me.xrTableCell9.Size = New System.Drawing.Size(92, 25)
        Me.xrTableCell9.Text = "No Pay Leave"
        '
        'xrTableCell13
        '
        Me.xrTableCell13.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xrTableCell13.Location = New System.Drawing.Point(959, 0)
        Me.xrTableCell13.Name = "xrTableCell13"
        Me.xrTableCell13.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell13.ParentStyleUsing.UseFont = False
        Me.xrTableCell13.Size = New System.Drawing.Size(66, 25)
        Me.xrTableCell13.Text = "Absentee"
        '
        'PageFooter
        '
        Me.PageFooter.Height = 26
        Me.PageFooter.Name = "PageFooter"
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrLine1, Me.xrLabel4, Me.xrLabel2, Me.lblCardFrom, Me.lblDateFrom, Me.xrLabel5, Me.lblCardTo, Me.xrLabel3, Me.lblDateTo, Me.xrLabel1})
        Me.ReportHeader.Height = 96
        Me.ReportHeader.Name = "ReportHeader"
        '
        'xrLine1
        '
        Me.xrLine1.Location = New System.Drawing.Point(17, 88)
        Me.xrLine1.Name = "xrLine1"
        Me.xrLine1.Size = New System.Drawing.Size(1017, 8)
        '
        'xrLabel4
        '
        Me.xrLabel4.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.xrLabel4.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrLabel4.Location = New System.Drawing.Point(25, 67)
        Me.xrLabel4.Name = "xrLabel4"
        Me.xrLabel4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel4.ParentStyleUsing.UseFont = False
        Me.xrLabel4.ParentStyleUsing.UseForeColor = False
        Me.xrLabel4.Size = New System.Drawing.Size(60, 17)
        Me.xrLabel4.Text = "Card :"
        '
        'xrLabel2
        '
        Me.xrLabel2.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.xrLabel2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrLabel2.Location = New System.Drawing.Point(25, 42)
        Me.xrLabel2.Name = "xrLabel2"
        Me.xrLabel2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel2.ParentStyleUsing.UseFont = False
        Me.xrLabel2.ParentStyleUsing.UseForeColor = False
        Me.xrLabel2.Size = New System.Drawing.Size(60, 17)
        Me.xrLabel2.Text = "Date :"
        '
        'lblCardFrom
        '
        Me.lblCardFrom.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblCardFrom.Location = New System.Drawing.Point(92, 67)
        Me.lblCardFrom.Name = "lblCardFrom"
        Me.lblCardFrom.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblCardFrom.ParentStyleUsing.UseFont = False
        Me.lblCardFrom.Size = New System.Drawing.Size(83, 17)
        Me.lblCardFrom.Text = "0"
        '
        'lblDateFrom
        '
        Me.lblDateFrom.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblDateFrom.Location = New System.Drawing.Point(92, 42)
        Me.lblDateFrom.Name = "lblDateFrom"
        Me.lblDateFrom.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblDateFrom.ParentStyleUsing.UseFont = False
        Me.lblDateFrom.Size = New System.Drawing.Size(83, 17)
        Me.lblDateFrom.Text = "11/11/1111"
        '
        'xrLabel5
        '
        Me.xrLabel5.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.xrLabel5.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrLabel5.Location = New System.Drawing.Point(192, 67)
        Me.xrLabel5.Name = "xrLabel5"
        Me.xrLabel5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel5.ParentStyleUsing.UseFont = False
        Me.xrLabel5.ParentStyleUsing.UseForeColor = False
        Me.xrLabel5.Size = New System.Drawing.Size(45, 17)
        Me.xrLabel5.Text = "To"
        '
        'lblCardTo
        '
        Me.lblCardTo.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblCardTo.Location = New System.Drawing.Point(242, 67)
        Me.lblCardTo.Name = "lblCardTo"
        Me.lblCardTo.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblCardTo.ParentStyleUsing.UseFont = False
        Me.lblCardTo.Size = New System.Drawing.Size(83, 17)
        Me.lblCardTo.Text = "9999999999"
        '
        'xrLabel3
        '
        Me.xrLabel3.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.xrLabel3.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrLabel3.Location = New System.Drawing.Point(192, 42)
        Me.xrLabel3.Name = "xrLabel3"
        Me.xrLabel3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel3.ParentStyleUsing.UseFont = False
        Me.xrLabel3.ParentStyleUsing.UseForeColor = False
        Me.xrLabel3.Size = New System.Drawing.Size(45, 17)
        Me.xrLabel3.Text = "To"
        '
        'lblDateTo
        '
        Me.lblDateTo.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblDateTo.Location = New System.Drawing.Point(242, 42)
        Me.lblDateTo.Name = "lblDateTo"
        Me.lblDateTo.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblDateTo.ParentStyleUsing.UseFont = False
        Me.lblDateTo.Size = New System.Drawing.Size(83, 17)
        Me.lblDateTo.Text = "11/11/1111"
        '
        'xrLabel1
        '
        Me.xrLabel1.CanShrink = True
        Me.xrLabel1.Font = New System.Drawing.Font("Tahoma", 18.0!)
        Me.xrLabel1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrLabel1.Location = New System.Drawing.Point(33, 0)
        Me.xrLabel1.Name = "xrLabel1"
        Me.xrLabel1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel1.ParentStyleUsing.UseFont = False
        Me.xrLabel1.ParentStyleUsing.UseForeColor = False
        Me.xrLabel1.Size = New System.Drawing.Size(950, 33)
        Me.xrLabel1.Text = "Daily Combine Summary Report"
        Me.xrLabel1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrPageInfo1
        '
        Me.xrPageInfo1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.xrPageInfo1.Location = New System.Drawing.Point(708, 0)
        Me.xrPageInfo1.Name = "xrPageInfo1"
        Me.xrPageInfo1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrPageInfo1.PageInfo = DevExpress.XtraPrinting.PageInfo.DateTime
        Me.xrPageInfo1.ParentStyleUsing.UseFont = False
        Me.xrPageInfo1.Size = New System.Drawing.Size(295, 16)
        Me.xrPageInfo1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'TopMargin
        '
        Me.TopMargin.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrPageInfo1, Me.lblHeaderCompanyName})
        Me.TopMargin.Height = 51
        Me.TopMargin.Name = "TopMargin"
        '
        'lblHeaderCompanyName
        '
        Me.lblHeaderCompanyName.CanShrink = True
        Me.lblHeaderCompanyName.Font = New System.Drawing.Font("Tahoma", 18.0!)
        Me.lblHeaderCompanyName.Location = New System.Drawing.Point(33, 17)
        Me.lblHeaderCompanyName.Name = "lblHeaderCompanyName"
        Me.lblHeaderCompanyName.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblHeaderCompanyName.ParentStyleUsing.UseFont = False
        Me.lblHeaderCompanyName.ParentStyleUsing.UseForeColor = False
        Me.lblHeaderCompanyName.Size = New System.Drawing.Size(950, 33)
        Me.lblHeaderCompanyName.Text = "MINONO"
        Me.lblHeaderCompanyName.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'DailyCombineSummary
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.PageHeader, Me.PageFooter, Me.ReportHeader, Me.TopMargin})
        Me.Landscape = True
        Me.Margins = New System.Drawing.Printing.Margins(25, 25, 51, 100)
        Me.PageHeight = 850
        Me.PageWidth = 1100
        CType(Me.xrTable2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xrTable1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

#End Region

    ''' <summary>
    ''' Fires for each detail row just before dfAL prints, while GetCurrentColumnValue still points
    ''' at that row.
    ''' </summary>
    Private Sub dfAL_BeforePrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles dfAL.BeforePrint
        ' Runs once per printed row, so each row opens one connection for each of the four leave
        ' columns.
        If DSSummary.Tables(0).Rows.Count > 0 Then
            ' The Integer count becomes the cell text by implicit conversion, so a card with two
            ' matching entries shows 2 instead of the bound AL value.
            dfAL.Text = GetTotalAnnualLeave(ddatefrom, ddateto, GetCurrentColumnValue("CardNo"))
        End If
    End Sub

    ''' <summary>
    ''' Counts ManualEntrytbl rows with Reason=3 for the card, with both range ends inclusive.
    ''' </summary>
    Public Function GetTotalAnnualLeave(ByVal dfrom As String, ByVal dto As String, ByVal CardNo As String) As Integer
        Dim intTotal As Integer = 0

        Dim dbconn As SqlConnection = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim strCompName As String = ""

        Try
            dbconn.Open()
            ' If a card has three Reason=3 rows dated between the two bounds and one dated after
            ' dto, the count is 3.
            Dim strSQL As String = "SELECT Count(*) FROM  ManualEntrytbl Where CardNo=@CardNo AND TrDate >= @DateFrom AND TrDate <= @DateTo AND Reason=3"
            Dim scm As SqlCommand = New SqlCommand(strSQL, dbconn)
            ' Appending an empty string turns a Nothing argument into an empty string.
            scm.Parameters.AddWithValue("@CardNo", CardNo & "")
            ' The dates are passed as strings, so any conversion needed to compare them with
            ' TrDate happens on the server.
            scm.Parameters.AddWithValue("@DateFrom", dfrom & "")
            scm.Parameters.AddWithValue("@DateTo", dto & "")

            ' COUNT(*) always returns one row, so Read only fails if the query fails.
            Dim sdr As SqlDataReader = scm.ExecuteReader()
            If sdr.Read Then
                ' Val reads the count's text as a number, and the result is narrowed to Integer,
                ' so the text 12 gives 12.
                intTotal = Val(sdr.Item(0).ToString)
            End If
            sdr.Close()
            ' Returning inside Try still runs Finally, so the connection is closed on success as
            ' well.
            Return intTotal
        Catch ex As Exception
            ' Any failure is passed on to the caller, so it is not printed as a count of 0.
            Throw
        Finally
            ' This runs on both the return path and the rethrow path, so no connection is left
            ' open for any row.
            dbconn.Close()
        End Try
    End Function
    ''' <summary>
    ''' Same as GetTotalAnnualLeave, counting Reason=5 for the no pay hour column.
    ''' </summary>
    Public Function GetTotalNPH(ByVal dfrom As String, ByVal dto As String, ByVal CardNo As String) As Integer
        Dim intTotal As Integer = 0

        Dim dbconn As SqlConnection = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim strCompName As String = ""

        Try
            dbconn.Open()
            ' The four count functions differ only in the Reason literal, so any change to the
            ' filter or to the range handling must be made in all four.
            Dim strSQL As String = "SELECT Count(*) FROM  ManualEntrytbl Where CardNo=@CardNo AND TrDate >= @DateFrom AND TrDate <= @DateTo AND Reason=5"
            Dim scm As SqlCommand = New SqlCommand(strSQL, dbconn)
            scm.Parameters.AddWithValue("@CardNo", CardNo & "")
            scm.Parameters.AddWithValue("@DateFrom", dfrom & "")
            scm.Parameters.AddWithValue("@DateTo", dto & "")

            Dim sdr As SqlDataReader = scm.ExecuteReader()
            If sdr.Read Then
                intTotal = Val(sdr.Item(0).ToString)
            End If
            sdr.Close()
            Return intTotal
        Catch ex As Exception
            Throw
        Finally
            dbconn.Close()
        End Try
    End Function
    ''' <summary>
    ''' Same as GetTotalAnnualLeave, counting Reason=2 for the MC column.
    ''' </summary>
    Public Function GetTotalMC(ByVal dfrom As String, ByVal dto As String, ByVal CardNo As String) As Integer
        Dim intTotal As Integer = 0

        Dim dbconn As SqlConnection = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim strCompName As String = ""

        Try
            dbconn.Open()
            Dim strSQL As String = "SELECT Count(*) FROM  ManualEntrytbl Where CardNo=@CardNo AND TrDate >= @DateFrom AND TrDate <= @DateTo AND Reason=2"
            Dim scm As SqlCommand = New SqlCommand(strSQL, dbconn)
            scm.Parameters.AddWithValue("@CardNo", CardNo & "")
            scm.Parameters.AddWithValue("@DateFrom", dfrom & "")
            scm.Parameters.AddWithValue("@DateTo", dto & "")

            Dim sdr As SqlDataReader = scm.ExecuteReader()
            If sdr.Read Then
                intTotal = Val(sdr.Item(0).ToString)
            End If
            sdr.Close()
            Return intTotal
        Catch ex As Exception
            Throw
        Finally
            dbconn.Close()
        End Try
    End Function
    ''' <summary>
    ''' Same as GetTotalAnnualLeave, counting Reason=4 for the no pay leave column.
    ''' </summary>
    Public Function GetTotalNPL(ByVal dfrom As String, ByVal dto As String, ByVal CardNo As String) As Integer
        Dim intTotal As Integer = 0

        Dim dbconn As SqlConnection = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim strCompName As String = ""

        Try
            dbconn.Open()
            Dim strSQL As String = "SELECT Count(*) FROM  ManualEntrytbl Where CardNo=@CardNo AND TrDate >= @DateFrom AND TrDate <= @DateTo AND Reason=4"
            Dim scm As SqlCommand = New SqlCommand(strSQL, dbconn)
            scm.Parameters.AddWithValue("@CardNo", CardNo & "")
            scm.Parameters.AddWithValue("@DateFrom", dfrom & "")
            scm.Parameters.AddWithValue("@DateTo", dto & "")

            Dim sdr As SqlDataReader = scm.ExecuteReader()
            If sdr.Read Then
                intTotal = Val(sdr.Item(0).ToString)
            End If
            sdr.Close()
            Return intTotal
        Catch ex As Exception
            Throw
        Finally
            dbconn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Follows the same pattern as dfAL_BeforePrint, filling the no pay hour cell from GetTotalNPH
    ''' for the current row's card.
    ''' </summary>
    Private Sub dfNPH_BeforePrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles dfNPH.BeforePrint
        If DSSummary.Tables(0).Rows.Count > 0 Then
            dfNPH.Text = GetTotalNPH(ddatefrom, ddateto, GetCurrentColumnValue("CardNo"))
        End If
    End Sub

    ''' <summary>
    ''' Fills the no pay leave cell from GetTotalNPL for the current row's card.
    ''' </summary>
    Private Sub dfNPL_BeforePrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles dfNPL.BeforePrint
        If DSSummary.Tables(0).Rows.Count > 0 Then
            dfNPL.Text = GetTotalNPL(ddatefrom, ddateto, GetCurrentColumnValue("CardNo"))
        End If
    End Sub

    ''' <summary>
    ''' Fills the MC cell from GetTotalMC. Together the four handlers run four count queries for
    ''' every printed row.
    ''' </summary>
    Private Sub dfMC_BeforePrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles dfMC.BeforePrint
        If DSSummary.Tables(0).Rows.Count > 0 Then
            dfMC.Text = GetTotalMC(ddatefrom, ddateto, GetCurrentColumnValue("CardNo"))
        End If
    End Sub

End Class
