Partial Class ServiceReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Visual Basic Component Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resourceFileName As String = "ServiceReport.resx"
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand()
        Me.xrTable2 = New DevExpress.XtraReports.UI.XRTable()
        Me.xrTableRow2 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.dfCardNo = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfName = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfStaffNo = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfDepartment = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfLastUsed = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfStatus = New DevExpress.XtraReports.UI.XRTableCell()
        Me.PageHeader = New DevExpress.XtraReports.UI.PageHeaderBand()
        Me.xrLine2 = New DevExpress.XtraReports.UI.XRLine()
        Me.xrTable1 = New DevExpress.XtraReports.UI.XRTable()
        Me.xrTableRow1 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.col1 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.col2 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.col3 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.col4 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.col6 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.col7 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.PageFooter = New DevExpress.XtraReports.UI.PageFooterBand()
        Me.TopMargin = New DevExpress.XtraReports.UI.TopMarginBand()
        Me.lblHeaderCompanyName = New DevExpress.XtraReports.UI.XRLabel()
        Me.xrPageInfo1 = New DevExpress.XtraReports.UI.XRPageInfo()
        Me.ReportHeader = New DevExpress.XtraReports.UI.ReportHeaderBand()
        Me.xrLine1 = New DevExpress.XtraReports.UI.XRLine()
        Me.lblTitle = New DevExpress.XtraReports.UI.XRLabel()
        CType(Me.xrTable2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xrTable1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrTable2})
        Me.Detail.Height = 17
        Me.Detail.Name = "Detail"
        '
        'xrTable2
        '
        Me.xrTable2.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.xrTable2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrTable2.Location = New System.Drawing.Point(4, 0)
        Me.xrTable2.Name = "xrTable2"
        Me.xrTable2.ParentStyleUsing.UseFont = False
        Me.xrTable2.ParentStyleUsing.UseForeColor = False
        Me.xrTable2.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.xrTableRow2})
        Me.xrTable2.Size = New System.Drawing.Size(796, 17)
        '
        'xrTableRow2
        '
        Me.xrTableRow2.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.dfCardNo, Me.dfName, Me.dfStaffNo, Me.dfDepartment, Me.dfLastUsed, Me.dfStatus})
        Me.xrTableRow2.Name = "xrTableRow2"
        Me.xrTableRow2.Size = New System.Drawing.Size(796, 17)
        '
        'dfCardNo
        '
        Me.dfCardNo.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dfCardNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.dfCardNo.Location = New System.Drawing.Point(0, 0)
        Me.dfCardNo.Name = "dfCardNo"
        Me.dfCardNo.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfCardNo.ParentStyleUsing.UseFont = False
        Me.dfCardNo.ParentStyleUsing.UseForeColor = False
        Me.dfCardNo.Size = New System.Drawing.Size(79, 17)
        '
        'dfName
        '
        Me.dfName.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dfName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.dfName.Location = New System.Drawing.Point(79, 0)
        Me.dfName.Name = "dfName"
        Me.dfName.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfName.ParentStyleUsing.UseFont = False
        Me.dfName.ParentStyleUsing.UseForeColor = False
        Me.dfName.Size = New System.Drawing.Size(167, 17)
        '
        'dfStaffNo
        '
        Me.dfStaffNo.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dfStaffNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.dfStaffNo.Location = New System.Drawing.Point(246, 0)
        Me.dfStaffNo.Name = "dfStaffNo"
        Me.dfStaffNo.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfStaffNo.ParentStyleUsing.UseFont = False
        Me.dfStaffNo.ParentStyleUsing.UseForeColor = False
        Me.dfStaffNo.Size = New System.Drawing.Size(112, 17)
        '
        'dfDepartment
        '
        Me.dfDepartment.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dfDepartment.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.dfDepartment.Location = New System.Drawing.Point(358, 0)
        Me.dfDepartment.Name = "dfDepartment"
        Me.dfDepartment.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfDepartment.ParentStyleUsing.UseFont = False
        Me.dfDepartment.ParentStyleUsing.UseForeColor = False
        Me.dfDepartment.Size = New System.Drawing.Size(175, 17)
        '
        'dfLastUsed
        '
        Me.dfLastUsed.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dfLastUsed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.dfLastUsed.Location = New System.Drawing.Point(533, 0)
        Me.dfLastUsed.Name = "dfLastUsed"
        Me.dfLastUsed.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfLastUsed.ParentStyleUsing.UseFont = False
        Me.dfLastUsed.ParentStyleUsing.UseForeColor = False
        Me.dfLastUsed.Size = New System.Drawing.Size(193, 17)
        '
        'dfStatus
        '
        Me.dfStatus.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dfStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.dfStatus.Location = New System.Drawing.Point(726, 0)
        Me.dfStatus.Name = "dfStatus"
        Me.dfStatus.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfStatus.ParentStyleUsing.UseFont = False
        Me.dfStatus.ParentStyleUsing.UseForeColor = False
        Me.dfStatus.Size = New System.Drawing.Size(70, 17)
        Me.dfStatus.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrLine2, Me.xrTable1})
        Me.PageHeader.Height = 37
        Me.PageHeader.Name = "PageHeader"
        '
        'xrLine2
        '
        Me.xrLine2.Location = New System.Drawing.Point(4, 29)
        Me.xrLine2.Name = "xrLine2"
        Me.xrLine2.Size = New System.Drawing.Size(796, 8)
        '
        'xrTable1
        '
        Me.xrTable1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.xrTable1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrTable1.Location = New System.Drawing.Point(4, 4)
        Me.xrTable1.Name = "xrTable1"
        Me.xrTable1.ParentStyleUsing.UseFont = False
        Me.xrTable1.ParentStyleUsing.UseForeColor = False
        Me.xrTable1.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.xrTableRow1})
        Me.xrTable1.Size = New System.Drawing.Size(796, 25)
        '
        'xrTableRow1
        '
        Me.xrTableRow1.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.col1, Me.col2, Me.col3, Me.col4, Me.col6, Me.col7})
        Me.xrTableRow1.Name = "xrTableRow1"
        Me.xrTableRow1.Size = New System.Drawing.Size(796, 25)
        '
        'col1
        '
        Me.col1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.col1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.col1.Location = New System.Drawing.Point(0, 0)
        Me.col1.Name = "col1"
        Me.col1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.col1.ParentStyleUsing.UseFont = False
        Me.col1.ParentStyleUsing.UseForeColor = False
        Me.col1.Size = New System.Drawing.Size(79, 25)
        Me.col1.Text = "Card No"
        '
        'col2
        '
        Me.col2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.col2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.col2.Location = New System.Drawing.Point(79, 0)
        Me.col2.Name = "col2"
        Me.col2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.col2.ParentStyleUsing.UseFont = False
        Me.col2.ParentStyleUsing.UseForeColor = False
        Me.col2.Size = New System.Drawing.Size(167, 25)
        Me.col2.Text = "Name"
        '
        'col3
        '
        Me.col3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.col3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.col3.Location = New System.Drawing.Point(246, 0)
        Me.col3.Name = "col3"
        Me.col3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.col3.ParentStyleUsing.UseFont = False
        Me.col3.ParentStyleUsing.UseForeColor = False
        Me.col3.Size = New System.Drawing.Size(112, 25)
        Me.col3.Text = "Staff No"
        '
        'col4
        '
        Me.col4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.col4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.col4.Location = New System.Drawing.Point(358, 0)
        Me.col4.Name = "col4"
        Me.col4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.col4.ParentStyleUsing.UseFont = False
        Me.col4.ParentStyleUsing.UseForeColor = False
        Me.col4.Size = New System.Drawing.Size(176, 25)
        Me.col4.Text = "Department"
        '
        'col6
        '
        Me.col6.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.col6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.col6.Location = New System.Drawing.Point(534, 0)
        Me.col6.Name = "col6"
        Me.col6.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.col6.ParentStyleUsing.UseFont = False
        Me.col6.ParentStyleUsing.UseForeColor = False
        Me.col6.Size = New System.Drawing.Size(191, 25)
        Me.col6.Text = "Last Location"
        '
        'col7
        '
        Me.col7.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.col7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.col7.Location = New System.Drawing.Point(725, 0)
        Me.col7.Name = "col7"
        Me.col7.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.col7.ParentStyleUsing.UseFont = False
        Me.col7.ParentStyleUsing.UseForeColor = False
        Me.col7.Size = New System.Drawing.Size(71, 25)
        Me.col7.Text = "Status"
        Me.col7.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'PageFooter
        '
        Me.PageFooter.Height = 30
        Me.PageFooter.Name = "PageFooter"
        '
        'TopMargin
        '
        Me.TopMargin.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.lblHeaderCompanyName, Me.xrPageInfo1})
        Me.TopMargin.Height = 48
        Me.TopMargin.Name = "TopMargin"
        '
        'lblHeaderCompanyName
        '
        Me.lblHeaderCompanyName.CanShrink = True
        Me.lblHeaderCompanyName.Font = New System.Drawing.Font("Arial", 14.0!)
        Me.lblHeaderCompanyName.Location = New System.Drawing.Point(33, 21)
        Me.lblHeaderCompanyName.Name = "lblHeaderCompanyName"
        Me.lblHeaderCompanyName.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblHeaderCompanyName.ParentStyleUsing.UseFont = False
        Me.lblHeaderCompanyName.ParentStyleUsing.UseForeColor = False
        Me.lblHeaderCompanyName.Size = New System.Drawing.Size(725, 25)
        Me.lblHeaderCompanyName.Text = "CONTOSO"
        Me.lblHeaderCompanyName.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'xrPageInfo1
        '
        Me.xrPageInfo1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.xrPageInfo1.Location = New System.Drawing.Point(504, 0)
        Me.xrPageInfo1.Name = "xrPageInfo1"
        Me.xrPageInfo1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrPageInfo1.PageInfo = DevExpress.XtraPrinting.PageInfo.DateTime
        Me.xrPageInfo1.ParentStyleUsing.UseFont = False
        Me.xrPageInfo1.Size = New System.Drawing.Size(295, 16)
        Me.xrPageInfo1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrLine1, Me.lblTitle})
        Me.ReportHeader.Height = 40
        Me.ReportHeader.Name = "ReportHeader"
        '
        'xrLine1
        '
        Me.xrLine1.Location = New System.Drawing.Point(4, 29)
        Me.xrLine1.Name = "xrLine1"
        Me.xrLine1.Size = New System.Drawing.Size(796, 8)
        '
        'lblTitle
        '
        Me.lblTitle.CanShrink = True
        Me.lblTitle.Font = New System.Drawing.Font("Arial", 14.0!)
        Me.lblTitle.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.Location = New System.Drawing.Point(33, 4)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblTitle.ParentStyleUsing.UseFont = False
        Me.lblTitle.ParentStyleUsing.UseForeColor = False
        Me.lblTitle.Size = New System.Drawing.Size(725, 25)
        Me.lblTitle.Text = "Last Location Report"
        Me.lblTitle.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'ServiceReport
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.PageHeader, Me.PageFooter, Me.TopMargin, Me.ReportHeader})
        Me.Margins = New System.Drawing.Printing.Margins(20, 0, 48, 20)
        Me.PageHeight = 1169
        Me.PageWidth = 827
        Me.PaperKind = System.Drawing.Printing.PaperKind.A4
        CType(Me.xrTable2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xrTable1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents PageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    Friend WithEvents PageFooter As DevExpress.XtraReports.UI.PageFooterBand
    Private WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand
    Friend WithEvents lblHeaderCompanyName As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents xrPageInfo1 As DevExpress.XtraReports.UI.XRPageInfo
    Private WithEvents ReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
    Friend WithEvents lblTitle As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrLine1 As DevExpress.XtraReports.UI.XRLine
    Private WithEvents xrTable1 As DevExpress.XtraReports.UI.XRTable
    Private WithEvents xrTableRow1 As DevExpress.XtraReports.UI.XRTableRow
    Private WithEvents col1 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents col2 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents col3 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents col4 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents col6 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents col7 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTable2 As DevExpress.XtraReports.UI.XRTable
    Private WithEvents xrTableRow2 As DevExpress.XtraReports.UI.XRTableRow
    Private WithEvents dfCardNo As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfName As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfStaffNo As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfDepartment As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfLastUsed As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfStatus As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrLine2 As DevExpress.XtraReports.UI.XRLine
End Class
