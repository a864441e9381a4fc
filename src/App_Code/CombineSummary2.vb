''' <summary>
''' Landscape summary that prints one detail row per data row under a bold page-header row.
''' </summary>
Public Class CombineSummary2
    Inherits DevExpress.XtraReports.UI.XtraReport

    ''' <summary>
    ''' This leaves the report without a data source or field bindings.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub
    ''' <summary>
    ''' Binds each detail cell after InitializeComponent, because the cells do not exist before it
    ''' runs; the detail band then prints once per data row.
    ''' </summary>
    Public Sub New(ByVal aInfo As DataSet, ByVal datefrom As String, ByVal dateto As String, _
                    ByVal cardfrom As String, ByVal cardto As String, ByVal aLang As String)
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()
        ' The report and the bindings below share this data set, so each column name bound below
        ' must exist in it. A bound value replaces the cell's design-time text.
        Me.DataSource = aInfo
        ' This reads session state, so the constructor works only inside an ASP.NET request that
        ' has a session. Elsewhere HttpContext.Current is Nothing and this line throws.
        If Web.HttpContext.Current.Session("DL") = "pt-BR" Then

        ElseIf Web.HttpContext.Current.Session("DL") = "es-ES" Then

        End If
       
        'Field
        dfCardNo.DataBindings.Add("Text", aInfo, "CardNo")
        ' The order of these calls does not matter: a cell's column position comes from its place
        ' in xrTableRow2.Cells, where dfCardNo is first.
        dfOT1.DataBindings.Add("Text", aInfo, "OT1")
        dfOT2.DataBindings.Add("Text", aInfo, "OT2")
        dfOT3.DataBindings.Add("Text", aInfo, "OT3")
        dfOT4.DataBindings.Add("Text", aInfo, "OT4")
        ' Some column names differ from the cell names: dfLate reads Lateness, dfEarly reads
        ' EarlyOut and dfAbsentee reads Absent, so renaming a column means changing these strings.
        dfLate.DataBindings.Add("Text", aInfo, "Lateness")
        dfEarly.DataBindings.Add("Text", aInfo, "EarlyOut")
        dfNPH.DataBindings.Add("Text", aInfo, "NPH")
        dfAL.DataBindings.Add("Text", aInfo, "AL")
        dfMC.DataBindings.Add("Text", aInfo, "MC")
        dfNPL.DataBindings.Add("Text", aInfo, "NPL")
        dfAbsentee.DataBindings.Add("Text", aInfo, "Absent")

    End Sub

    'Required by the Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.
    'Do not modify it using the code editor.
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    ''' <summary>
    ''' Detail cells line up under header cells of the same width and offset, so resize both tables
    ''' together. The widths 100+4×50+108+109+92+83+75+58+100+100 sum to 1025. Placed at offset 8,
    ''' the table ends at 1033, within the 1050 printable width (1100 less 25+25 margins).
    ''' </summary>
    Private WithEvents xrTable2 As DevExpress.XtraReports.UI.XRTable
    Private WithEvents xrTableRow2 As DevExpress.XtraReports.UI.XRTableRow
    Private WithEvents dfOT1 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfOT2 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfOT3 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfOT4 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfLate As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfEarly As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfNPH As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfAL As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfMC As DevExpress.XtraReports.UI.XRTableCell
    ''' <summary>
    ''' Gets no binding, so every row prints its empty design text in the 58-wide slot at offset
    ''' 767, under the empty header cell xrTableCell10.
    ''' </summary>
    Private WithEvents xrTableCell24 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfNPL As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfAbsentee As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfCardNo As DevExpress.XtraReports.UI.XRTableCell
    ''' <summary>
    ''' Repeats on each page, and its height of 26 holds the 25-high header table, so the headings
    ''' sit over the detail rows on every page.
    ''' </summary>
    Private WithEvents PageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    Private WithEvents xrTable1 As DevExpress.XtraReports.UI.XRTable
    Private WithEvents xrTableRow1 As DevExpress.XtraReports.UI.XRTableRow
    ''' <summary>
    ''' Header cells pair with detail cells by position, not by the number in their names:
    ''' xrTableCell6 heads dfCardNo, 1 dfOT1, 4 dfOT2, 3 dfOT3, 7 dfOT4, 5 dfLate, 8 dfEarly, 2
    ''' dfNPH, 12 dfAL, 11 dfMC, 10 the blank column, 9 dfNPL and 13 dfAbsentee.
    ''' </summary>
    Private WithEvents xrTableCell6 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell1 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell4 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell3 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell7 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell5 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell8 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell2 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell12 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell11 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell10 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell9 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell13 As DevExpress.XtraReports.UI.XRTableCell
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resourceFileName As String = "CombineSummary2.resx"
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand()
        Me.xrTable2 = New DevExpress.XtraReports.UI.XRTable()
        Me.xrTableRow2 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.dfOT1 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfOT2 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfOT3 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfOT4 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfLate = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfEarly = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfNPH = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfAL = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfMC = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell24 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfNPL = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfAbsentee = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfCardNo = New DevExpress.XtraReports.UI.XRTableCell()
        Me.PageHeader = New DevExpress.XtraReports.UI.PageHeaderBand()
        Me.xrTable1 = New DevExpress.XtraReports.UI.XRTable()
        Me.xrTableRow1 = New DevExpress.XtraReports.UI.XRTableRow()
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
        Me.xrTableCell10 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell9 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell13 = New DevExpress.XtraReports.UI.XRTableCell()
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
        Me.xrTable2.Font = New System.Drawing.Font("Times New Roman", 11.0!)
        Me.xrTable2.Location = New System.Drawing.Point(8, 0)
        Me.xrTable2.Name = "xrTable2"
        Me.xrTable2.ParentStyleUsing.UseFont = False
        Me.xrTable2.ParentStyleUsing.UseForeColor = False
        Me.xrTable2.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.xrTableRow2})
        Me.xrTable2.Size = New System.Drawing.Size(1025, 25)
        '
        'xrTableRow2
        '
        Me.xrTableRow2.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.dfCardNo, Me.dfOT1, Me.dfOT2, Me.dfOT3, Me.dfOT4, Me.dfLate, Me.dfEarly, Me.dfNPH, Me.dfAL, Me.dfMC, Me.xrTableCell24, Me.dfNPL, Me.dfAbsentee})
        Me.xrTableRow2.Name = "xrTableRow2"
        Me.xrTableRow2.Size = New System.Drawing.Size(1025, 25)
        '
        'dfOT1
        '
        Me.dfOT1.Font = New System.Drawing.Font("Times New Roman", 11.0!)
        Me.dfOT1.Location = New System.Drawing.Point(100, 0)
        Me.dfOT1.Name = "dfOT1"
        Me.dfOT1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfOT1.ParentStyleUsing.UseFont = False
        Me.dfOT1.ParentStyleUsing.UseForeColor = False
        Me.dfOT1.Size = New System.Drawing.Size(50, 25)
        Me.dfOT1.Text = "OT #1"
        '
        'dfOT2
        '
        Me.dfOT2.Font = New System.Drawing.Font("Times New Roman", 11.0!)
        Me.dfOT2.Location = New System.Drawing.Point(150, 0)
        Me.dfOT2.Name = "dfOT2"
        Me.dfOT2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfOT2.ParentStyleUsing.UseFont = False
        Me.dfOT2.Size = New System.Drawing.Size(50, 25)
        Me.dfOT2.Text = "OT #2"
        '
        'dfOT3
        '
        Me.dfOT3.Font = New System.Drawing.Font("Times New Roman", 11.0!)
        Me.dfOT3.Location = New System.Drawing.Point(200, 0)
        Me.dfOT3.Name = "dfOT3"
        Me.dfOT3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfOT3.ParentStyleUsing.UseFont = False
        Me.dfOT3.Size = New System.Drawing.Size(50, 25)
        Me.dfOT3.Text = "OT #3"
        '
        'dfOT4
        '
        Me.dfOT4.Font = New System.Drawing.Font("Times New Roman", 11.0!)
        Me.dfOT4.Location = New System.Drawing.Point(250, 0)
        Me.dfOT4.Name = "dfOT4"
        Me.dfOT4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfOT4.ParentStyleUsing.UseFont = False
        Me.dfOT4.Size = New System.Drawing.Size(50, 25)
        Me.dfOT4.Text = "OT #4"
        '
        'dfLate
        '
        Me.dfLate.Font = New System.Drawing.Font("Times New Roman", 11.0!)
        Me.dfLate.Location = New System.Drawing.Point(300, 0)
        Me.dfLate.Name = "dfLate"
        Me.dfLate.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfLate.ParentStyleUsing.UseFont = False
        Me.dfLate.Size = New System.Drawing.Size(108, 25)
        Me.dfLate.Text = "Lateness"
        '
        'dfEarly
        '
        Me.dfEarly.Font = New System.Drawing.Font("Times New Roman", 11.0!)
        Me.dfEarly.Location = New System.Drawing.Point(408, 0)
        Me.dfEarly.Name = "dfEarly"
        Me.dfEarly.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfEarly.ParentStyleUsing.UseFont = False
        Me.dfEarly.Size = New System.Drawing.Size(109, 25)
        Me.dfEarly.Text = "Early Out"
        '
        'dfNPH
        '
        Me.dfNPH.Font = New System.Drawing.Font("Times New Roman", 11.0!)
        Me.dfNPH.Location = New System.Drawing.Point(517, 0)
        Me.dfNPH.Name = "dfNPH"
        Me.dfNPH.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfNPH.ParentStyleUsing.UseFont = False
        Me.dfNPH.Size = New System.Drawing.Size(92, 25)
        Me.dfNPH.Text = "No Pay Hr"
        '
        'dfAL
        '
        Me.dfAL.Location = New System.Drawing.Point(609, 0)
        Me.dfAL.Name = "dfAL"
        Me.dfAL.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfAL.Size = New System.Drawing.Size(83, 25)
        Me.dfAL.Text = "Annual"
        '
        'dfMC
        '
        Me.dfMC.Location = New System.Drawing.Point(692, 0)
        Me.dfMC.Name = "dfMC"
        Me.dfMC.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfMC.Size = New System.Drawing.Size(75, 25)
        Me.dfMC.Text = "MC"
        '
        'xrTableCell24
        '
        Me.xrTableCell24.Location = New System.Drawing.Point(767, 0)
        Me.xrTableCell24.Name = "xrTableCell24"
        Me.xrTableCell24.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell24.Size = New System.Drawing.Size(58, 25)
        Me.xrTableCell24.Text = ""
        '
        'dfNPL
        '
        Me.dfNPL.Location = New System.Drawing.Point(825, 0)
        Me.dfNPL.Name = "dfNPL"
        Me.dfNPL.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfNPL.Size = New System.Drawing.Size(100, 25)
        Me.dfNPL.Text = "No Pay Leave"
        '
        'dfAbsentee
        '
        Me.dfAbsentee.Location = New System.Drawing.Point(925, 0)
        Me.dfAbsentee.Name = "dfAbsentee"
        Me.dfAbsentee.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfAbsentee.Size = New System.Drawing.Size(100, 25)
        Me.dfAbsentee.Text = "dfAbsentee"
        '
        'dfCardNo
        '
        Me.dfCardNo.Font = New System.Drawing.Font("Times New Roman", 11.0!)
        Me.dfCardNo.Location = New System.Drawing.Point(0, 0)
        Me.dfCardNo.Name = "dfCardNo"
        Me.dfCardNo.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfCardNo.ParentStyleUsing.UseFont = False
        Me.dfCardNo.Size = New System.Drawing.Size(100, 25)
        Me.dfCardNo.Text = "Card No"
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrTable1})
        Me.PageHeader.Height = 26
        Me.PageHeader.Name = "PageHeader"
        '
        'xrTable1
        '
        Me.xrTable1.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTable1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrTable1.Location = New System.Drawing.Point(8, 0)
        Me.xrTable1.Name = "xrTable1"
        Me.xrTable1.ParentStyleUsing.UseFont = False
        Me.xrTable1.ParentStyleUsing.UseForeColor = False
        Me.xrTable1.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.xrTableRow1})
        Me.xrTable1.Size = New System.Drawing.Size(1025, 25)
        '
        'xrTableRow1
        '
        Me.xrTableRow1.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.xrTableCell6, Me.xrTableCell1, Me.xrTableCell4, Me.xrTableCell3, Me.xrTableCell7, Me.xrTableCell5, Me.xrTableCell8, Me.xrTableCell2, Me.xrTableCell12, Me.xrTableCell11, Me.xrTableCell10, Me.xrTableCell9, Me.xrTableCell13})
        Me.xrTableRow1.Name = "xrTableRow1"
        Me.xrTableRow1.Size = New System.Drawing.Size(1025, 25)
        '
        'xrTableCell6
        '
        Me.xrTableCell6.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell6.Location = New System.Drawing.Point(0, 0)
        Me.xrTableCell6.Name = "xrTableCell6"
        Me.xrTableCell6.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell6.ParentStyleUsing.UseFont = False
        Me.xrTableCell6.Size = New System.Drawing.Size(100, 25)
        Me.xrTableCell6.Text = "Card No"
        '
        'xrTableCell1
        '
        Me.xrTableCell1.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrTableCell1.Location = New System.Drawing.Point(100, 0)
        Me.xrTableCell1.Name = "xrTableCell1"
        Me.xrTableCell1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell1.ParentStyleUsing.UseFont = False
        Me.xrTableCell1.ParentStyleUsing.UseForeColor = False
        Me.xrTableCell1.Size = New System.Drawing.Size(50, 25)
        Me.xrTableCell1.Text = "OT #1"
        '
        'xrTableCell4
        '
        Me.xrTableCell4.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell4.Location = New System.Drawing.Point(150, 0)
        Me.xrTableCell4.Name = "xrTableCell4"
        Me.xrTableCell4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell4.ParentStyleUsing.UseFont = False
        Me.xrTableCell4.Size = New System.Drawing.Size(50, 25)
        Me.xrTableCell4.Text = "OT #2"
        '
        'xrTableCell3
        '
        Me.xrTableCell3.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell3.Location = New System.Drawing.Point(200, 0)
        Me.xrTableCell3.Name = "xrTableCell3"
        Me.xrTableCell3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell3.ParentStyleUsing.UseFont = False
        Me.xrTableCell3.Size = New System.Drawing.Size(50, 25)
        Me.xrTableCell3.Text = "OT #3"
        '
        'xrTableCell7
        '
        Me.xrTableCell7.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell7.Location = New System.Drawing.Point(250, 0)
        Me.xrTableCell7.Name = "xrTableCell7"
        Me.xrTableCell7.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell7.ParentStyleUsing.UseFont = False
        Me.xrTableCell7.Size = New System.Drawing.Size(50, 25)
        Me.xrTableCell7.Text = "OT #4"
        '
        'xrTableCell5
        '
        Me.xrTableCell5.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell5.Location = New System.Drawing.Point(300, 0)
        Me.xrTableCell5.Name = "xrTableCell5"
        Me.xrTableCell5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell5.ParentStyleUsing.UseFont = False
        Me.xrTableCell5.Size = New System.Drawing.Size(108, 25)
        Me.xrTableCell5.Text = "Lateness"
        '
        'xrTableCell8
        '
        Me.xrTableCell8.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell8.Location = New System.Drawing.Point(408, 0)
        Me.xrTableCell8.Name = "xrTableCell8"
        Me.xrTableCell8.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell8.ParentStyleUsing.UseFont = False
        Me.xrTableCell8.Size = New System.Drawing.Size(109, 25)
        Me.xrTableCell8.Text = "Early Out"
        '
        'xrTableCell2
        '
        Me.xrTableCell2.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell2.Location = New System.Drawing.Point(517, 0)
        Me.xrTableCell2.Name = "xrTableCell2"
        Me.xrTableCell2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell2.ParentStyleUsing.UseFont = False
        Me.xrTableCell2.Size = New System.Drawing.Size(92, 25)
        Me.xrTableCell2.Text = "No Pay Hr"
        '
        'xrTableCell12
        '
        Me.xrTableCell12.Location = New System.Drawing.Point(609, 0)
        Me.xrTableCell12.Name = "xrTableCell12"
        Me.xrTableCell12.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell12.Size = New System.Drawing.Size(83, 25)
        Me.xrTableCell12.Text = "Annual"
        '
        'xrTableCell11
        '
        Me.xrTableCell11.Location = New System.Drawing.Point(692, 0)
        Me.xrTableCell11.Name = "xrTableCell11"
        Me.xrTableCell11.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell11.Size = New System.Drawing.Size(75, 25)
        Me.xrTableCell11.Text = "MC"
        '
        'xrTableCell10
        '
        Me.xrTableCell10.Location = New System.Drawing.Point(767, 0)
        Me.xrTableCell10.Name = "xrTableCell10"
        Me.xrTableCell10.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell10.Size = New System.Drawing.Size(58, 25)
        Me.xrTableCell10.Text = ""
        '
        'xrTableCell9
        '
        Me.xrTableCell9.Location = New System.Drawing.Point(825, 0)
        Me.xrTableCell9.Name = "xrTableCell9"
        Me.xrTableCell9.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell9.Size = New System.Drawing.Size(100, 25)
        Me.xrTableCell9.Text = "No Pay Leave"
        '
        'xrTableCell13
        '
        Me.xrTableCell13.Location = New System.Drawing.Point(925, 0)
        Me.xrTableCell13.Name = "xrTableCell13"
        Me.xrTableCell13.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell13.Size = New System.Drawing.Size(100, 25)
        Me.xrTableCell13.Text = "Absentee"
        '
        'CombineSummary2
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.PageHeader})
        Me.Landscape = True
        Me.Margins = New System.Drawing.Printing.Margins(25, 25, 100, 100)
        Me.PageHeight = 850
        Me.PageWidth = 1100
        CType(Me.xrTable2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xrTable1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Contained components are released only on an explicit Dispose; a finalizer call passes
        ' False and skips them.
        If disposing Then
            ' The Nothing check lets Dispose run when no component container was ever created.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs whether or not disposing is True, so the base class always gets its own cleanup.
        MyBase.Dispose(disposing)
    End Sub

End Class
