Partial Class DailyCombineAll
    Inherits DevExpress.XtraReports.UI.XtraReport

    'XtraReport overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Designer
    'It can be modified using the Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resourceFileName As String = "DailyCombineAll.resx"
        Dim XrSummary1 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary()
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand()
        Me.xrTable2 = New DevExpress.XtraReports.UI.XRTable()
        Me.xrTableRow2 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.dfDate = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfDept = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfDay = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfTimeIn = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfTimeOut = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfOT = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfTotal = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfStatus = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfReason = New DevExpress.XtraReports.UI.XRTableCell()
        Me.PageHeader = New DevExpress.XtraReports.UI.PageHeaderBand()
        Me.lblCardTo = New DevExpress.XtraReports.UI.XRLabel()
        Me.xrLabel5 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblCardFrom = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblDateFrom = New DevExpress.XtraReports.UI.XRLabel()
        Me.xrLabel3 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblDateTo = New DevExpress.XtraReports.UI.XRLabel()
        Me.xrLine1 = New DevExpress.XtraReports.UI.XRLine()
        Me.xrLabel4 = New DevExpress.XtraReports.UI.XRLabel()
        Me.xrLabel2 = New DevExpress.XtraReports.UI.XRLabel()
        Me.xrLabel1 = New DevExpress.XtraReports.UI.XRLabel()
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
        Me.xrTableCell23 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.PageFooter = New DevExpress.XtraReports.UI.PageFooterBand()
        Me.xrPageInfo1 = New DevExpress.XtraReports.UI.XRPageInfo()
        Me.xrLabel6 = New DevExpress.XtraReports.UI.XRLabel()
        Me.dfName = New DevExpress.XtraReports.UI.XRLabel()
        Me.dfCardNo = New DevExpress.XtraReports.UI.XRLabel()
        Me.xrLabel9 = New DevExpress.XtraReports.UI.XRLabel()
        Me.GroupHeader1 = New DevExpress.XtraReports.UI.GroupHeaderBand()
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
        Me.dfMC = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfNPL = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfAbsentee = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTable3 = New DevExpress.XtraReports.UI.XRTable()
        Me.xrTableRow3 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.xrTableCell10 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell11 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell12 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell13 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell14 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell15 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell16 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell17 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell18 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell20 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell21 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.TopMargin = New DevExpress.XtraReports.UI.TopMarginBand()
        Me.lblHeaderCompanyName = New DevExpress.XtraReports.UI.XRLabel()
        CType(Me.xrTable2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xrTable1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xrTable4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xrTable3, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.xrTable2.Location = New System.Drawing.Point(8, 0)
        Me.xrTable2.Name = "xrTable2"
        Me.xrTable2.ParentStyleUsing.UseBorderColor = False
        Me.xrTable2.ParentStyleUsing.UseFont = False
        Me.xrTable2.ParentStyleUsing.UseForeColor = False
        Me.xrTable2.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.xrTableRow2})
        Me.xrTable2.Size = New System.Drawing.Size(1033, 25)
        '
        'xrTableRow2
        '
        Me.xrTableRow2.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.dfDate, Me.dfDept, Me.dfDay, Me.dfTimeIn, Me.dfTimeOut, Me.dfOT, Me.dfTotal, Me.dfStatus, Me.dfReason})
        Me.xrTableRow2.Name = "xrTableRow2"
        Me.xrTableRow2.Size = New System.Drawing.Size(1033, 25)
        '
        'dfDate
        '
        Me.dfDate.Font = New System.Drawing.Font("Times New Roman", 10.0!)
        Me.dfDate.Location = New System.Drawing.Point(0, 0)
        Me.dfDate.Name = "dfDate"
        Me.dfDate.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfDate.ParentStyleUsing.UseFont = False
        Me.dfDate.Size = New System.Drawing.Size(76, 25)
        Me.dfDate.Text = "00/00/0000"
        '
        'dfDept
        '
        Me.dfDept.BorderColor = System.Drawing.Color.Black
        Me.dfDept.Font = New System.Drawing.Font("Times New Roman", 10.0!)
        Me.dfDept.Location = New System.Drawing.Point(76, 0)
        Me.dfDept.Name = "dfDept"
        Me.dfDept.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfDept.ParentStyleUsing.UseBorderColor = False
        Me.dfDept.ParentStyleUsing.UseFont = False
        Me.dfDept.ParentStyleUsing.UseForeColor = False
        Me.dfDept.Size = New System.Drawing.Size(228, 25)
        '
        'dfDay
        '
        Me.dfDay.Font = New System.Drawing.Font("Times New Roman", 10.0!)
        Me.dfDay.Location = New System.Drawing.Point(304, 0)
        Me.dfDay.Name = "dfDay"
        Me.dfDay.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfDay.ParentStyleUsing.UseFont = False
        Me.dfDay.Size = New System.Drawing.Size(104, 25)
        Me.dfDay.Text = "WEDNESDAY"
        '
        'dfTimeIn
        '
        Me.dfTimeIn.Font = New System.Drawing.Font("Times New Roman", 10.0!)
        Me.dfTimeIn.Location = New System.Drawing.Point(408, 0)
        Me.dfTimeIn.Name = "dfTimeIn"
        Me.dfTimeIn.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfTimeIn.ParentStyleUsing.UseFont = False
        Me.dfTimeIn.Size = New System.Drawing.Size(72, 25)
        Me.dfTimeIn.Text = "00:00:00"
        '
        'dfTimeOut
        '
        Me.dfTimeOut.Font = New System.Drawing.Font("Times New Roman", 10.0!)
        Me.dfTimeOut.Location = New System.Drawing.Point(480, 0)
        Me.dfTimeOut.Name = "dfTimeOut"
        Me.dfTimeOut.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfTimeOut.ParentStyleUsing.UseFont = False
        Me.dfTimeOut.Size = New System.Drawing.Size(79, 25)
        Me.dfTimeOut.Text = "00:00:00"
        '
        'dfOT
        '
        Me.dfOT.Font = New System.Drawing.Font("Times New Roman", 10.0!)
        Me.dfOT.Location = New System.Drawing.Point(559, 0)
        Me.dfOT.Name = "dfOT"
        Me.dfOT.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfOT.ParentStyleUsing.UseFont = False
        Me.dfOT.Size = New System.Drawing.Size(108, 25)
        Me.dfOT.Text = "OT Time(min)"
        '
        'dfTotal
        '
        Me.dfTotal.Font = New System.Drawing.Font("Times New Roman", 10.0!)
        Me.dfTotal.Location = New System.Drawing.Point(667, 0)
        Me.dfTotal.Name = "dfTotal"
        Me.dfTotal.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfTotal.ParentStyleUsing.UseFont = False
        Me.dfTotal.Size = New System.Drawing.Size(79, 25)
        Me.dfTotal.Text = "Total(min)"
        '
        'dfStatus
        '
        Me.dfStatus.Font = New System.Drawing.Font("Times New Roman", 10.0!)
        Me.dfStatus.Location = New System.Drawing.Point(746, 0)
        Me.dfStatus.Name = "dfStatus"
        Me.dfStatus.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfStatus.ParentStyleUsing.UseFont = False
        Me.dfStatus.Size = New System.Drawing.Size(109, 25)
        Me.dfStatus.Text = "Daily Incomplete"
        '
        'dfReason
        '
        Me.dfReason.Location = New System.Drawing.Point(855, 0)
        Me.dfReason.Name = "dfReason"
        Me.dfReason.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfReason.Size = New System.Drawing.Size(178, 25)
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.lblCardTo, Me.xrLabel5, Me.lblCardFrom, Me.lblDateFrom, Me.xrLabel3, Me.lblDateTo, Me.xrLine1, Me.xrLabel4, Me.xrLabel2, Me.xrLabel1, Me.xrTable1})
        Me.PageHeader.Height = 125
        Me.PageHeader.Name = "PageHeader"
        '
        'lblCardTo
        '
        Me.lblCardTo.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblCardTo.Location = New System.Drawing.Point(221, 67)
        Me.lblCardTo.Name = "lblCardTo"
        Me.lblCardTo.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblCardTo.ParentStyleUsing.UseFont = False
        Me.lblCardTo.Size = New System.Drawing.Size(83, 17)
        Me.lblCardTo.Text = "9999999999"
        '
        'xrLabel5
        '
        Me.xrLabel5.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.xrLabel5.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrLabel5.Location = New System.Drawing.Point(175, 67)
        Me.xrLabel5.Name = "xrLabel5"
        Me.xrLabel5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel5.ParentStyleUsing.UseFont = False
        Me.xrLabel5.ParentStyleUsing.UseForeColor = False
        Me.xrLabel5.Size = New System.Drawing.Size(45, 17)
        Me.xrLabel5.Text = "To"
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
        'xrLabel3
        '
        Me.xrLabel3.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.xrLabel3.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrLabel3.Location = New System.Drawing.Point(175, 42)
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
        Me.lblDateTo.Location = New System.Drawing.Point(221, 42)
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
        'xrLabel4
        '
        Me.xrLabel4.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.xrLabel4.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrLabel4.Location = New System.Drawing.Point(12, 67)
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
        Me.xrLabel2.Location = New System.Drawing.Point(12, 42)
        Me.xrLabel2.Name = "xrLabel2"
        Me.xrLabel2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel2.ParentStyleUsing.UseFont = False
        Me.xrLabel2.ParentStyleUsing.UseForeColor = False
        Me.xrLabel2.Size = New System.Drawing.Size(60, 17)
        Me.xrLabel2.Text = "Date :"
        '
        'xrLabel1
        '
        Me.xrLabel1.CanShrink = True
        Me.xrLabel1.Font = New System.Drawing.Font("Tahoma", 18.0!)
        Me.xrLabel1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrLabel1.Location = New System.Drawing.Point(21, 0)
        Me.xrLabel1.Name = "xrLabel1"
        Me.xrLabel1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel1.ParentStyleUsing.UseFont = False
        Me.xrLabel1.ParentStyleUsing.UseForeColor = False
        Me.xrLabel1.Size = New System.Drawing.Size(975, 33)
        Me.xrLabel1.Text = "Daily Combine Detail Report"
        Me.xrLabel1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrTable1
        '
        Me.xrTable1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.xrTable1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrTable1.Location = New System.Drawing.Point(8, 100)
        Me.xrTable1.Name = "xrTable1"
        Me.xrTable1.ParentStyleUsing.UseBackColor = False
        Me.xrTable1.ParentStyleUsing.UseForeColor = False
        Me.xrTable1.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.xrTableRow1})
        Me.xrTable1.Size = New System.Drawing.Size(1033, 25)
        '
        'xrTableRow1
        '
        Me.xrTableRow1.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.xrTableCell6, Me.xrTableCell1, Me.xrTableCell4, Me.xrTableCell3, Me.xrTableCell7, Me.xrTableCell5, Me.xrTableCell8, Me.xrTableCell2, Me.xrTableCell23})
        Me.xrTableRow1.Name = "xrTableRow1"
        Me.xrTableRow1.Size = New System.Drawing.Size(1033, 25)
        '
        'xrTableCell6
        '
        Me.xrTableCell6.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell6.Location = New System.Drawing.Point(0, 0)
        Me.xrTableCell6.Name = "xrTableCell6"
        Me.xrTableCell6.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell6.ParentStyleUsing.UseFont = False
        Me.xrTableCell6.Size = New System.Drawing.Size(76, 25)
        Me.xrTableCell6.Text = "Date"
        '
        'xrTableCell1
        '
        Me.xrTableCell1.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrTableCell1.Location = New System.Drawing.Point(76, 0)
        Me.xrTableCell1.Name = "xrTableCell1"
        Me.xrTableCell1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell1.ParentStyleUsing.UseFont = False
        Me.xrTableCell1.ParentStyleUsing.UseForeColor = False
        Me.xrTableCell1.Size = New System.Drawing.Size(224, 25)
        Me.xrTableCell1.Text = "Department"
        '
        'xrTableCell4
        '
        Me.xrTableCell4.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell4.Location = New System.Drawing.Point(300, 0)
        Me.xrTableCell4.Name = "xrTableCell4"
        Me.xrTableCell4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell4.ParentStyleUsing.UseFont = False
        Me.xrTableCell4.Size = New System.Drawing.Size(104, 25)
        Me.xrTableCell4.Text = "Day"
        '
        'xrTableCell3
        '
        Me.xrTableCell3.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell3.Location = New System.Drawing.Point(404, 0)
        Me.xrTableCell3.Name = "xrTableCell3"
        Me.xrTableCell3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell3.ParentStyleUsing.UseFont = False
        Me.xrTableCell3.Size = New System.Drawing.Size(76, 25)
        Me.xrTableCell3.Text = "Time In"
        '
        'xrTableCell7
        '
        Me.xrTableCell7.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell7.Location = New System.Drawing.Point(480, 0)
        Me.xrTableCell7.Name = "xrTableCell7"
        Me.xrTableCell7.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell7.ParentStyleUsing.UseFont = False
        Me.xrTableCell7.Size = New System.Drawing.Size(79, 25)
        Me.xrTableCell7.Text = "Time Out"
        '
        'xrTableCell5
        '
        Me.xrTableCell5.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell5.Location = New System.Drawing.Point(559, 0)
        Me.xrTableCell5.Name = "xrTableCell5"
        Me.xrTableCell5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell5.ParentStyleUsing.UseFont = False
        Me.xrTableCell5.Size = New System.Drawing.Size(104, 25)
        Me.xrTableCell5.Text = "OT Time(min)"
        '
        'xrTableCell8
        '
        Me.xrTableCell8.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell8.Location = New System.Drawing.Point(663, 0)
        Me.xrTableCell8.Name = "xrTableCell8"
        Me.xrTableCell8.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell8.ParentStyleUsing.UseFont = False
        Me.xrTableCell8.Size = New System.Drawing.Size(79, 25)
        Me.xrTableCell8.Text = "Total(min)"
        '
        'xrTableCell2
        '
        Me.xrTableCell2.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell2.Location = New System.Drawing.Point(742, 0)
        Me.xrTableCell2.Name = "xrTableCell2"
        Me.xrTableCell2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell2.ParentStyleUsing.UseFont = False
        Me.xrTableCell2.Size = New System.Drawing.Size(109, 25)
        Me.xrTableCell2.Text = "Status"
        '
        'xrTableCell23
        '
        Me.xrTableCell23.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell23.Location = New System.Drawing.Point(851, 0)
        Me.xrTableCell23.Name = "xrTableCell23"
        Me.xrTableCell23.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell23.ParentStyleUsing.UseFont = False
        Me.xrTableCell23.Size = New System.Drawing.Size(182, 25)
        Me.xrTableCell23.Text = "Reason"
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
        'xrLabel6
        '
        Me.xrLabel6.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrLabel6.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrLabel6.Location = New System.Drawing.Point(8, 0)
        Me.xrLabel6.Name = "xrLabel6"
        Me.xrLabel6.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel6.ParentStyleUsing.UseFont = False
        Me.xrLabel6.ParentStyleUsing.UseForeColor = False
        Me.xrLabel6.Size = New System.Drawing.Size(80, 25)
        Me.xrLabel6.Text = "Name :"
        '
        'dfName
        '
        Me.dfName.Font = New System.Drawing.Font("Times New Roman", 11.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.dfName.Location = New System.Drawing.Point(94, 0)
        Me.dfName.Name = "dfName"
        Me.dfName.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfName.ParentStyleUsing.UseFont = False
        Me.dfName.Size = New System.Drawing.Size(183, 25)
        '
        'dfCardNo
        '
        Me.dfCardNo.Font = New System.Drawing.Font("Times New Roman", 11.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.dfCardNo.Location = New System.Drawing.Point(408, 0)
        Me.dfCardNo.Name = "dfCardNo"
        Me.dfCardNo.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfCardNo.ParentStyleUsing.UseFont = False
        Me.dfCardNo.Size = New System.Drawing.Size(183, 25)
        Me.dfCardNo.Text = "11/11/1111"
        '
        'xrLabel9
        '
        Me.xrLabel9.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrLabel9.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrLabel9.Location = New System.Drawing.Point(317, 0)
        Me.xrLabel9.Name = "xrLabel9"
        Me.xrLabel9.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel9.ParentStyleUsing.UseFont = False
        Me.xrLabel9.ParentStyleUsing.UseForeColor = False
        Me.xrLabel9.Size = New System.Drawing.Size(83, 25)
        Me.xrLabel9.Text = "Card No :"
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.dfName, Me.xrLabel9, Me.xrLabel6, Me.dfCardNo})
        Me.GroupHeader1.GroupFields.AddRange(New DevExpress.XtraReports.UI.GroupField() {New DevExpress.XtraReports.UI.GroupField("CardNo", DevExpress.XtraReports.UI.XRColumnSortOrder.Ascending)})
        Me.GroupHeader1.GroupUnion = DevExpress.XtraReports.UI.GroupUnion.WholePage
        Me.GroupHeader1.Height = 25
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrTable4, Me.xrTable3})
        Me.GroupFooter1.Height = 74
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'xrTable4
        '
        Me.xrTable4.Font = New System.Drawing.Font("Times New Roman", 11.0!)
        Me.xrTable4.Location = New System.Drawing.Point(8, 35)
        Me.xrTable4.Name = "xrTable4"
        Me.xrTable4.ParentStyleUsing.UseFont = False
        Me.xrTable4.ParentStyleUsing.UseForeColor = False
        Me.xrTable4.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.xrTableRow4})
        Me.xrTable4.Size = New System.Drawing.Size(1025, 25)
        '
        'xrTableRow4
        '
        Me.xrTableRow4.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.dfOT1, Me.dfOT2, Me.dfOT3, Me.dfOT4, Me.dfLate, Me.dfEarly, Me.dfNPH, Me.dfAL, Me.dfMC, Me.dfNPL, Me.dfAbsentee})
        Me.xrTableRow4.Name = "xrTableRow4"
        Me.xrTableRow4.Size = New System.Drawing.Size(1025, 25)
        '
        'dfOT1
        '
        Me.dfOT1.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.dfOT1.Font = New System.Drawing.Font("Times New Roman", 11.0!)
        Me.dfOT1.Location = New System.Drawing.Point(0, 0)
        Me.dfOT1.Name = "dfOT1"
        Me.dfOT1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfOT1.ParentStyleUsing.UseBorders = False
        Me.dfOT1.ParentStyleUsing.UseFont = False
        Me.dfOT1.ParentStyleUsing.UseForeColor = False
        Me.dfOT1.Size = New System.Drawing.Size(75, 25)
        XrSummary1.Running = DevExpress.XtraReports.UI.SummaryRunning.Group
        Me.dfOT1.Summary = XrSummary1
        Me.dfOT1.Text = "OT #1"
        '
        'dfOT2
        '
        Me.dfOT2.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.dfOT2.Font = New System.Drawing.Font("Times New Roman", 11.0!)
        Me.dfOT2.Location = New System.Drawing.Point(75, 0)
        Me.dfOT2.Name = "dfOT2"
        Me.dfOT2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfOT2.ParentStyleUsing.UseBorders = False
        Me.dfOT2.ParentStyleUsing.UseFont = False
        Me.dfOT2.Size = New System.Drawing.Size(75, 25)
        Me.dfOT2.Text = "OT #2"
        '
        'dfOT3
        '
        Me.dfOT3.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.dfOT3.Font = New System.Drawing.Font("Times New Roman", 11.0!)
        Me.dfOT3.Location = New System.Drawing.Point(150, 0)
        Me.dfOT3.Name = "dfOT3"
        Me.dfOT3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfOT3.ParentStyleUsing.UseBorders = False
        Me.dfOT3.ParentStyleUsing.UseFont = False
        Me.dfOT3.Size = New System.Drawing.Size(75, 25)
        Me.dfOT3.Text = "OT #3"
        '
        'dfOT4
        '
        Me.dfOT4.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.dfOT4.Font = New System.Drawing.Font("Times New Roman", 11.0!)
        Me.dfOT4.Location = New System.Drawing.Point(225, 0)
        Me.dfOT4.Name = "dfOT4"
        Me.dfOT4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfOT4.ParentStyleUsing.UseBorders = False
        Me.dfOT4.ParentStyleUsing.UseFont = False
        Me.dfOT4.Size = New System.Drawing.Size(75, 25)
        Me.dfOT4.Text = "OT #4"
        '
        'dfLate
        '
        Me.dfLate.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.dfLate.Font = New System.Drawing.Font("Times New Roman", 11.0!)
        Me.dfLate.Location = New System.Drawing.Point(300, 0)
        Me.dfLate.Name = "dfLate"
        Me.dfLate.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfLate.ParentStyleUsing.UseBorders = False
        Me.dfLate.ParentStyleUsing.UseFont = False
        Me.dfLate.Size = New System.Drawing.Size(75, 25)
        Me.dfLate.Text = "Lateness"
        '
        'dfEarly
        '
        Me.dfEarly.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.dfEarly.Font = New System.Drawing.Font("Times New Roman", 11.0!)
        Me.dfEarly.Location = New System.Drawing.Point(375, 0)
        Me.dfEarly.Name = "dfEarly"
        Me.dfEarly.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfEarly.ParentStyleUsing.UseBorders = False
        Me.dfEarly.ParentStyleUsing.UseFont = False
        Me.dfEarly.Size = New System.Drawing.Size(75, 25)
        Me.dfEarly.Text = "Early Out"
        '
        'dfNPH
        '
        Me.dfNPH.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.dfNPH.Font = New System.Drawing.Font("Times New Roman", 11.0!)
        Me.dfNPH.Location = New System.Drawing.Point(450, 0)
        Me.dfNPH.Name = "dfNPH"
        Me.dfNPH.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfNPH.ParentStyleUsing.UseBorders = False
        Me.dfNPH.ParentStyleUsing.UseFont = False
        Me.dfNPH.Size = New System.Drawing.Size(92, 25)
        Me.dfNPH.Text = "No Pay Hr"
        '
        'dfAL
        '
        Me.dfAL.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.dfAL.Location = New System.Drawing.Point(542, 0)
        Me.dfAL.Name = "dfAL"
        Me.dfAL.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfAL.ParentStyleUsing.UseBorders = False
        Me.dfAL.Size = New System.Drawing.Size(75, 25)
        Me.dfAL.Text = "Annual"
        '
        'dfMC
        '
        Me.dfMC.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.dfMC.Location = New System.Drawing.Point(617, 0)
        Me.dfMC.Name = "dfMC"
        Me.dfMC.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfMC.ParentStyleUsing.UseBorders = False
        Me.dfMC.Size = New System.Drawing.Size(75, 25)
        Me.dfMC.Text = "MC"
        '
        'dfNPL
        '
        Me.dfNPL.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.dfNPL.Location = New System.Drawing.Point(692, 0)
        Me.dfNPL.Name = "dfNPL"
        Me.dfNPL.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfNPL.ParentStyleUsing.UseBorders = False
        Me.dfNPL.Size = New System.Drawing.Size(108, 25)
        Me.dfNPL.Text = "No Pay Leave"
        '
        'dfAbsentee
        '
        Me.dfAbsentee.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.dfAbsentee.Location = New System.Drawing.Point(800, 0)
        Me.dfAbsentee.Name = "dfAbsentee"
        Me.dfAbsentee.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfAbsentee.ParentStyleUsing.UseBorders = False
        Me.dfAbsentee.Size = New System.Drawing.Size(225, 25)
        Me.dfAbsentee.Text = "dfAbsentee"
        '
        'xrTable3
        '
        Me.xrTable3.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTable3.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrTable3.Location = New System.Drawing.Point(8, 10)
        Me.xrTable3.Name = "xrTable3"
        Me.xrTable3.ParentStyleUsing.UseFont = False
        Me.xrTable3.ParentStyleUsing.UseForeColor = False
        Me.xrTable3.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.xrTableRow3})
        Me.xrTable3.Size = New System.Drawing.Size(1025, 25)
        '
        'xrTableRow3
        '
        Me.xrTableRow3.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.xrTableCell10, Me.xrTableCell11, Me.xrTableCell12, Me.xrTableCell13, Me.xrTableCell14, Me.xrTableCell15, Me.xrTableCell16, Me.xrTableCell17, Me.xrTableCell18, Me.xrTableCell20, Me.xrTableCell21})
        Me.xrTableRow3.Name = "xrTableRow3"
        Me.xrTableRow3.Size = New System.Drawing.Size(1025, 25)
        '
        'xrTableCell10
        '
        Me.xrTableCell10.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.xrTableCell10.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell10.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrTableCell10.Location = New System.Drawing.Point(0, 0)
        Me.xrTableCell10.Name = "xrTableCell10"
        Me.xrTableCell10.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell10.ParentStyleUsing.UseBorders = False
        Me.xrTableCell10.ParentStyleUsing.UseFont = False
        Me.xrTableCell10.ParentStyleUsing.UseForeColor = False
        Me.xrTableCell10.Size = New System.Drawing.Size(75, 25)
        Me.xrTableCell10.Text = "OT #1"
        '
        'xrTableCell11
        '
        Me.xrTableCell11.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.xrTableCell11.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell11.Location = New System.Drawing.Point(75, 0)
        Me.xrTableCell11.Name = "xrTableCell11"
        Me.xrTableCell11.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell11.ParentStyleUsing.UseBorders = False
        Me.xrTableCell11.ParentStyleUsing.UseFont = False
        Me.xrTableCell11.Size = New System.Drawing.Size(75, 25)
        Me.xrTableCell11.Text = "OT #2"
        '
        'xrTableCell12
        '
        Me.xrTableCell12.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.xrTableCell12.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell12.Location = New System.Drawing.Point(150, 0)
        Me.xrTableCell12.Name = "xrTableCell12"
        Me.xrTableCell12.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell12.ParentStyleUsing.UseBorders = False
        Me.xrTableCell12.ParentStyleUsing.UseFont = False
        Me.xrTableCell12.Size = New System.Drawing.Size(75, 25)
        Me.xrTableCell12.Text = "OT #3"
        '
        'xrTableCell13
        '
        Me.xrTableCell13.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.xrTableCell13.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell13.Location = New System.Drawing.Point(225, 0)
        Me.xrTableCell13.Name = "xrTableCell13"
        Me.xrTableCell13.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell13.ParentStyleUsing.UseBorders = False
        Me.xrTableCell13.ParentStyleUsing.UseFont = False
        Me.xrTableCell13.Size = New System.Drawing.Size(75, 25)
        Me.xrTableCell13.Text = "OT #4"
        '
        'xrTableCell14
        '
        Me.xrTableCell14.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.xrTableCell14.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell14.Location = New System.Drawing.Point(300, 0)
        Me.xrTableCell14.Name = "xrTableCell14"
        Me.xrTableCell14.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell14.ParentStyleUsing.UseBorders = False
        Me.xrTableCell14.ParentStyleUsing.UseFont = False
        Me.xrTableCell14.Size = New System.Drawing.Size(75, 25)
        Me.xrTableCell14.Text = "Lateness"
        '
        'xrTableCell15
        '
        Me.xrTableCell15.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.xrTableCell15.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell15.Location = New System.Drawing.Point(375, 0)
        Me.xrTableCell15.Name = "xrTableCell15"
        Me.xrTableCell15.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell15.ParentStyleUsing.UseBorders = False
        Me.xrTableCell15.ParentStyleUsing.UseFont = False
        Me.xrTableCell15.Size = New System.Drawing.Size(75, 25)
        Me.xrTableCell15.Text = "Early Out"
        '
        'xrTableCell16
        '
        Me.xrTableCell16.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.xrTableCell16.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell16.Location = New System.Drawing.Point(450, 0)
        Me.xrTableCell16.Name = "xrTableCell16"
        Me.xrTableCell16.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell16.ParentStyleUsing.UseBorders = False
        Me.xrTableCell16.ParentStyleUsing.UseFont = False
        Me.xrTableCell16.Size = New System.Drawing.Size(92, 25)
        Me.xrTableCell16.Text = "No Pay Hr"
        '
        'xrTableCell17
        '
        Me.xrTableCell17.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.xrTableCell17.Location = New System.Drawing.Point(542, 0)
        Me.xrTableCell17.Name = "xrTableCell17"
        Me.xrTableCell17.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell17.ParentStyleUsing.UseBorders = False
        Me.xrTableCell17.Size = New System.Drawing.Size(75, 25)
        Me.xrTableCell17.Text = "Annual"
        '
        'xrTableCell18
        '
        Me.xrTableCell18.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.xrTableCell18.Location = New System.Drawing.Point(617, 0)
        Me.xrTableCell18.Name = "xrTableCell18"
        Me.xrTableCell18.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell18.ParentStyleUsing.UseBorders = False
        Me.xrTableCell18.Size = New System.Drawing.Size(75, 25)
        Me.xrTableCell18.Text = "MC"
        '
        'xrTableCell20
        '
        Me.xrTableCell20.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.xrTableCell20.Location = New System.Drawing.Point(692, 0)
        Me.xrTableCell20.Name = "xrTableCell20"
        Me.xrTableCell20.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell20.ParentStyleUsing.UseBorders = False
        Me.xrTableCell20.Size = New System.Drawing.Size(108, 25)
        Me.xrTableCell20.Text = "No Pay Leave"
        '
        'xrTableCell21
        '
        Me.xrTableCell21.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.xrTableCell21.Location = New System.Drawing.Point(800, 0)
        Me.xrTableCell21.Name = "xrTableCell21"
        Me.xrTableCell21.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell21.ParentStyleUsing.UseBorders = False
        Me.xrTableCell21.Size = New System.Drawing.Size(225, 25)
        Me.xrTableCell21.Text = "Absentee"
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
        Me.lblHeaderCompanyName.Text = "COMPANY NAME"
        Me.lblHeaderCompanyName.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'DailyCombineAll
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
        CType(Me.xrTable3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents PageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    Friend WithEvents PageFooter As DevExpress.XtraReports.UI.PageFooterBand
    Friend WithEvents xrPageInfo1 As DevExpress.XtraReports.UI.XRPageInfo
    Friend WithEvents xrLabel1 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrTable1 As DevExpress.XtraReports.UI.XRTable
    Private WithEvents xrTableRow1 As DevExpress.XtraReports.UI.XRTableRow
    Private WithEvents xrTableCell6 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell1 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell4 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell3 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell7 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell2 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrLabel6 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents dfName As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrLabel9 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents dfCardNo As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents GroupHeader1 As DevExpress.XtraReports.UI.GroupHeaderBand
    Private WithEvents xrLine1 As DevExpress.XtraReports.UI.XRLine
    Private WithEvents lblCardTo As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrLabel5 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblCardFrom As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrLabel4 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrLabel2 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblDateFrom As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrLabel3 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblDateTo As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrTableCell5 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell8 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTable2 As DevExpress.XtraReports.UI.XRTable
    Private WithEvents xrTableRow2 As DevExpress.XtraReports.UI.XRTableRow
    Private WithEvents dfDate As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfDept As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfDay As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfTimeIn As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfTimeOut As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfOT As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfTotal As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfStatus As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents GroupFooter1 As DevExpress.XtraReports.UI.GroupFooterBand

    Private WithEvents xrTable3 As DevExpress.XtraReports.UI.XRTable
    Private WithEvents xrTableRow3 As DevExpress.XtraReports.UI.XRTableRow
    Private WithEvents xrTableCell10 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell11 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell12 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell13 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell14 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell15 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell16 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell17 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell18 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell20 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell21 As DevExpress.XtraReports.UI.XRTableCell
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
    Private WithEvents dfMC As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfNPL As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfAbsentee As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand
    Friend WithEvents lblHeaderCompanyName As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrTableCell23 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfReason As DevExpress.XtraReports.UI.XRTableCell
End Class
