Imports DevExpress.XtraReports.UI
Imports System.Data
Imports System.Data.SqlClient
Imports System.Configuration

''' <summary>
''' Prints time set rows from a caller-supplied DataSet as a bordered table. Each row holds a
''' number, three start and end pairs and a description, under a page header whose cells line up
''' with the detail cells. The data constructor binds each detail cell to a column and switches the
''' title and headings to Portuguese or Spanish. It then reads a company name into the top margin
''' from the database named by the ConnStr setting. The language it receives is kept in gLang, which
''' dfDesc_BeforePrint reads row by row to translate two fixed descriptions. InitializeComponent
''' must run before any binding or text change, since it creates every control these steps touch.
''' </summary>
Public Class TimeSet
    Inherits DevExpress.XtraReports.UI.XtraReport
    Dim gLang As String
    ''' <summary>
    ''' Designer constructor: no bindings, and gLang stays Nothing, so no heading or description is
    ''' translated.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        'This call is required by the Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Builds the report over aInfo, whose rows must carry the columns TSNO, Start01 to End03 and
    ''' Descr, and aLang picks the heading language.
    ''' </summary>
    Public Sub New(ByVal aInfo As DataSet, ByVal aLang As String)
        MyBase.New()

        ' Kept for dfDesc_BeforePrint, which runs per row after this constructor returns.
        gLang = aLang
        'This call is required by the Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Me.DataSource = aInfo
        ' Each cell binds to the same aInfo object that is set as DataSource, so every detail row
        ' shows the values of the row being printed. The designer texts such as "START 01" are
        ' replaced by these bindings.
        dfTsNo.DataBindings.Add("Text", aInfo, "TSNO")
        dfStart1.DataBindings.Add("Text", aInfo, "Start01")
        dfEnd1.DataBindings.Add("Text", aInfo, "End01")
        dfStart2.DataBindings.Add("Text", aInfo, "Start02")
        dfEnd2.DataBindings.Add("Text", aInfo, "End02")
        dfStart3.DataBindings.Add("Text", aInfo, "Start03")
        dfEnd3.DataBindings.Add("Text", aInfo, "End03")
        dfDesc.DataBindings.Add("Text", aInfo, "Descr")

        ' Any other code, zh-CN included, keeps the English designer headings.
        Select Case aLang
            ' Only the title and header cells change here; the detail cells get their text from
            ' the bindings.
            Case "pt-BR"
                xrLabel1.Text = "Relatorio Configuracao de Horario"
                xrTableCell2.Text = "Comeco 01"
                xrTableCell3.Text = "Fim 01"
                ' xrTableCell5 stands before xrTableCell4 in the row, so it holds the second start
                ' heading.
                xrTableCell5.Text = "Comeco 02"
                xrTableCell4.Text = "Fim 02"
                xrTableCell6.Text = "Comeco 03"
                xrTableCell7.Text = "Fim 03"
                xrTableCell9.Text = "Descricao"
            Case "es-ES"
                xrLabel1.Text = "Informe Configuración Horario"
                xrTableCell2.Text = "Inicio 01"
                xrTableCell3.Text = "Fin 01"
                xrTableCell5.Text = "Inicio 02"
                xrTableCell4.Text = "Fin 02"
                xrTableCell6.Text = "Inicio 03"
                xrTableCell7.Text = "Fin 03"
                xrTableCell9.Text = "Descripción"
            Case "zh-CN"

        End Select

        ' Instance of Connection
        Dim objConn As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))

        Dim sCompanyName As String = ""

        Try
            objConn.Open()
            ' Reads a single column of table41 with no filter, so when the table has several rows,
            ' whichever row the reader returns first supplies the name.
            Dim sqlstc As String = "Select table41_01 from table41"
            Dim objCmd As New SqlCommand(sqlstc, objConn)
            Dim Objdr As SqlDataReader = objCmd.ExecuteReader()
            ' Only the first row is used; with no row the name stays empty.
            If Objdr.Read Then
                ' A DBNull value gives an empty string, which also hides the margin.
                sCompanyName = Objdr.Item(0).ToString
            End If
            ' The reader is closed before the margin is set, while the connection stays open until
            ' Finally.
            Objdr.Close()

            ' Any exception before this point hides the margin in the Catch below.
            If sCompanyName = "" Then
                TopMargin.Visible = False
            Else
                TopMargin.Visible = True
                ' Replaces the designer placeholder text. When the name is empty, this label never
                ' shows, because its whole band is hidden.
                lblHeaderCompanyName.Text = sCompanyName
            End If

        Catch ex As Exception
            ' A failed Open, query or read still leaves the report printable, only without the top
            ' margin band.
            TopMargin.Visible = False
        Finally
            ' Runs even when Open failed, since Close on an unopened connection does not throw.
            objConn.Close()
        End Try

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components is disposed only on an explicit Dispose call, not from a finalizer, and base
        ' disposal always follows.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.
    'Do not modify it using the code editor.

    Private WithEvents ReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
    Friend WithEvents xrPageInfo1 As DevExpress.XtraReports.UI.XRPageInfo
    Friend WithEvents xrLabel1 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrTable1 As DevExpress.XtraReports.UI.XRTable
    Private WithEvents xrTableRow1 As DevExpress.XtraReports.UI.XRTableRow
    Private WithEvents xrTableCell1 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell2 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell3 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell5 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell4 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell6 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell7 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell9 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTable2 As DevExpress.XtraReports.UI.XRTable
    Private WithEvents xrTableRow2 As DevExpress.XtraReports.UI.XRTableRow
    ''' <summary>
    ''' Data cells share the header cells' x positions and widths, 58+80+91+80+80+80+80+184 = 733,
    ''' so columns line up under their headings.
    ''' </summary>
    Private WithEvents dfTsNo As DevExpress.XtraReports.UI.XRTableCell
    ''' <summary>
    ''' Each cell's x is the sum of the widths before it. For example, dfEnd2 sits at 309 =
    ''' 58+80+91+80, the same x as its heading xrTableCell4.
    ''' </summary>
    Private WithEvents dfStart1 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfEnd1 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfStart2 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfEnd2 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfStart3 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfEnd3 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfDesc As DevExpress.XtraReports.UI.XRTableCell
    ''' <summary>
    ''' This band holds both the printed date and time (xrPageInfo1) and the company name. Hiding it
    ''' for an empty name therefore also drops the date.
    ''' </summary>
    Private WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand
    Friend WithEvents lblHeaderCompanyName As DevExpress.XtraReports.UI.XRLabel
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resourceFileName As String = "TimeSet.resx"
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand
        Me.xrTable2 = New DevExpress.XtraReports.UI.XRTable
        Me.xrTableRow2 = New DevExpress.XtraReports.UI.XRTableRow
        Me.dfTsNo = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfStart1 = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfEnd1 = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfStart2 = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfEnd2 = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfStart3 = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfEnd3 = New DevExpress.XtraReports.UI.XRTableCell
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
        Me.xrTable2.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.xrTable2.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTable2.Location = New System.Drawing.Point(0, 0)
        Me.xrTable2.Name = "xrTable2"
        Me.xrTable2.ParentStyleUsing.UseBorders = False
        Me.xrTable2.ParentStyleUsing.UseFont = False
        Me.xrTable2.ParentStyleUsing.UseForeColor = False
        Me.xrTable2.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.xrTableRow2})
        Me.xrTable2.Size = New System.Drawing.Size(733, 25)
        '
        'xrTableRow2
        '
        Me.xrTableRow2.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.dfTsNo, Me.dfStart1, Me.dfEnd1, Me.dfStart2, Me.dfEnd2, Me.dfStart3, Me.dfEnd3, Me.dfDesc})
        Me.xrTableRow2.Name = "xrTableRow2"
        Me.xrTableRow2.Size = New System.Drawing.Size(733, 25)
        '
        'dfTsNo
        '
        Me.dfTsNo.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.dfTsNo.Location = New System.Drawing.Point(0, 0)
        Me.dfTsNo.Name = "dfTsNo"
        Me.dfTsNo.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfTsNo.ParentStyleUsing.UseFont = False
        Me.dfTsNo.ParentStyleUsing.UseForeColor = False
        Me.dfTsNo.Size = New System.Drawing.Size(58, 25)
        Me.dfTsNo.Text = "TS No"
        '
        'dfStart1
        '
        Me.dfStart1.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.dfStart1.Location = New System.Drawing.Point(58, 0)
        Me.dfStart1.Name = "dfStart1"
        Me.dfStart1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfStart1.ParentStyleUsing.UseFont = False
        Me.dfStart1.Size = New System.Drawing.Size(80, 25)
        Me.dfStart1.Text = "START 01"
        Me.dfStart1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'dfEnd1
        '
        Me.dfEnd1.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.dfEnd1.Location = New System.Drawing.Point(138, 0)
        Me.dfEnd1.Name = "dfEnd1"
        Me.dfEnd1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfEnd1.ParentStyleUsing.UseFont = False
        Me.dfEnd1.Size = New System.Drawing.Size(91, 25)
        Me.dfEnd1.Text = "END 01"
        Me.dfEnd1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'dfStart2
        '
        Me.dfStart2.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.dfStart2.Location = New System.Drawing.Point(229, 0)
        Me.dfStart2.Name = "dfStart2"
        Me.dfStart2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfStart2.ParentStyleUsing.UseFont = False
        Me.dfStart2.Size = New System.Drawing.Size(80, 25)
        Me.dfStart2.Text = "START 02"
        Me.dfStart2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'dfEnd2
        '
        Me.dfEnd2.Location = New System.Drawing.Point(309, 0)
        Me.dfEnd2.Name = "dfEnd2"
        Me.dfEnd2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfEnd2.Size = New System.Drawing.Size(80, 25)
        Me.dfEnd2.Text = "END 02"
        Me.dfEnd2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'dfStart3
        '
        Me.dfStart3.Location = New System.Drawing.Point(389, 0)
        Me.dfStart3.Name = "dfStart3"
        Me.dfStart3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfStart3.Size = New System.Drawing.Size(80, 25)
        Me.dfStart3.Text = "START 03"
        Me.dfStart3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'dfEnd3
        '
        Me.dfEnd3.Location = New System.Drawing.Point(469, 0)
        Me.dfEnd3.Name = "dfEnd3"
        Me.dfEnd3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfEnd3.Size = New System.Drawing.Size(80, 25)
        Me.dfEnd3.Text = "END 03"
        Me.dfEnd3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'dfDesc
        '
        Me.dfDesc.Location = New System.Drawing.Point(549, 0)
        Me.dfDesc.Name = "dfDesc"
        Me.dfDesc.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfDesc.Size = New System.Drawing.Size(184, 25)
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
        Me.xrTable1.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.xrTable1.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTable1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrTable1.Location = New System.Drawing.Point(0, 8)
        Me.xrTable1.Name = "xrTable1"
        Me.xrTable1.ParentStyleUsing.UseBorders = False
        Me.xrTable1.ParentStyleUsing.UseFont = False
        Me.xrTable1.ParentStyleUsing.UseForeColor = False
        Me.xrTable1.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.xrTableRow1})
        Me.xrTable1.Size = New System.Drawing.Size(733, 25)
        '
        'xrTableRow1
        '
        Me.xrTableRow1.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.xrTableCell1, Me.xrTableCell2, Me.xrTableCell3, Me.xrTableCell5, Me.xrTableCell4, Me.xrTableCell6, Me.xrTableCell7, Me.xrTableCell9})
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
        Me.xrTableCell1.Size = New System.Drawing.Size(58, 25)
        Me.xrTableCell1.Text = "TS No"
        '
        'xrTableCell2
        '
        Me.xrTableCell2.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell2.Location = New System.Drawing.Point(58, 0)
        Me.xrTableCell2.Name = "xrTableCell2"
        Me.xrTableCell2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell2.ParentStyleUsing.UseFont = False
        Me.xrTableCell2.Size = New System.Drawing.Size(80, 25)
        Me.xrTableCell2.Text = "START 01"
        Me.xrTableCell2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'xrTableCell3
        '
        Me.xrTableCell3.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell3.Location = New System.Drawing.Point(138, 0)
        Me.xrTableCell3.Name = "xrTableCell3"
        Me.xrTableCell3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell3.ParentStyleUsing.UseFont = False
        Me.xrTableCell3.Size = New System.Drawing.Size(91, 25)
        Me.xrTableCell3.Text = "END 01"
        Me.xrTableCell3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'xrTableCell5
        '
        Me.xrTableCell5.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell5.Location = New System.Drawing.Point(229, 0)
        Me.xrTableCell5.Name = "xrTableCell5"
        Me.xrTableCell5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell5.ParentStyleUsing.UseFont = False
        Me.xrTableCell5.Size = New System.Drawing.Size(80, 25)
        Me.xrTableCell5.Text = "START 02"
        Me.xrTableCell5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'xrTableCell4
        '
        Me.xrTableCell4.Location = New System.Drawing.Point(309, 0)
        Me.xrTableCell4.Name = "xrTableCell4"
        Me.xrTableCell4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell4.Size = New System.Drawing.Size(80, 25)
        Me.xrTableCell4.Text = "END 02"
        Me.xrTableCell4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'xrTableCell6
        '
        Me.xrTableCell6.Location = New System.Drawing.Point(389, 0)
        Me.xrTableCell6.Name = "xrTableCell6"
        Me.xrTableCell6.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell6.Size = New System.Drawing.Size(80, 25)
        Me.xrTableCell6.Text = "START 03"
        Me.xrTableCell6.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'xrTableCell7
        '
        Me.xrTableCell7.Location = New System.Drawing.Point(469, 0)
        Me.xrTableCell7.Name = "xrTableCell7"
        Me.xrTableCell7.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell7.Size = New System.Drawing.Size(80, 25)
        Me.xrTableCell7.Text = "END 03"
        Me.xrTableCell7.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'xrTableCell9
        '
        Me.xrTableCell9.Location = New System.Drawing.Point(549, 0)
        Me.xrTableCell9.Name = "xrTableCell9"
        Me.xrTableCell9.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell9.Size = New System.Drawing.Size(184, 25)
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
        Me.ReportHeader.Height = 41
        Me.ReportHeader.Name = "ReportHeader"
        '
        'xrLabel1
        '
        Me.xrLabel1.CanShrink = True
        Me.xrLabel1.Font = New System.Drawing.Font("Tahoma", 18.0!)
        Me.xrLabel1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrLabel1.Location = New System.Drawing.Point(8, 0)
        Me.xrLabel1.Name = "xrLabel1"
        Me.xrLabel1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel1.ParentStyleUsing.UseFont = False
        Me.xrLabel1.ParentStyleUsing.UseForeColor = False
        Me.xrLabel1.Size = New System.Drawing.Size(725, 33)
        Me.xrLabel1.Text = "Time Set Report"
        Me.xrLabel1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrPageInfo1
        '
        Me.xrPageInfo1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.xrPageInfo1.Location = New System.Drawing.Point(467, 0)
        Me.xrPageInfo1.Name = "xrPageInfo1"
        Me.xrPageInfo1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrPageInfo1.PageInfo = DevExpress.XtraPrinting.PageInfo.DateTime
        Me.xrPageInfo1.ParentStyleUsing.UseFont = False
        Me.xrPageInfo1.Size = New System.Drawing.Size(278, 16)
        Me.xrPageInfo1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'TopMargin
        '
        Me.TopMargin.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrPageInfo1, Me.lblHeaderCompanyName})
        Me.TopMargin.Height = 50
        Me.TopMargin.Name = "TopMargin"
        '
        'lblHeaderCompanyName
        '
        Me.lblHeaderCompanyName.CanShrink = True
        Me.lblHeaderCompanyName.Font = New System.Drawing.Font("Tahoma", 18.0!)
        Me.lblHeaderCompanyName.Location = New System.Drawing.Point(8, 17)
        Me.lblHeaderCompanyName.Name = "lblHeaderCompanyName"
        Me.lblHeaderCompanyName.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblHeaderCompanyName.ParentStyleUsing.UseFont = False
        Me.lblHeaderCompanyName.ParentStyleUsing.UseForeColor = False
        Me.lblHeaderCompanyName.Size = New System.Drawing.Size(725, 33)
        Me.lblHeaderCompanyName.Text = "MINONO"
        Me.lblHeaderCompanyName.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'TimeSet
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.PageHeader, Me.PageFooter, Me.ReportHeader, Me.TopMargin})
        Me.Margins = New System.Drawing.Printing.Margins(100, 0, 50, 100)
        CType(Me.xrTable2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xrTable1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents PageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    Friend WithEvents PageFooter As DevExpress.XtraReports.UI.PageFooterBand

    ''' <summary>
    ''' Runs once per detail row, after binding has set the cell text, so the replacement overrides
    ''' it.
    ''' </summary>
    Private Sub dfDesc_BeforePrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles dfDesc.BeforePrint
        ' With an empty Catch, any failure leaves the bound text in place. A DBNull Descr, for
        ' example, fails the conversion to String and ends up there.
        Try
            ' gLang is Nothing under the designer constructor and matches no case, so the bound
            ' text is kept.
            Select Case gLang
                Case "pt-BR"
                    Dim mDescr As String
                    mDescr = GetCurrentColumnValue("Descr")
                    ' Only these two exact English texts are translated; any other description
                    ' prints as stored.
                    If mDescr = "No Access Time Set" Then
                        ' sender is dfDesc itself, and its text is set through late binding on
                        ' Object.
                        sender.text = "Config Horario Acesso Negado"
                    ElseIf mDescr = "Free Access Time Set" Then
                        sender.text = "Config Horario Acesso Livre"
                    End If
                Case "es-ES"
                    Dim mDescr As String
                    mDescr = GetCurrentColumnValue("Descr")
                    If mDescr = "No Access Time Set" Then
                        sender.text = "Sin Acceso"
                    ElseIf mDescr = "Free Access Time Set" Then
                        sender.text = "Pleno Acceso"
                    End If
                ' zh-CN descriptions print untranslated, the same as any language not listed.
                Case "zh-CN"
            End Select
        Catch ex As Exception
        End Try
    End Sub

End Class
