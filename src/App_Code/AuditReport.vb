Imports System.ComponentModel
Imports System.Drawing
Imports DevExpress.XtraReports.UI

''' <summary>
''' Landscape 1100 by 850 report: a page header with title, print date and time, page number and
''' column headings, and a detail band with one row per record of the bound data.
''' </summary>
Public Class AuditReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    ''' <summary>
    ''' Prints the current date and time at the top right of each page header.
    ''' </summary>
    Friend WithEvents xrPageInfo1 As DevExpress.XtraReports.UI.XRPageInfo
    Friend WithEvents lblHeaderCompanyName As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Rule at y 58 that separates the title block from the column headings below it.
    ''' </summary>
    Private WithEvents xrLine1 As DevExpress.XtraReports.UI.XRLine
    Private WithEvents xrLabel1 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrTable1 As DevExpress.XtraReports.UI.XRTable
    Private WithEvents xrTableRow1 As DevExpress.XtraReports.UI.XRTableRow
    Private WithEvents xrTableCell6 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell1 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell2 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell5 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell3 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrLine2 As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' Header cells in xrTable1 and data cells here share offsets and widths (126+160+156+208+300 =
    ''' 950), so resize both together.
    ''' </summary>
    Private WithEvents xrTable2 As DevExpress.XtraReports.UI.XRTable
    Private WithEvents xrTableRow2 As DevExpress.XtraReports.UI.XRTableRow
    Private WithEvents dfDate As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfMachine As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfUser As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfEvent As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfDesc As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand
    ''' <summary>
    ''' Prints the page number at x 858; xrLabel1 ends at 758 + 92 = 850, just left of it, and
    ''' serves as its caption.
    ''' </summary>
    Private WithEvents xrPageInfo4 As DevExpress.XtraReports.UI.XRPageInfo

    'Required by the Report Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' This constructor shows only the layout with English headings and binds no data.
    ''' </summary>
    Public Sub New()
        Me.InitializeComponent()
    End Sub

    ''' <summary>
    ''' Binds each data cell to one column of aInfo, then overwrites the header texts when aLang is
    ''' pt-BR or es-ES.
    ''' </summary>
    Public Sub New(ByVal aInfo As DataSet, ByVal aLang As String)
        ' InitializeComponent must run first because it creates the cells; binding before it would
        ' hit Nothing.
        Me.InitializeComponent()
        ' The report's DataSource sets how often the Detail band repeats; the cell bindings below
        ' use the same aInfo, so they follow the same rows.
        Me.DataSource = aInfo

        ' The row date prints as dd-MMM-yyyy HH:mm:ss, on a 24-hour clock.
        Me.dfDate.DataBindings.Add("Text", aInfo, "aDate", "{0:dd-MMM-yyyy HH:mm:ss}")
        ' These field names must match the columns of the supplied data, or the cells stay empty.
        Me.dfMachine.DataBindings.Add("Text", aInfo, "aWorkStation")
        Me.dfUser.DataBindings.Add("Text", aInfo, "aUserID")
        Me.dfEvent.DataBindings.Add("Text", aInfo, "aModule")
        Me.dfDesc.DataBindings.Add("Text", aInfo, "aAction")

        'code language
        Select Case aLang
            ' Any other value, including zh-CN, keeps the English texts set in
            ' InitializeComponent.
            Case "pt-BR"
                ' Only the title, the page caption and the five column headings are translated;
                ' both page info fields are left unchanged.
                lblHeaderCompanyName.Text = "Relatorio Auditoria"
                xrLabel1.Text = "Paginas : "
                xrTableCell6.Text = "Data do Evento"
                xrTableCell1.Text = "IP Maquina"
                xrTableCell2.Text = "Nome Usuario"
                xrTableCell5.Text = "Evento tipo"
                xrTableCell3.Text = "Descricao"
            Case "es-ES"
                lblHeaderCompanyName.Text = "Informe de Auditoría"
                xrLabel1.Text = "Paginas : "
                xrTableCell6.Text = "Auditoría Fecha"
                xrTableCell1.Text = "Nombre del equipo"
                xrTableCell2.Text = "Usuario"
                xrTableCell5.Text = "Tipo de evento"
                xrTableCell3.Text = "Descripción"
            Case "zh-CN"
        End Select
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components is never assigned in this class, so it stays Nothing and only the base
        ' disposal runs.
        If disposing AndAlso (Not components Is Nothing) Then
            components.Dispose()
        End If
        ' Runs whether disposing is True or False, so the base report always releases its own
        ' resources.
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resourceFileName As String = "AuditReport.resx"
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand
        Me.xrTable2 = New DevExpress.XtraReports.UI.XRTable
        Me.xrTableRow2 = New DevExpress.XtraReports.UI.XRTableRow
        Me.dfDate = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfMachine = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfUser = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfEvent = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfDesc = New DevExpress.XtraReports.UI.XRTableCell
        Me.PageHeader = New DevExpress.XtraReports.UI.PageHeaderBand
        Me.xrPageInfo4 = New DevExpress.XtraReports.UI.XRPageInfo
        Me.xrTable1 = New DevExpress.XtraReports.UI.XRTable
        Me.xrTableRow1 = New DevExpress.XtraReports.UI.XRTableRow
        Me.xrTableCell6 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell1 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell2 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell5 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell3 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrLine2 = New DevExpress.XtraReports.UI.XRLine
        Me.xrPageInfo1 = New DevExpress.XtraReports.UI.XRPageInfo
        Me.xrLine1 = New DevExpress.XtraReports.UI.XRLine
        Me.lblHeaderCompanyName = New DevExpress.XtraReports.UI.XRLabel
        Me.xrLabel1 = New DevExpress.XtraReports.UI.XRLabel
        Me.TopMargin = New DevExpress.XtraReports.UI.TopMarginBand
        CType(Me.xrTable2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xrTable1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrTable2})
        Me.Detail.Height = 27
        Me.Detail.Name = "Detail"
        '
        'xrTable2
        '
        Me.xrTable2.Location = New System.Drawing.Point(8, 0)
        Me.xrTable2.Name = "xrTable2"
        Me.xrTable2.ParentStyleUsing.UseFont = False
        Me.xrTable2.ParentStyleUsing.UseForeColor = False
        Me.xrTable2.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.xrTableRow2})
        Me.xrTable2.Size = New System.Drawing.Size(950, 25)
        '
        'xrTableRow2
        '
        Me.xrTableRow2.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.dfDate, Me.dfMachine, Me.dfUser, Me.dfEvent, Me.dfDesc})
        Me.xrTableRow2.Name = "xrTableRow2"
        Me.xrTableRow2.Size = New System.Drawing.Size(950, 25)
        '
        'dfDate
        '
        Me.dfDate.Location = New System.Drawing.Point(0, 0)
        Me.dfDate.Name = "dfDate"
        Me.dfDate.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfDate.ParentStyleUsing.UseFont = False
        Me.dfDate.Size = New System.Drawing.Size(126, 25)
        '
        'dfMachine
        '
        Me.dfMachine.Font = New System.Drawing.Font("Times New Roman", 11.0!)
        Me.dfMachine.Location = New System.Drawing.Point(126, 0)
        Me.dfMachine.Name = "dfMachine"
        Me.dfMachine.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfMachine.ParentStyleUsing.UseFont = False
        Me.dfMachine.ParentStyleUsing.UseForeColor = False
        Me.dfMachine.Size = New System.Drawing.Size(160, 25)
        '
        'dfUser
        '
        Me.dfUser.Font = New System.Drawing.Font("Times New Roman", 11.0!)
        Me.dfUser.Location = New System.Drawing.Point(286, 0)
        Me.dfUser.Name = "dfUser"
        Me.dfUser.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfUser.ParentStyleUsing.UseFont = False
        Me.dfUser.Size = New System.Drawing.Size(156, 25)
        '
        'dfEvent
        '
        Me.dfEvent.Font = New System.Drawing.Font("Times New Roman", 11.0!)
        Me.dfEvent.Location = New System.Drawing.Point(442, 0)
        Me.dfEvent.Name = "dfEvent"
        Me.dfEvent.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfEvent.ParentStyleUsing.UseFont = False
        Me.dfEvent.Size = New System.Drawing.Size(208, 25)
        '
        'dfDesc
        '
        Me.dfDesc.Font = New System.Drawing.Font("Times New Roman", 11.0!)
        Me.dfDesc.Location = New System.Drawing.Point(650, 0)
        Me.dfDesc.Name = "dfDesc"
        Me.dfDesc.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfDesc.ParentStyleUsing.UseFont = False
        Me.dfDesc.Size = New System.Drawing.Size(300, 25)
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrPageInfo4, Me.xrTable1, Me.xrLine2, Me.xrPageInfo1, Me.xrLine1, Me.lblHeaderCompanyName, Me.xrLabel1})
        Me.PageHeader.Height = 111
        Me.PageHeader.Name = "PageHeader"
        '
        'xrPageInfo4
        '
        Me.xrPageInfo4.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.xrPageInfo4.Location = New System.Drawing.Point(858, 25)
        Me.xrPageInfo4.Name = "xrPageInfo4"
        Me.xrPageInfo4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrPageInfo4.PageInfo = DevExpress.XtraPrinting.PageInfo.Number
        Me.xrPageInfo4.ParentStyleUsing.UseFont = False
        Me.xrPageInfo4.Size = New System.Drawing.Size(100, 25)
        '
        'xrTable1
        '
        Me.xrTable1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrTable1.Location = New System.Drawing.Point(8, 75)
        Me.xrTable1.Name = "xrTable1"
        Me.xrTable1.ParentStyleUsing.UseForeColor = False
        Me.xrTable1.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.xrTableRow1})
        Me.xrTable1.Size = New System.Drawing.Size(950, 25)
        '
        'xrTableRow1
        '
        Me.xrTableRow1.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.xrTableCell6, Me.xrTableCell1, Me.xrTableCell2, Me.xrTableCell5, Me.xrTableCell3})
        Me.xrTableRow1.Name = "xrTableRow1"
        Me.xrTableRow1.Size = New System.Drawing.Size(950, 25)
        '
        'xrTableCell6
        '
        Me.xrTableCell6.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell6.Location = New System.Drawing.Point(0, 0)
        Me.xrTableCell6.Name = "xrTableCell6"
        Me.xrTableCell6.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell6.ParentStyleUsing.UseFont = False
        Me.xrTableCell6.Size = New System.Drawing.Size(126, 25)
        Me.xrTableCell6.Text = "Audit Date"
        '
        'xrTableCell1
        '
        Me.xrTableCell1.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrTableCell1.Location = New System.Drawing.Point(126, 0)
        Me.xrTableCell1.Name = "xrTableCell1"
        Me.xrTableCell1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell1.ParentStyleUsing.UseFont = False
        Me.xrTableCell1.ParentStyleUsing.UseForeColor = False
        Me.xrTableCell1.Size = New System.Drawing.Size(160, 25)
        Me.xrTableCell1.Text = "Machine Name"
        '
        'xrTableCell2
        '
        Me.xrTableCell2.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell2.Location = New System.Drawing.Point(286, 0)
        Me.xrTableCell2.Name = "xrTableCell2"
        Me.xrTableCell2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell2.ParentStyleUsing.UseFont = False
        Me.xrTableCell2.Size = New System.Drawing.Size(156, 25)
        Me.xrTableCell2.Text = "User ID"
        '
        'xrTableCell5
        '
        Me.xrTableCell5.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell5.Location = New System.Drawing.Point(442, 0)
        Me.xrTableCell5.Name = "xrTableCell5"
        Me.xrTableCell5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell5.ParentStyleUsing.UseFont = False
        Me.xrTableCell5.Size = New System.Drawing.Size(208, 25)
        Me.xrTableCell5.Text = "Event Type"
        '
        'xrTableCell3
        '
        Me.xrTableCell3.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell3.Location = New System.Drawing.Point(650, 0)
        Me.xrTableCell3.Name = "xrTableCell3"
        Me.xrTableCell3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell3.ParentStyleUsing.UseFont = False
        Me.xrTableCell3.Size = New System.Drawing.Size(300, 25)
        Me.xrTableCell3.Text = "Description"
        '
        'xrLine2
        '
        Me.xrLine2.Location = New System.Drawing.Point(8, 100)
        Me.xrLine2.Name = "xrLine2"
        Me.xrLine2.Size = New System.Drawing.Size(950, 8)
        '
        'xrPageInfo1
        '
        Me.xrPageInfo1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.xrPageInfo1.Location = New System.Drawing.Point(758, 0)
        Me.xrPageInfo1.Name = "xrPageInfo1"
        Me.xrPageInfo1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrPageInfo1.PageInfo = DevExpress.XtraPrinting.PageInfo.DateTime
        Me.xrPageInfo1.ParentStyleUsing.UseFont = False
        Me.xrPageInfo1.Size = New System.Drawing.Size(183, 16)
        Me.xrPageInfo1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'xrLine1
        '
        Me.xrLine1.Location = New System.Drawing.Point(0, 58)
        Me.xrLine1.Name = "xrLine1"
        Me.xrLine1.Size = New System.Drawing.Size(950, 8)
        '
        'lblHeaderCompanyName
        '
        Me.lblHeaderCompanyName.CanShrink = True
        Me.lblHeaderCompanyName.Font = New System.Drawing.Font("Tahoma", 18.0!)
        Me.lblHeaderCompanyName.ForeColor = System.Drawing.SystemColors.Desktop
        Me.lblHeaderCompanyName.Location = New System.Drawing.Point(8, 8)
        Me.lblHeaderCompanyName.Name = "lblHeaderCompanyName"
        Me.lblHeaderCompanyName.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblHeaderCompanyName.ParentStyleUsing.UseFont = False
        Me.lblHeaderCompanyName.ParentStyleUsing.UseForeColor = False
        Me.lblHeaderCompanyName.Size = New System.Drawing.Size(325, 33)
        Me.lblHeaderCompanyName.Text = "AUDIT REPORT"
        '
        'xrLabel1
        '
        Me.xrLabel1.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.xrLabel1.Location = New System.Drawing.Point(758, 25)
        Me.xrLabel1.Name = "xrLabel1"
        Me.xrLabel1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel1.ParentStyleUsing.UseFont = False
        Me.xrLabel1.Size = New System.Drawing.Size(92, 17)
        Me.xrLabel1.Text = "Page No :"
        '
        'TopMargin
        '
        Me.TopMargin.Height = 1
        Me.TopMargin.Name = "TopMargin"
        '
        'AuditReport
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.PageHeader, Me.TopMargin})
        Me.Landscape = True
        Me.Margins = New System.Drawing.Printing.Margins(10, 10, 1, 100)
        Me.PageHeight = 850
        Me.PageWidth = 1100
        CType(Me.xrTable2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xrTable1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    ''' <summary>
    ''' Printed once per data row; height 27 leaves 2 units below the 25-high xrTable2.
    ''' </summary>
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    ''' <summary>
    ''' Height 111 holds the heading table at y 75 to 100 and xrLine2 at 100 to 108.
    ''' </summary>
    Friend WithEvents PageHeader As DevExpress.XtraReports.UI.PageHeaderBand
End Class
