Imports Microsoft.VisualBasic
Imports System
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Printing
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI
Imports System.Data

''' <summary>
''' Builds a DevExpress report of leave records with three bands. The report header shows a title,
''' the report name and a date range. The page header shows four column headings. The detail band
''' repeats one four-cell row per record. InitializeComponent creates every band and control with
''' English text and placeholder dates. The data constructor then overwrites the date labels, binds
''' the detail cells to DataSet columns and, for one language code, replaces the headings, so
''' InitializeComponent must run first.
''' </summary>
Public Class LeaveReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    Friend WithEvents lblTitle As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents ReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
    Friend WithEvents xrLabel1 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrLabel2 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblDateFrom As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrLabel3 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblDateTo As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrTable1 As DevExpress.XtraReports.UI.XRTable
    Private WithEvents xrTableRow1 As DevExpress.XtraReports.UI.XRTableRow
    Private WithEvents xrTableCell1 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell2 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell3 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell4 As DevExpress.XtraReports.UI.XRTableCell
    ''' <summary>
    ''' Detail cells line up under header cells only while both tables keep widths 175+183+100+142 =
    ''' 600, so resize both together.
    ''' </summary>
    Private WithEvents xrTable2 As DevExpress.XtraReports.UI.XRTable
    Private WithEvents xrTableRow2 As DevExpress.XtraReports.UI.XRTableRow
    ''' <summary>
    ''' Each detail cell starts at the same x offset as its header cell: 0, 175, 175+183 = 358 and
    ''' 358+100 = 458.
    ''' </summary>
    Private WithEvents drName As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents drEmpID As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents drNoOfLeave As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents drLeaveType As DevExpress.XtraReports.UI.XRTableCell

    ''' <summary>
    ''' Keeps the designer placeholders, "11/11/1111" for both dates and no data binding.
    ''' </summary>
    Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Shows the two date strings exactly as passed, with no parsing or reformatting. Only "pt-BR"
    ''' replaces the headings; any other aLang keeps the English designer text.
    ''' </summary>
    Sub New(ByVal aInfo As DataSet, ByVal datefrom As String, ByVal dateto As String, ByVal aLang As String)
        InitializeComponent()
        Me.lblDateFrom.Text = datefrom
        Me.lblDateTo.Text = dateto

        ' The report walks this source to repeat the detail band, while the bindings below name
        ' the same aInfo object, so the band and its cells read the same rows.
        Me.DataSource = aInfo
        ' These column names must exist in the data source or binding fails: the leave type text
        ' comes from LateReasonDescription, not a column named for leave.
        Me.drName.DataBindings.Add("Text", aInfo, "Name")
        Me.drEmpID.DataBindings.Add("Text", aInfo, "EmpNo")
        Me.drNoOfLeave.DataBindings.Add("Text", aInfo, "NoOfLeave")
        Me.drLeaveType.DataBindings.Add("Text", aInfo, "LateReasonDescription")

        ' Only headings and titles change here; the dates and bound values print the same in every
        ' language.
        Select Case aLang
            Case "pt-BR"
                Me.xrLabel2.Text = "Data de : "
                Me.xrLabel3.Text = "Para :"
                Me.lblTitle.Text = "Sistema de Acesso"
                Me.xrLabel1.Text = "Relatorio de Ausencias"
                Me.xrTableCell1.Text = "Nome"
                Me.xrTableCell2.Text = "ID no Usuario"
                Me.xrTableCell3.Text = "Nr. da Ausencia"
                Me.xrTableCell4.Text = "Tipo de Ausencia"
            Case "zh-CN"

        End Select

    End Sub

    <DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing until the designer adds a container, hence the check.
        If disposing AndAlso Not components Is Nothing Then
            components.Dispose()
        End If
        ' The base dispose runs on both paths, after any owned components are released.
        MyBase.Dispose(disposing)
    End Sub

#Region " Designer generated code "

    ''' <summary>
    ''' Bands.AddRange attaches these bands: the page header repeats its headings on every page,
    ''' while the report header prints once at the start.
    ''' </summary>
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents PageHeader As DevExpress.XtraReports.UI.PageHeaderBand

    Private components As System.ComponentModel.IContainer

    <DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resourceFileName As String = "LeaveReport.resx"
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand()
        Me.xrTable2 = New DevExpress.XtraReports.UI.XRTable()
        Me.xrTableRow2 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.drName = New DevExpress.XtraReports.UI.XRTableCell()
        Me.drEmpID = New DevExpress.XtraReports.UI.XRTableCell()
        Me.drNoOfLeave = New DevExpress.XtraReports.UI.XRTableCell()
        Me.drLeaveType = New DevExpress.XtraReports.UI.XRTableCell()
        Me.PageHeader = New DevExpress.XtraReports.UI.PageHeaderBand()
        Me.xrTable1 = New DevExpress.XtraReports.UI.XRTable()
        Me.xrTableRow1 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.xrTableCell1 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell2 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell3 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell4 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.lblTitle = New DevExpress.XtraReports.UI.XRLabel()
        Me.ReportHeader = New DevExpress.XtraReports.UI.ReportHeaderBand()
        Me.xrLabel2 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblDateFrom = New DevExpress.XtraReports.UI.XRLabel()
        Me.xrLabel3 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblDateTo = New DevExpress.XtraReports.UI.XRLabel()
        Me.xrLabel1 = New DevExpress.XtraReports.UI.XRLabel()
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
        Me.xrTable2.Location = New System.Drawing.Point(17, 0)
        Me.xrTable2.Name = "xrTable2"
        Me.xrTable2.ParentStyleUsing.UseFont = False
        Me.xrTable2.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.xrTableRow2})
        Me.xrTable2.Size = New System.Drawing.Size(600, 25)
        '
        'xrTableRow2
        '
        Me.xrTableRow2.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.drName, Me.drEmpID, Me.drNoOfLeave, Me.drLeaveType})
        Me.xrTableRow2.Name = "xrTableRow2"
        Me.xrTableRow2.Size = New System.Drawing.Size(600, 25)
        '
        'drName
        '
        Me.drName.Location = New System.Drawing.Point(0, 0)
        Me.drName.Name = "drName"
        Me.drName.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.drName.Size = New System.Drawing.Size(175, 25)
        '
        'drEmpID
        '
        Me.drEmpID.Location = New System.Drawing.Point(175, 0)
        Me.drEmpID.Name = "drEmpID"
        Me.drEmpID.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.drEmpID.Size = New System.Drawing.Size(183, 25)
        '
        'drNoOfLeave
        '
        Me.drNoOfLeave.Location = New System.Drawing.Point(358, 0)
        Me.drNoOfLeave.Name = "drNoOfLeave"
        Me.drNoOfLeave.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.drNoOfLeave.Size = New System.Drawing.Size(100, 25)
        Me.drNoOfLeave.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'drLeaveType
        '
        Me.drLeaveType.Location = New System.Drawing.Point(458, 0)
        Me.drLeaveType.Name = "drLeaveType"
        Me.drLeaveType.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.drLeaveType.Size = New System.Drawing.Size(142, 25)
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrTable1})
        Me.PageHeader.Height = 33
        Me.PageHeader.Name = "PageHeader"
        '
        'xrTable1
        '
        Me.xrTable1.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.xrTable1.Location = New System.Drawing.Point(17, 8)
        Me.xrTable1.Name = "xrTable1"
        Me.xrTable1.ParentStyleUsing.UseFont = False
        Me.xrTable1.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.xrTableRow1})
        Me.xrTable1.Size = New System.Drawing.Size(600, 25)
        '
        'xrTableRow1
        '
        Me.xrTableRow1.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.xrTableCell1, Me.xrTableCell2, Me.xrTableCell3, Me.xrTableCell4})
        Me.xrTableRow1.Name = "xrTableRow1"
        Me.xrTableRow1.Size = New System.Drawing.Size(600, 25)
        '
        'xrTableCell1
        '
        Me.xrTableCell1.Location = New System.Drawing.Point(0, 0)
        Me.xrTableCell1.Name = "xrTableCell1"
        Me.xrTableCell1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell1.Size = New System.Drawing.Size(175, 25)
        Me.xrTableCell1.Text = "Name"
        '
        'xrTableCell2
        '
        Me.xrTableCell2.Location = New System.Drawing.Point(175, 0)
        Me.xrTableCell2.Name = "xrTableCell2"
        Me.xrTableCell2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell2.Size = New System.Drawing.Size(183, 25)
        Me.xrTableCell2.Text = "Employee ID"
        '
        'xrTableCell3
        '
        Me.xrTableCell3.Location = New System.Drawing.Point(358, 0)
        Me.xrTableCell3.Name = "xrTableCell3"
        Me.xrTableCell3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell3.Size = New System.Drawing.Size(100, 25)
        Me.xrTableCell3.Text = "No. Of Leave"
        '
        'xrTableCell4
        '
        Me.xrTableCell4.Location = New System.Drawing.Point(458, 0)
        Me.xrTableCell4.Name = "xrTableCell4"
        Me.xrTableCell4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell4.Size = New System.Drawing.Size(142, 25)
        Me.xrTableCell4.Text = "Leave Type"
        '
        'lblTitle
        '
        Me.lblTitle.CanShrink = True
        Me.lblTitle.Font = New System.Drawing.Font("Tahoma", 15.0!)
        Me.lblTitle.ForeColor = System.Drawing.SystemColors.Desktop
        Me.lblTitle.Location = New System.Drawing.Point(17, 8)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblTitle.ParentStyleUsing.UseFont = False
        Me.lblTitle.ParentStyleUsing.UseForeColor = False
        Me.lblTitle.Size = New System.Drawing.Size(600, 33)
        Me.lblTitle.Text = "Door Access Management System"
        Me.lblTitle.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrLabel2, Me.lblDateFrom, Me.xrLabel3, Me.lblDateTo, Me.xrLabel1, Me.lblTitle})
        Me.ReportHeader.Name = "ReportHeader"
        '
        'xrLabel2
        '
        Me.xrLabel2.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.xrLabel2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrLabel2.Location = New System.Drawing.Point(158, 75)
        Me.xrLabel2.Name = "xrLabel2"
        Me.xrLabel2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel2.ParentStyleUsing.UseFont = False
        Me.xrLabel2.ParentStyleUsing.UseForeColor = False
        Me.xrLabel2.Size = New System.Drawing.Size(92, 17)
        Me.xrLabel2.Text = "Date From :"
        '
        'lblDateFrom
        '
        Me.lblDateFrom.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblDateFrom.Location = New System.Drawing.Point(258, 75)
        Me.lblDateFrom.Name = "lblDateFrom"
        Me.lblDateFrom.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblDateFrom.ParentStyleUsing.UseFont = False
        Me.lblDateFrom.Size = New System.Drawing.Size(83, 17)
        Me.lblDateFrom.Text = "11/11/1111"
        '
        'xrLabel3
        '
        Me.xrLabel3.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.xrLabel3.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrLabel3.Location = New System.Drawing.Point(358, 75)
        Me.xrLabel3.Name = "xrLabel3"
        Me.xrLabel3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel3.ParentStyleUsing.UseFont = False
        Me.xrLabel3.ParentStyleUsing.UseForeColor = False
        Me.xrLabel3.Size = New System.Drawing.Size(33, 17)
        Me.xrLabel3.Text = "To"
        '
        'lblDateTo
        '
        Me.lblDateTo.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblDateTo.Location = New System.Drawing.Point(392, 75)
        Me.lblDateTo.Name = "lblDateTo"
        Me.lblDateTo.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblDateTo.ParentStyleUsing.UseFont = False
        Me.lblDateTo.Size = New System.Drawing.Size(83, 17)
        Me.lblDateTo.Text = "11/11/1111"
        '
        'xrLabel1
        '
        Me.xrLabel1.CanShrink = True
        Me.xrLabel1.Font = New System.Drawing.Font("Tahoma", 15.0!)
        Me.xrLabel1.ForeColor = System.Drawing.SystemColors.Desktop
        Me.xrLabel1.Location = New System.Drawing.Point(150, 42)
        Me.xrLabel1.Name = "xrLabel1"
        Me.xrLabel1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel1.ParentStyleUsing.UseFont = False
        Me.xrLabel1.ParentStyleUsing.UseForeColor = False
        Me.xrLabel1.Size = New System.Drawing.Size(333, 25)
        Me.xrLabel1.Text = "Leave Report"
        Me.xrLabel1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'LeaveReport
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.PageHeader, Me.ReportHeader})
        CType(Me.xrTable2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xrTable1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

#End Region

End Class
