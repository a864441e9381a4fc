Public Class Controller
    Inherits DevExpress.XtraReports.UI.XtraReport

#Region " Component Designer Generated Code "

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private WithEvents ReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
    Friend WithEvents xrPageInfo1 As DevExpress.XtraReports.UI.XRPageInfo
    Friend WithEvents xrLabel1 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrTable1 As DevExpress.XtraReports.UI.XRTable
    Private WithEvents xrTableRow1 As DevExpress.XtraReports.UI.XRTableRow
    Private WithEvents xrTableCell6 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell1 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell2 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell5 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell3 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell4 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell7 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTable2 As DevExpress.XtraReports.UI.XRTable
    Private WithEvents xrTableRow2 As DevExpress.XtraReports.UI.XRTableRow
    Private WithEvents dfTagName As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfUnitNo As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfDesc As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfOpenTime As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfReleaseTime As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfAP As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfRelTz As DevExpress.XtraReports.UI.XRTableCell

    Private WithEvents GroupHeader1 As DevExpress.XtraReports.UI.GroupHeaderBand
    Friend WithEvents dfGroup As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblGroup As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand
    Friend WithEvents lblHeaderCompanyName As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrTableCell8 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfTZ As DevExpress.XtraReports.UI.XRTableCell

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resourceFileName As String = "Controller.resx"
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand
        Me.xrTable2 = New DevExpress.XtraReports.UI.XRTable
        Me.xrTableRow2 = New DevExpress.XtraReports.UI.XRTableRow
        Me.dfTagName = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfUnitNo = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfDesc = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfOpenTime = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfReleaseTime = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfAP = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfRelTz = New DevExpress.XtraReports.UI.XRTableCell
        Me.PageHeader = New DevExpress.XtraReports.UI.PageHeaderBand
        Me.xrTable1 = New DevExpress.XtraReports.UI.XRTable
        Me.xrTableRow1 = New DevExpress.XtraReports.UI.XRTableRow
        Me.xrTableCell6 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell1 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell2 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell5 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell3 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell4 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell7 = New DevExpress.XtraReports.UI.XRTableCell
        Me.PageFooter = New DevExpress.XtraReports.UI.PageFooterBand
        Me.ReportHeader = New DevExpress.XtraReports.UI.ReportHeaderBand
        Me.xrLabel1 = New DevExpress.XtraReports.UI.XRLabel
        Me.xrPageInfo1 = New DevExpress.XtraReports.UI.XRPageInfo
        Me.GroupHeader1 = New DevExpress.XtraReports.UI.GroupHeaderBand
        Me.dfGroup = New DevExpress.XtraReports.UI.XRLabel
        Me.lblGroup = New DevExpress.XtraReports.UI.XRLabel
        Me.TopMargin = New DevExpress.XtraReports.UI.TopMarginBand
        Me.lblHeaderCompanyName = New DevExpress.XtraReports.UI.XRLabel
        Me.xrTableCell8 = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfTZ = New DevExpress.XtraReports.UI.XRTableCell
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
        Me.xrTable2.Location = New System.Drawing.Point(8, 0)
        Me.xrTable2.Name = "xrTable2"
        Me.xrTable2.ParentStyleUsing.UseBorders = False
        Me.xrTable2.ParentStyleUsing.UseForeColor = False
        Me.xrTable2.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.xrTableRow2})
        Me.xrTable2.Size = New System.Drawing.Size(775, 25)
        '
        'xrTableRow2
        '
        Me.xrTableRow2.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.dfTagName, Me.dfUnitNo, Me.dfDesc, Me.dfOpenTime, Me.dfReleaseTime, Me.dfAP, Me.dfRelTz, Me.dfTZ})
        Me.xrTableRow2.Name = "xrTableRow2"
        Me.xrTableRow2.Size = New System.Drawing.Size(775, 25)
        '
        'dfTagName
        '
        Me.dfTagName.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.dfTagName.Location = New System.Drawing.Point(0, 0)
        Me.dfTagName.Name = "dfTagName"
        Me.dfTagName.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfTagName.ParentStyleUsing.UseFont = False
        Me.dfTagName.Size = New System.Drawing.Size(170, 25)
        Me.dfTagName.Text = "Door Name"
        '
        'dfUnitNo
        '
        Me.dfUnitNo.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.dfUnitNo.Location = New System.Drawing.Point(170, 0)
        Me.dfUnitNo.Name = "dfUnitNo"
        Me.dfUnitNo.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfUnitNo.ParentStyleUsing.UseFont = False
        Me.dfUnitNo.ParentStyleUsing.UseForeColor = False
        Me.dfUnitNo.Size = New System.Drawing.Size(59, 25)
        Me.dfUnitNo.Text = "Unit No"
        '
        'dfDesc
        '
        Me.dfDesc.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.dfDesc.Location = New System.Drawing.Point(229, 0)
        Me.dfDesc.Name = "dfDesc"
        Me.dfDesc.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfDesc.ParentStyleUsing.UseFont = False
        Me.dfDesc.Size = New System.Drawing.Size(180, 25)
        Me.dfDesc.Text = "Description"
        '
        'dfOpenTime
        '
        Me.dfOpenTime.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.dfOpenTime.Location = New System.Drawing.Point(409, 0)
        Me.dfOpenTime.Name = "dfOpenTime"
        Me.dfOpenTime.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfOpenTime.ParentStyleUsing.UseFont = False
        Me.dfOpenTime.Size = New System.Drawing.Size(90, 25)
        Me.dfOpenTime.Text = "Open Time(s)"
        Me.dfOpenTime.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'dfReleaseTime
        '
        Me.dfReleaseTime.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.dfReleaseTime.Location = New System.Drawing.Point(499, 0)
        Me.dfReleaseTime.Name = "dfReleaseTime"
        Me.dfReleaseTime.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfReleaseTime.ParentStyleUsing.UseFont = False
        Me.dfReleaseTime.Size = New System.Drawing.Size(110, 25)
        Me.dfReleaseTime.Text = "Release Time (s)"
        Me.dfReleaseTime.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'dfAP
        '
        Me.dfAP.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.dfAP.Location = New System.Drawing.Point(609, 0)
        Me.dfAP.Name = "dfAP"
        Me.dfAP.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfAP.ParentStyleUsing.UseFont = False
        Me.dfAP.Size = New System.Drawing.Size(60, 25)
        Me.dfAP.Text = "AntiPB"
        Me.dfAP.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'dfRelTz
        '
        Me.dfRelTz.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.dfRelTz.Location = New System.Drawing.Point(669, 0)
        Me.dfRelTz.Name = "dfRelTz"
        Me.dfRelTz.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfRelTz.ParentStyleUsing.UseFont = False
        Me.dfRelTz.Size = New System.Drawing.Size(50, 25)
        Me.dfRelTz.Text = "RelTZ"
        Me.dfRelTz.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrTable1})
        Me.PageHeader.Height = 27
        Me.PageHeader.Name = "PageHeader"
        '
        'xrTable1
        '
        Me.xrTable1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrTable1.Location = New System.Drawing.Point(8, 0)
        Me.xrTable1.Name = "xrTable1"
        Me.xrTable1.ParentStyleUsing.UseForeColor = False
        Me.xrTable1.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.xrTableRow1})
        Me.xrTable1.Size = New System.Drawing.Size(775, 25)
        '
        'xrTableRow1
        '
        Me.xrTableRow1.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.xrTableCell6, Me.xrTableCell1, Me.xrTableCell2, Me.xrTableCell5, Me.xrTableCell3, Me.xrTableCell4, Me.xrTableCell7, Me.xrTableCell8})
        Me.xrTableRow1.Name = "xrTableRow1"
        Me.xrTableRow1.Size = New System.Drawing.Size(775, 25)
        '
        'xrTableCell6
        '
        Me.xrTableCell6.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell6.Location = New System.Drawing.Point(0, 0)
        Me.xrTableCell6.Name = "xrTableCell6"
        Me.xrTableCell6.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell6.ParentStyleUsing.UseFont = False
        Me.xrTableCell6.Size = New System.Drawing.Size(170, 25)
        Me.xrTableCell6.Text = "Door Name"
        '
        'xrTableCell1
        '
        Me.xrTableCell1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrTableCell1.Location = New System.Drawing.Point(170, 0)
        Me.xrTableCell1.Name = "xrTableCell1"
        Me.xrTableCell1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell1.ParentStyleUsing.UseFont = False
        Me.xrTableCell1.ParentStyleUsing.UseForeColor = False
        Me.xrTableCell1.Size = New System.Drawing.Size(59, 25)
        Me.xrTableCell1.Text = "Unit No"
        '
        'xrTableCell2
        '
        Me.xrTableCell2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell2.Location = New System.Drawing.Point(229, 0)
        Me.xrTableCell2.Name = "xrTableCell2"
        Me.xrTableCell2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell2.ParentStyleUsing.UseFont = False
        Me.xrTableCell2.Size = New System.Drawing.Size(180, 25)
        Me.xrTableCell2.Text = "Description"
        '
        'xrTableCell5
        '
        Me.xrTableCell5.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell5.Location = New System.Drawing.Point(409, 0)
        Me.xrTableCell5.Name = "xrTableCell5"
        Me.xrTableCell5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell5.ParentStyleUsing.UseFont = False
        Me.xrTableCell5.Size = New System.Drawing.Size(90, 25)
        Me.xrTableCell5.Text = "Open Time(s)"
        '
        'xrTableCell3
        '
        Me.xrTableCell3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell3.Location = New System.Drawing.Point(499, 0)
        Me.xrTableCell3.Name = "xrTableCell3"
        Me.xrTableCell3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell3.ParentStyleUsing.UseFont = False
        Me.xrTableCell3.Size = New System.Drawing.Size(110, 25)
        Me.xrTableCell3.Text = "Release Time (s)"
        '
        'xrTableCell4
        '
        Me.xrTableCell4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell4.Location = New System.Drawing.Point(609, 0)
        Me.xrTableCell4.Name = "xrTableCell4"
        Me.xrTableCell4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell4.ParentStyleUsing.UseFont = False
        Me.xrTableCell4.Size = New System.Drawing.Size(60, 25)
        Me.xrTableCell4.Text = "AntiPB"
        '
        'xrTableCell7
        '
        Me.xrTableCell7.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell7.Location = New System.Drawing.Point(669, 0)
        Me.xrTableCell7.Name = "xrTableCell7"
        Me.xrTableCell7.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell7.ParentStyleUsing.UseFont = False
        Me.xrTableCell7.Size = New System.Drawing.Size(50, 25)
        Me.xrTableCell7.Text = "RelTZ"
        '
        'PageFooter
        '
        Me.PageFooter.Height = 30
        Me.PageFooter.Name = "PageFooter"
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrLabel1})
        Me.ReportHeader.Height = 45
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
        Me.xrLabel1.Size = New System.Drawing.Size(775, 33)
        Me.xrLabel1.Text = "Door Controller Group Report"
        Me.xrLabel1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrPageInfo1
        '
        Me.xrPageInfo1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.xrPageInfo1.Location = New System.Drawing.Point(508, 0)
        Me.xrPageInfo1.Name = "xrPageInfo1"
        Me.xrPageInfo1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrPageInfo1.PageInfo = DevExpress.XtraPrinting.PageInfo.DateTime
        Me.xrPageInfo1.ParentStyleUsing.UseFont = False
        Me.xrPageInfo1.Size = New System.Drawing.Size(286, 16)
        Me.xrPageInfo1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.dfGroup, Me.lblGroup})
        Me.GroupHeader1.GroupFields.AddRange(New DevExpress.XtraReports.UI.GroupField() {New DevExpress.XtraReports.UI.GroupField("AccessNoCardDBTmp", DevExpress.XtraReports.UI.XRColumnSortOrder.Ascending)})
        Me.GroupHeader1.Height = 23
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'dfGroup
        '
        Me.dfGroup.CanShrink = True
        Me.dfGroup.Font = New System.Drawing.Font("Tahoma", 11.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.dfGroup.Location = New System.Drawing.Point(100, 4)
        Me.dfGroup.Name = "dfGroup"
        Me.dfGroup.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfGroup.ParentStyleUsing.UseFont = False
        Me.dfGroup.ParentStyleUsing.UseForeColor = False
        Me.dfGroup.Size = New System.Drawing.Size(92, 17)
        Me.dfGroup.Text = "01"
        Me.dfGroup.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lblGroup
        '
        Me.lblGroup.CanShrink = True
        Me.lblGroup.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblGroup.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblGroup.Location = New System.Drawing.Point(8, 4)
        Me.lblGroup.Name = "lblGroup"
        Me.lblGroup.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblGroup.ParentStyleUsing.UseFont = False
        Me.lblGroup.ParentStyleUsing.UseForeColor = False
        Me.lblGroup.Size = New System.Drawing.Size(92, 17)
        Me.lblGroup.Text = "Group No :"
        Me.lblGroup.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'TopMargin
        '
        Me.TopMargin.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.lblHeaderCompanyName, Me.xrPageInfo1})
        Me.TopMargin.Height = 51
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
        Me.lblHeaderCompanyName.Size = New System.Drawing.Size(775, 33)
        Me.lblHeaderCompanyName.Text = "MINONO"
        Me.lblHeaderCompanyName.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'xrTableCell8
        '
        Me.xrTableCell8.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell8.Location = New System.Drawing.Point(719, 0)
        Me.xrTableCell8.Name = "xrTableCell8"
        Me.xrTableCell8.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell8.ParentStyleUsing.UseFont = False
        Me.xrTableCell8.Size = New System.Drawing.Size(56, 25)
        Me.xrTableCell8.Text = "TZ"
        '
        'dfTZ
        '
        Me.dfTZ.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.dfTZ.Location = New System.Drawing.Point(719, 0)
        Me.dfTZ.Name = "dfTZ"
        Me.dfTZ.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfTZ.ParentStyleUsing.UseFont = False
        Me.dfTZ.Size = New System.Drawing.Size(56, 25)
        '
        'Controller
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.PageHeader, Me.PageFooter, Me.ReportHeader, Me.GroupHeader1, Me.TopMargin})
        Me.Margins = New System.Drawing.Printing.Margins(50, 0, 51, 50)
        CType(Me.xrTable2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xrTable1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents PageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    Friend WithEvents PageFooter As DevExpress.XtraReports.UI.PageFooterBand

#End Region
End Class
