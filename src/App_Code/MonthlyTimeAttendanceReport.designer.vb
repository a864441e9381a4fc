Partial Public Class MonthlyTimeAttendanceReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    'NOTE: The following procedure is required by the DevExpress Report Designer
    'It can be modified using the DevExpress Report Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resourceFileName As String = "MonthlyTimeAttendanceReport.resx"
        Dim xrSummary18 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary
        Dim xrSummary17 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary
        Dim xrSummary13 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary
        Dim xrSummary16 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary
        Dim xrSummary15 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary
        Dim xrSummary14 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary
        Dim xrSummary12 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary
        Dim xrSummary10 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary
        Dim xrSummary6 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary
        Dim xrSummary8 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary
        Dim xrSummary9 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand
        Me.xrTable2 = New DevExpress.XtraReports.UI.XRTable
        Me.xrTableRow2 = New DevExpress.XtraReports.UI.XRTableRow
        Me.dfDate = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfDay = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfDayType = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfTimeIn = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfTimeOut = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfTotal = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfOT = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfShort = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfReason = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfRemark = New DevExpress.XtraReports.UI.XRTableCell
        Me.PageHeader = New DevExpress.XtraReports.UI.PageHeaderBand
        Me.lblCardTo = New DevExpress.XtraReports.UI.XRLabel
        Me.lblto2 = New DevExpress.XtraReports.UI.XRLabel
        Me.lblCardFrom = New DevExpress.XtraReports.UI.XRLabel
        Me.lblDateFrom = New DevExpress.XtraReports.UI.XRLabel
        Me.lblto = New DevExpress.XtraReports.UI.XRLabel
        Me.lblDateTo = New DevExpress.XtraReports.UI.XRLabel
        Me.xrLine1 = New DevExpress.XtraReports.UI.XRLine
        Me.lblcard = New DevExpress.XtraReports.UI.XRLabel
        Me.lbldate = New DevExpress.XtraReports.UI.XRLabel
        Me.lbltitle = New DevExpress.XtraReports.UI.XRLabel
        Me.PageFooter = New DevExpress.XtraReports.UI.PageFooterBand
        Me.xrPageInfo1 = New DevExpress.XtraReports.UI.XRPageInfo
        Me.xr1 = New DevExpress.XtraReports.UI.XRLabel
        Me.dfName = New DevExpress.XtraReports.UI.XRLabel
        Me.dfCardNo = New DevExpress.XtraReports.UI.XRLabel
        Me.xr3 = New DevExpress.XtraReports.UI.XRLabel
        Me.GroupHeader1 = New DevExpress.XtraReports.UI.GroupHeaderBand
        Me.xr2 = New DevExpress.XtraReports.UI.XRLabel
        Me.dfDept = New DevExpress.XtraReports.UI.XRLabel
        Me.xrTable1 = New DevExpress.XtraReports.UI.XRTable
        Me.xrTableRow1 = New DevExpress.XtraReports.UI.XRTableRow
        Me.xr4 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xr5 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xr6 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xr7 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xr8 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xr9 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xr10 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xr11 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xr12 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xr13 = New DevExpress.XtraReports.UI.XRTableCell
        Me.GroupFooter1 = New DevExpress.XtraReports.UI.GroupFooterBand
        Me.xrTable4 = New DevExpress.XtraReports.UI.XRTable
        Me.xrTableRow4 = New DevExpress.XtraReports.UI.XRTableRow
        Me.dfOT1 = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfOT2 = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfOT3 = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfOT4 = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfLate = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfEarly = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfNPH = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfAL = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell10 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableRow5 = New DevExpress.XtraReports.UI.XRTableRow
        Me.xrTableCell20 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell21 = New DevExpress.XtraReports.UI.XRTableCell
        Me.SumWorkDay = New DevExpress.XtraReports.UI.XRTableCell
        Me.SumPresent = New DevExpress.XtraReports.UI.XRTableCell
        Me.SumAbsent = New DevExpress.XtraReports.UI.XRTableCell
        Me.SumWork = New DevExpress.XtraReports.UI.XRTableCell
        Me.SumOT = New DevExpress.XtraReports.UI.XRTableCell
        Me.SumShort = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell29 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableRow3 = New DevExpress.XtraReports.UI.XRTableRow
        Me.xrTableCell11 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell12 = New DevExpress.XtraReports.UI.XRTableCell
        Me.SumOffDay = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell14 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell15 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell16 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell17 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell18 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell19 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableRow6 = New DevExpress.XtraReports.UI.XRTableRow
        Me.xrTableCell30 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell31 = New DevExpress.XtraReports.UI.XRTableCell
        Me.SumHoliday = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell33 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell34 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell35 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell36 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell37 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell38 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableRow7 = New DevExpress.XtraReports.UI.XRTableRow
        Me.xrTableCell39 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell40 = New DevExpress.XtraReports.UI.XRTableCell
        Me.SumTotalDay = New DevExpress.XtraReports.UI.XRTableCell
        Me.SumPresent2 = New DevExpress.XtraReports.UI.XRTableCell
        Me.SumAbsent2 = New DevExpress.XtraReports.UI.XRTableCell
        Me.SumWork2 = New DevExpress.XtraReports.UI.XRTableCell
        Me.SumOT2 = New DevExpress.XtraReports.UI.XRTableCell
        Me.SumShort2 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell47 = New DevExpress.XtraReports.UI.XRTableCell
        Me.TopMargin = New DevExpress.XtraReports.UI.TopMarginBand
        Me.lblHeaderCompanyName = New DevExpress.XtraReports.UI.XRLabel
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
        Me.xrTable2.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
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
        Me.xrTableRow2.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.dfDate, Me.dfDay, Me.dfDayType, Me.dfTimeIn, Me.dfTimeOut, Me.dfTotal, Me.dfOT, Me.dfShort, Me.dfReason, Me.dfRemark})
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
        'dfTotal
        '
        Me.dfTotal.Font = New System.Drawing.Font("Times New Roman", 10.0!)
        Me.dfTotal.Location = New System.Drawing.Point(459, 0)
        Me.dfTotal.Name = "dfTotal"
        Me.dfTotal.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfTotal.ParentStyleUsing.UseFont = False
        Me.dfTotal.Size = New System.Drawing.Size(79, 25)
        Me.dfTotal.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'dfOT
        '
        Me.dfOT.Font = New System.Drawing.Font("Times New Roman", 10.0!)
        Me.dfOT.Location = New System.Drawing.Point(538, 0)
        Me.dfOT.Name = "dfOT"
        Me.dfOT.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfOT.ParentStyleUsing.UseFont = False
        Me.dfOT.Size = New System.Drawing.Size(79, 25)
        Me.dfOT.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'dfShort
        '
        Me.dfShort.Font = New System.Drawing.Font("Times New Roman", 10.0!)
        Me.dfShort.Location = New System.Drawing.Point(617, 0)
        Me.dfShort.Name = "dfShort"
        Me.dfShort.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfShort.ParentStyleUsing.UseFont = False
        Me.dfShort.Size = New System.Drawing.Size(79, 25)
        Me.dfShort.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'dfReason
        '
        Me.dfReason.Location = New System.Drawing.Point(696, 0)
        Me.dfReason.Name = "dfReason"
        Me.dfReason.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfReason.Size = New System.Drawing.Size(130, 25)
        '
        'dfRemark
        '
        Me.dfRemark.Location = New System.Drawing.Point(826, 0)
        Me.dfRemark.Name = "dfRemark"
        Me.dfRemark.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfRemark.Size = New System.Drawing.Size(266, 25)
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
        Me.lbltitle.Text = "Monthly Time Attendance Report"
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
        'dfCardNo
        '
        Me.dfCardNo.Font = New System.Drawing.Font("Times New Roman", 11.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.dfCardNo.Location = New System.Drawing.Point(698, 0)
        Me.dfCardNo.Name = "dfCardNo"
        Me.dfCardNo.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfCardNo.ParentStyleUsing.UseFont = False
        Me.dfCardNo.Size = New System.Drawing.Size(183, 25)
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
        Me.xrTable1.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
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
        Me.xr9.Text = "Work"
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
        Me.xr10.Text = "OT"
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
        Me.xr11.Text = "Short"
        Me.xr11.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'xr12
        '
        Me.xr12.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xr12.Location = New System.Drawing.Point(696, 0)
        Me.xr12.Name = "xr12"
        Me.xr12.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xr12.ParentStyleUsing.UseFont = False
        Me.xr12.Size = New System.Drawing.Size(130, 25)
        Me.xr12.Text = "Reason"
        '
        'xr13
        '
        Me.xr13.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xr13.Location = New System.Drawing.Point(826, 0)
        Me.xr13.Name = "xr13"
        Me.xr13.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xr13.ParentStyleUsing.UseFont = False
        Me.xr13.Size = New System.Drawing.Size(266, 25)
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
        Me.SumWorkDay.Size = New System.Drawing.Size(90, 18)
        xrSummary18.Running = DevExpress.XtraReports.UI.SummaryRunning.Group
        Me.SumWorkDay.Summary = xrSummary18
        Me.SumWorkDay.Text = "0"
        Me.SumWorkDay.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'SumPresent
        '
        Me.SumPresent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SumPresent.Location = New System.Drawing.Point(198, 0)
        Me.SumPresent.Name = "SumPresent"
        Me.SumPresent.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.SumPresent.ParentStyleUsing.UseFont = False
        Me.SumPresent.Size = New System.Drawing.Size(90, 18)
        xrSummary17.Running = DevExpress.XtraReports.UI.SummaryRunning.Group
        Me.SumPresent.Summary = xrSummary17
        Me.SumPresent.Text = "0"
        Me.SumPresent.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'SumAbsent
        '
        Me.SumAbsent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SumAbsent.Location = New System.Drawing.Point(288, 0)
        Me.SumAbsent.Name = "SumAbsent"
        Me.SumAbsent.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.SumAbsent.ParentStyleUsing.UseFont = False
        Me.SumAbsent.Size = New System.Drawing.Size(90, 18)
        xrSummary13.Running = DevExpress.XtraReports.UI.SummaryRunning.Group
        Me.SumAbsent.Summary = xrSummary13
        Me.SumAbsent.Text = "0"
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
        Me.SumOffDay.Size = New System.Drawing.Size(90, 18)
        xrSummary16.Running = DevExpress.XtraReports.UI.SummaryRunning.Group
        Me.SumOffDay.Summary = xrSummary16
        Me.SumOffDay.Text = "0"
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
        xrSummary15.Running = DevExpress.XtraReports.UI.SummaryRunning.Group
        Me.xrTableCell19.Summary = xrSummary15
        Me.xrTableCell19.Visible = False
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
        Me.SumHoliday.Borders = CType(DevExpress.XtraPrinting.BorderSide.Bottom, DevExpress.XtraPrinting.BorderSide)
        Me.SumHoliday.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SumHoliday.Location = New System.Drawing.Point(108, 0)
        Me.SumHoliday.Name = "SumHoliday"
        Me.SumHoliday.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.SumHoliday.ParentStyleUsing.UseBorders = False
        Me.SumHoliday.ParentStyleUsing.UseFont = False
        Me.SumHoliday.Size = New System.Drawing.Size(90, 18)
        xrSummary14.Running = DevExpress.XtraReports.UI.SummaryRunning.Group
        Me.SumHoliday.Summary = xrSummary14
        Me.SumHoliday.Text = "0"
        Me.SumHoliday.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrTableCell33
        '
        Me.xrTableCell33.Borders = CType(DevExpress.XtraPrinting.BorderSide.Bottom, DevExpress.XtraPrinting.BorderSide)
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
        Me.xrTableCell34.Borders = CType(DevExpress.XtraPrinting.BorderSide.Bottom, DevExpress.XtraPrinting.BorderSide)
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
        Me.xrTableCell35.Borders = CType(DevExpress.XtraPrinting.BorderSide.Bottom, DevExpress.XtraPrinting.BorderSide)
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
        Me.xrTableCell36.Borders = CType(DevExpress.XtraPrinting.BorderSide.Bottom, DevExpress.XtraPrinting.BorderSide)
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
        Me.xrTableCell37.Borders = CType(DevExpress.XtraPrinting.BorderSide.Bottom, DevExpress.XtraPrinting.BorderSide)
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
        xrSummary12.Running = DevExpress.XtraReports.UI.SummaryRunning.Group
        Me.xrTableCell38.Summary = xrSummary12
        Me.xrTableCell38.Visible = False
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
        Me.SumTotalDay.Borders = CType(DevExpress.XtraPrinting.BorderSide.Bottom, DevExpress.XtraPrinting.BorderSide)
        Me.SumTotalDay.Location = New System.Drawing.Point(108, 0)
        Me.SumTotalDay.Name = "SumTotalDay"
        Me.SumTotalDay.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.SumTotalDay.ParentStyleUsing.UseBorders = False
        Me.SumTotalDay.Size = New System.Drawing.Size(90, 18)
        xrSummary10.Func = DevExpress.XtraReports.UI.SummaryFunc.Count
        xrSummary10.Running = DevExpress.XtraReports.UI.SummaryRunning.Group
        Me.SumTotalDay.Summary = xrSummary10
        Me.SumTotalDay.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'SumPresent2
        '
        Me.SumPresent2.Borders = CType(DevExpress.XtraPrinting.BorderSide.Bottom, DevExpress.XtraPrinting.BorderSide)
        Me.SumPresent2.Location = New System.Drawing.Point(198, 0)
        Me.SumPresent2.Name = "SumPresent2"
        Me.SumPresent2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.SumPresent2.ParentStyleUsing.UseBorders = False
        Me.SumPresent2.Size = New System.Drawing.Size(90, 18)
        xrSummary6.Running = DevExpress.XtraReports.UI.SummaryRunning.Group
        Me.SumPresent2.Summary = xrSummary6
        Me.SumPresent2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'SumAbsent2
        '
        Me.SumAbsent2.Borders = CType(DevExpress.XtraPrinting.BorderSide.Bottom, DevExpress.XtraPrinting.BorderSide)
        Me.SumAbsent2.Location = New System.Drawing.Point(288, 0)
        Me.SumAbsent2.Name = "SumAbsent2"
        Me.SumAbsent2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.SumAbsent2.ParentStyleUsing.UseBorders = False
        Me.SumAbsent2.Size = New System.Drawing.Size(90, 18)
        xrSummary8.Running = DevExpress.XtraReports.UI.SummaryRunning.Group
        Me.SumAbsent2.Summary = xrSummary8
        Me.SumAbsent2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'SumWork2
        '
        Me.SumWork2.Borders = CType(DevExpress.XtraPrinting.BorderSide.Bottom, DevExpress.XtraPrinting.BorderSide)
        Me.SumWork2.Location = New System.Drawing.Point(378, 0)
        Me.SumWork2.Name = "SumWork2"
        Me.SumWork2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.SumWork2.ParentStyleUsing.UseBorders = False
        Me.SumWork2.Size = New System.Drawing.Size(90, 18)
        Me.SumWork2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'SumOT2
        '
        Me.SumOT2.Borders = CType(DevExpress.XtraPrinting.BorderSide.Bottom, DevExpress.XtraPrinting.BorderSide)
        Me.SumOT2.Location = New System.Drawing.Point(468, 0)
        Me.SumOT2.Name = "SumOT2"
        Me.SumOT2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.SumOT2.ParentStyleUsing.UseBorders = False
        Me.SumOT2.Size = New System.Drawing.Size(90, 18)
        Me.SumOT2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'SumShort2
        '
        Me.SumShort2.Borders = CType(DevExpress.XtraPrinting.BorderSide.Bottom, DevExpress.XtraPrinting.BorderSide)
        Me.SumShort2.Location = New System.Drawing.Point(558, 0)
        Me.SumShort2.Name = "SumShort2"
        Me.SumShort2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.SumShort2.ParentStyleUsing.UseBorders = False
        Me.SumShort2.Size = New System.Drawing.Size(90, 18)
        Me.SumShort2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'xrTableCell47
        '
        Me.xrTableCell47.Location = New System.Drawing.Point(648, 0)
        Me.xrTableCell47.Name = "xrTableCell47"
        Me.xrTableCell47.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell47.Size = New System.Drawing.Size(110, 18)
        xrSummary9.Running = DevExpress.XtraReports.UI.SummaryRunning.Group
        Me.xrTableCell47.Summary = xrSummary9
        Me.xrTableCell47.Visible = False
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
        'MonthlyTimeAttendanceReport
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
End Class
