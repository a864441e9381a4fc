Imports DevExpress.XtraReports
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraPrinting
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Web
Imports System.Web.UI.WebControls

''' <summary>
''' Builds a printable time zone report with one detail row per record: a number, seven day columns
''' and a description, with headers in English, pt-BR or es-ES. The data constructor binds each
''' detail cell to a column of the supplied DataSet and rewrites the title and header texts for the
''' chosen language. It then reads one company name from the database for the top margin. At print
''' time, dfDesc_BeforePrint reads the language kept by the constructor and replaces two fixed
''' English descriptions row by row. Header and detail rows are both 733 wide (69 + 7 × 58 + 258),
''' so each label sits over its value, and only the Tuesday and Wednesday edges differ by one unit.
''' </summary>
Public Class TimeZone
    Inherits DevExpress.XtraReports.UI.XtraReport

    ''' <summary>
    ''' gLang must be set before the report prints because dfDesc_BeforePrint reads it. The
    ''' parameterless constructor leaves it Nothing, which falls to Case Else and prints English.
    ''' </summary>
    Dim gLang As String
#Region " Designer generated code "

    ''' <summary>
    ''' Binds no data and reads no database, so the report prints the designer's fixed texts,
    ''' including the company label in the visible top margin.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        '
        'Required by the Designer
        '
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The caller must supply a DataSet whose first table has the columns TZNO, SUN to SAT, and
    ''' Descr. Each binding below names one of these columns.
    ''' </summary>
    Public Sub New(ByVal aInfo As DataSet, ByVal aLang As String)
        MyBase.New()
        ' Stored before InitializeComponent so it is already set when dfDesc_BeforePrint runs for
        ' each printed row.
        gLang = aLang

        '
        'Required by the Designer
        '
        InitializeComponent()

        ' The DataSource and every binding share one DataSet, so each detail row takes all its
        ' cell texts from the same record, and the bound values replace designer texts such as SUN
        ' and Description.
        Me.DataSource = aInfo
        Me.dfTZNO.DataBindings.Add("Text", aInfo, "TZNO")
        Me.dfSUN.DataBindings.Add("Text", aInfo, "SUN")
        Me.dfMON.DataBindings.Add("Text", aInfo, "MON")
        Me.dfTUE.DataBindings.Add("Text", aInfo, "TUE")
        Me.dfWED.DataBindings.Add("Text", aInfo, "WED")
        Me.dfTHU.DataBindings.Add("Text", aInfo, "THU")
        Me.dfFRI.DataBindings.Add("Text", aInfo, "FRI")
        Me.dfSAT.DataBindings.Add("Text", aInfo, "SAT")
        Me.dfDesc.DataBindings.Add("Text", aInfo, "Descr")

        ' Header cells are not in numeric order in the row: xrTableCell5 is Tuesday and
        ' xrTableCell4 is Wednesday. Match labels by position, not by cell number.
        Select Case aLang
            ' Only the title and header cells change here; detail cells need no translation
            ' because their texts come from the bindings.
            Case "pt-BR"
                Me.xrLabel1.Text = "Relatorio Zona de Horario"
                Me.xrTableCell1.Text = "ZH Nr"
                Me.xrTableCell9.Text = "Descricao"
                Me.xrTableCell2.Text = "DOM"
                Me.xrTableCell3.Text = "SEG"
                Me.xrTableCell5.Text = "TER"
                Me.xrTableCell4.Text = "QUA"
                Me.xrTableCell6.Text = "QUI"
                Me.xrTableCell7.Text = "SEX"
                Me.xrTableCell8.Text = "SAB"
            Case "es-ES"
                Me.xrLabel1.Text = "Informe Zona de Horario"
                Me.xrTableCell1.Text = "ZH Nr"
                Me.xrTableCell9.Text = "Descripción"
                Me.xrTableCell2.Text = "Dom"
                Me.xrTableCell3.Text = "Lun"
                Me.xrTableCell5.Text = "Mar"
                Me.xrTableCell4.Text = "Mié"
                Me.xrTableCell6.Text = "Jue"
                Me.xrTableCell7.Text = "Vie"
                Me.xrTableCell8.Text = "Sáb"
            ' zh-CN and any other value keep the English header texts set by the designer.
            Case "zh-CN"
            Case Else

        End Select


        ' The connection is created outside the Try but opened inside it, so a failed Open reaches
        ' the Catch and Finally still runs Close.
        Dim conn As SqlConnection
        conn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim cmd As SqlCommand
        Dim sdr As SqlDataReader
        Dim sSql As String
        Dim CompanyName As String
        CompanyName = ""

        ' Any failure here is swallowed, so the report still builds without a company header.
        Try
            conn.Open()

            sSql = "Select table41_01 from table41"
            cmd = New SqlCommand(sSql, conn)
            ' ExecuteReader runs before any row is read; an error in the query text or on the
            ' server goes straight to the Catch.
            sdr = cmd.ExecuteReader()

            ' Only the first row of table41 is read. If the table is empty, the name stays empty
            ' and the top margin is hidden.
            If sdr.Read() Then
                ' A DBNull value becomes an empty string through ToString, so it takes the same
                ' hide branch as an empty table.
                CompanyName = sdr(0).ToString
            End If
            ' The reader is closed before the branch so the Return path does not leave it open on
            ' the connection.
            sdr.Close()

            ' An empty company name hides the whole top margin band, so the print date in
            ' xrPageInfo1 disappears along with the name. The Return still passes through Finally,
            ' so the connection is closed.
            If CompanyName = "" Then
                Me.TopMargin.Visible = False
                Return
            Else
                ' Visible is set in both branches, so the margin state depends only on this read
                ' and not on the designer default.
                Me.TopMargin.Visible = True
                Me.lblHeaderCompanyName.Text = CompanyName
            End If
        Catch ex As Exception
            ' A failed open or query hides the margin just as an empty name does;
            ' lblHeaderCompanyName keeps its designer text but is never seen.
            Me.TopMargin.Visible = False
        Finally
            conn.Close()
        End Try

    End Sub

    'XtraReport overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only when disposing is True; the base Dispose runs in both
        ' cases.
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Designer
    'It can be modified using the Designer.  Do not modify it using the code editor.
    Private WithEvents ReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
    Friend WithEvents xrPageInfo1 As DevExpress.XtraReports.UI.XRPageInfo
    Friend WithEvents xrLabel1 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrTable1 As DevExpress.XtraReports.UI.XRTable
    Private WithEvents xrTableRow1 As DevExpress.XtraReports.UI.XRTableRow
    Private WithEvents xrTableCell1 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell2 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell3 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell4 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell5 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell6 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell7 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell8 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell9 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTable2 As DevExpress.XtraReports.UI.XRTable
    Private WithEvents xrTableRow2 As DevExpress.XtraReports.UI.XRTableRow
    Private WithEvents dfTZNO As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfSUN As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfMON As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfTUE As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfWED As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfTHU As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfFRI As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfSAT As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfDesc As DevExpress.XtraReports.UI.XRTableCell
    ''' <summary>
    ''' Holds xrPageInfo1 and lblHeaderCompanyName, so toggling its Visible in the constructor shows
    ''' or hides both together.
    ''' </summary>
    Private WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand
    Friend WithEvents lblHeaderCompanyName As DevExpress.XtraReports.UI.XRLabel
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resourceFileName As String = "TimeZone.resx"
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand
        Me.xrTable2 = New DevExpress.XtraReports.UI.XRTable
        Me.xrTableRow2 = New DevExpress.XtraReports.UI.XRTableRow
        Me.dfTZNO = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfSUN = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfMON = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfTUE = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfWED = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfTHU = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfFRI = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfSAT = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfDesc = New DevExpress.XtraReports.UI.XRTableCell
        Me.PageHeader = New DevExpress.XtraReports.UI.PageHeaderBand
        Me.xrTable1 = New DevExpress.XtraReports.UI.XRTable
        Me.xrTableRow1 = New DevExpress.XtraReports.UI.XRTableRow
        Me.xrTableCell1 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell2 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell3 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell5 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell4 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell6 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell7 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell8 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell9 = New DevExpress.XtraReports.UI.XRTableCell
        Me.PageFooter = New DevExpress.XtraReports.UI.PageFooterBand
        Me.ReportHeader = New DevExpress.XtraReports.UI.ReportHeaderBand
        Me.xrLabel1 = New DevExpress.XtraReports.UI.XRLabel
        Me.xrPageInfo1 = New DevExpress.XtraReports.UI.XRPageInfo
        Me.TopMargin = New DevExpress.XtraReports.UI.TopMarginBand
        Me.lblHeaderCompanyName = New DevExpress.XtraReports.UI.XRLabel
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
        Me.xrTable2.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom
        Me.xrTable2.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTable2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.xrTable2.Location = New System.Drawing.Point(8, 0)
        Me.xrTable2.Name = "xrTable2"
        Me.xrTable2.ParentStyleUsing.UseBorders = False
        Me.xrTable2.ParentStyleUsing.UseFont = False
        Me.xrTable2.ParentStyleUsing.UseForeColor = False
        Me.xrTable2.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.xrTableRow2})
        Me.xrTable2.Size = New System.Drawing.Size(733, 25)
        '
        'xrTableRow2
        '
        Me.xrTableRow2.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.dfTZNO, Me.dfSUN, Me.dfMON, Me.dfTUE, Me.dfWED, Me.dfTHU, Me.dfFRI, Me.dfSAT, Me.dfDesc})
        Me.xrTableRow2.Name = "xrTableRow2"
        Me.xrTableRow2.Size = New System.Drawing.Size(733, 25)
        '
        'dfTZNO
        '
        Me.dfTZNO.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.dfTZNO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.dfTZNO.Location = New System.Drawing.Point(0, 0)
        Me.dfTZNO.Name = "dfTZNO"
        Me.dfTZNO.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfTZNO.ParentStyleUsing.UseFont = False
        Me.dfTZNO.ParentStyleUsing.UseForeColor = False
        Me.dfTZNO.Size = New System.Drawing.Size(69, 25)
        '
        'dfSUN
        '
        Me.dfSUN.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.dfSUN.Location = New System.Drawing.Point(69, 0)
        Me.dfSUN.Name = "dfSUN"
        Me.dfSUN.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfSUN.ParentStyleUsing.UseFont = False
        Me.dfSUN.Size = New System.Drawing.Size(58, 25)
        Me.dfSUN.Text = "SUN"
        Me.dfSUN.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'dfMON
        '
        Me.dfMON.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.dfMON.Location = New System.Drawing.Point(127, 0)
        Me.dfMON.Name = "dfMON"
        Me.dfMON.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfMON.ParentStyleUsing.UseFont = False
        Me.dfMON.Size = New System.Drawing.Size(58, 25)
        Me.dfMON.Text = "MON"
        Me.dfMON.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'dfTUE
        '
        Me.dfTUE.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.dfTUE.Location = New System.Drawing.Point(185, 0)
        Me.dfTUE.Name = "dfTUE"
        Me.dfTUE.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfTUE.ParentStyleUsing.UseFont = False
        Me.dfTUE.Size = New System.Drawing.Size(58, 25)
        Me.dfTUE.Text = "TUE"
        Me.dfTUE.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'dfWED
        '
        Me.dfWED.Location = New System.Drawing.Point(243, 0)
        Me.dfWED.Name = "dfWED"
        Me.dfWED.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfWED.Size = New System.Drawing.Size(58, 25)
        Me.dfWED.Text = "WED"
        Me.dfWED.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'dfTHU
        '
        Me.dfTHU.Location = New System.Drawing.Point(301, 0)
        Me.dfTHU.Name = "dfTHU"
        Me.dfTHU.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfTHU.Size = New System.Drawing.Size(58, 25)
        Me.dfTHU.Text = "THU"
        Me.dfTHU.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'dfFRI
        '
        Me.dfFRI.Location = New System.Drawing.Point(359, 0)
        Me.dfFRI.Name = "dfFRI"
        Me.dfFRI.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfFRI.Size = New System.Drawing.Size(58, 25)
        Me.dfFRI.Text = "FRI"
        Me.dfFRI.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'dfSAT
        '
        Me.dfSAT.Location = New System.Drawing.Point(417, 0)
        Me.dfSAT.Name = "dfSAT"
        Me.dfSAT.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfSAT.Size = New System.Drawing.Size(58, 25)
        Me.dfSAT.Text = "SAT"
        Me.dfSAT.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'dfDesc
        '
        Me.dfDesc.Location = New System.Drawing.Point(475, 0)
        Me.dfDesc.Name = "dfDesc"
        Me.dfDesc.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfDesc.Size = New System.Drawing.Size(258, 25)
        Me.dfDesc.Text = "Description"
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrTable1})
        Me.PageHeader.Height = 33
        Me.PageHeader.Name = "PageHeader"
        '
        'xrTable1
        '
        Me.xrTable1.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom
        Me.xrTable1.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTable1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrTable1.Location = New System.Drawing.Point(8, 8)
        Me.xrTable1.Name = "xrTable1"
        Me.xrTable1.ParentStyleUsing.UseBorders = False
        Me.xrTable1.ParentStyleUsing.UseFont = False
        Me.xrTable1.ParentStyleUsing.UseForeColor = False
        Me.xrTable1.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.xrTableRow1})
        Me.xrTable1.Size = New System.Drawing.Size(733, 25)
        '
        'xrTableRow1
        '
        Me.xrTableRow1.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.xrTableCell1, Me.xrTableCell2, Me.xrTableCell3, Me.xrTableCell5, Me.xrTableCell4, Me.xrTableCell6, Me.xrTableCell7, Me.xrTableCell8, Me.xrTableCell9})
        Me.xrTableRow1.Name = "xrTableRow1"
        Me.xrTableRow1.Size = New System.Drawing.Size(733, 25)
        '
        'xrTableCell1
        '
        Me.xrTableCell1.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrTableCell1.Location = New System.Drawing.Point(0, 0)
        Me.xrTableCell1.Name = "xrTableCell1"
        Me.xrTableCell1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell1.ParentStyleUsing.UseFont = False
        Me.xrTableCell1.ParentStyleUsing.UseForeColor = False
        Me.xrTableCell1.Size = New System.Drawing.Size(69, 25)
        Me.xrTableCell1.Text = "TZ No"
        '
        'xrTableCell2
        '
        Me.xrTableCell2.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell2.Location = New System.Drawing.Point(69, 0)
        Me.xrTableCell2.Name = "xrTableCell2"
        Me.xrTableCell2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell2.ParentStyleUsing.UseFont = False
        Me.xrTableCell2.Size = New System.Drawing.Size(58, 25)
        Me.xrTableCell2.Text = "SUN"
        Me.xrTableCell2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'xrTableCell3
        '
        Me.xrTableCell3.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell3.Location = New System.Drawing.Point(127, 0)
        Me.xrTableCell3.Name = "xrTableCell3"
        Me.xrTableCell3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell3.ParentStyleUsing.UseFont = False
        Me.xrTableCell3.Size = New System.Drawing.Size(58, 25)
        Me.xrTableCell3.Text = "MON"
        Me.xrTableCell3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'xrTableCell5
        '
        Me.xrTableCell5.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell5.Location = New System.Drawing.Point(185, 0)
        Me.xrTableCell5.Name = "xrTableCell5"
        Me.xrTableCell5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell5.ParentStyleUsing.UseFont = False
        Me.xrTableCell5.Size = New System.Drawing.Size(57, 25)
        Me.xrTableCell5.Text = "TUE"
        Me.xrTableCell5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'xrTableCell4
        '
        Me.xrTableCell4.Location = New System.Drawing.Point(242, 0)
        Me.xrTableCell4.Name = "xrTableCell4"
        Me.xrTableCell4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell4.Size = New System.Drawing.Size(59, 25)
        Me.xrTableCell4.Text = "WED"
        Me.xrTableCell4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'xrTableCell6
        '
        Me.xrTableCell6.Location = New System.Drawing.Point(301, 0)
        Me.xrTableCell6.Name = "xrTableCell6"
        Me.xrTableCell6.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell6.Size = New System.Drawing.Size(58, 25)
        Me.xrTableCell6.Text = "THU"
        Me.xrTableCell6.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'xrTableCell7
        '
        Me.xrTableCell7.Location = New System.Drawing.Point(359, 0)
        Me.xrTableCell7.Name = "xrTableCell7"
        Me.xrTableCell7.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell7.Size = New System.Drawing.Size(58, 25)
        Me.xrTableCell7.Text = "FRI"
        Me.xrTableCell7.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'xrTableCell8
        '
        Me.xrTableCell8.Location = New System.Drawing.Point(417, 0)
        Me.xrTableCell8.Name = "xrTableCell8"
        Me.xrTableCell8.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell8.Size = New System.Drawing.Size(58, 25)
        Me.xrTableCell8.Text = "SAT"
        Me.xrTableCell8.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'xrTableCell9
        '
        Me.xrTableCell9.Location = New System.Drawing.Point(475, 0)
        Me.xrTableCell9.Name = "xrTableCell9"
        Me.xrTableCell9.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell9.Size = New System.Drawing.Size(258, 25)
        Me.xrTableCell9.Text = "Description"
        '
        'PageFooter
        '
        Me.PageFooter.Height = 30
        Me.PageFooter.Name = "PageFooter"
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrLabel1})
        Me.ReportHeader.Height = 44
        Me.ReportHeader.Name = "ReportHeader"
        '
        'xrLabel1
        '
        Me.xrLabel1.CanShrink = True
        Me.xrLabel1.Font = New System.Drawing.Font("Tahoma", 18.0!)
        Me.xrLabel1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrLabel1.Location = New System.Drawing.Point(8, 8)
        Me.xrLabel1.Name = "xrLabel1"
        Me.xrLabel1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel1.ParentStyleUsing.UseFont = False
        Me.xrLabel1.ParentStyleUsing.UseForeColor = False
        Me.xrLabel1.Size = New System.Drawing.Size(733, 33)
        Me.xrLabel1.Text = "Time Zone Report"
        Me.xrLabel1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrPageInfo1
        '
        Me.xrPageInfo1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.xrPageInfo1.Location = New System.Drawing.Point(533, 0)
        Me.xrPageInfo1.Name = "xrPageInfo1"
        Me.xrPageInfo1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrPageInfo1.PageInfo = DevExpress.XtraPrinting.PageInfo.DateTime
        Me.xrPageInfo1.ParentStyleUsing.UseFont = False
        Me.xrPageInfo1.Size = New System.Drawing.Size(200, 17)
        Me.xrPageInfo1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'TopMargin
        '
        Me.TopMargin.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrPageInfo1, Me.lblHeaderCompanyName})
        Me.TopMargin.Height = 58
        Me.TopMargin.Name = "TopMargin"
        '
        'lblHeaderCompanyName
        '
        Me.lblHeaderCompanyName.CanShrink = True
        Me.lblHeaderCompanyName.Font = New System.Drawing.Font("Tahoma", 18.0!)
        Me.lblHeaderCompanyName.Location = New System.Drawing.Point(8, 25)
        Me.lblHeaderCompanyName.Name = "lblHeaderCompanyName"
        Me.lblHeaderCompanyName.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblHeaderCompanyName.ParentStyleUsing.UseFont = False
        Me.lblHeaderCompanyName.ParentStyleUsing.UseForeColor = False
        Me.lblHeaderCompanyName.Size = New System.Drawing.Size(733, 33)
        Me.lblHeaderCompanyName.Text = "MINONO"
        Me.lblHeaderCompanyName.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'TimeZone
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.PageHeader, Me.PageFooter, Me.ReportHeader, Me.TopMargin})
        Me.Margins = New System.Drawing.Printing.Margins(100, 0, 58, 100)
        CType(Me.xrTable2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xrTable1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents PageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    Friend WithEvents PageFooter As DevExpress.XtraReports.UI.PageFooterBand

#End Region

    ''' <summary>
    ''' The sender is dfDesc. Setting its text overrides the bound value for the current row only.
    ''' </summary>
    Private Sub dfDesc_BeforePrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles dfDesc.BeforePrint
        Try
            Dim gDesc As String

            ' Only the two exact English standard descriptions are translated. Any other
            ' description prints as stored. If the value cannot be converted to String, for
            ' example DBNull, the exception is swallowed and the bound text prints unchanged.
            Select Case gLang

                Case "pt-BR"
                    ' GetCurrentColumnValue returns the Descr value of the row being printed as
                    ' Object, and the assignment converts it to String.
                    gDesc = Me.GetCurrentColumnValue("Descr")
                    If gDesc = "No Access Time Zone" Then
                        ' sender is typed Object, so .text is resolved by late binding at run time
                        ' on the XRTableCell.
                        sender.text = "Acesso Nao Permitido"
                    ElseIf gDesc = "Free Access Time Zone" Then
                        sender.text = "Acesso Livre 24 Hs"
                    End If

                ' Returns before the row is read, so zh-CN descriptions always print exactly as
                ' bound.
                Case "zh-CN"
                    Exit Sub

                Case "es-ES"
                    gDesc = Me.GetCurrentColumnValue("Descr")

                    If gDesc = "No Access Time Zone" Then
                        sender.text = "Sin acceso"
                    ElseIf gDesc = "Free Access Time Zone" Then
                        sender.text = "Pleno acceso"
                    End If

                Case Else

            End Select


        Catch ex As Exception
        End Try
    End Sub
End Class
