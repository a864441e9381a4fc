Imports System
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Printing
Imports DevExpress.XtraPrinting

Imports DevExpress.XtraReports.UI

Imports System.Data.SqlClient
Imports System.Data
Imports System.Configuration
''' <summary>
''' Builds a landscape attendance report for a custom 1169 by 827 page. Rows are grouped by CardNo.
''' Each detail band prints a two-row table: the first row holds the day's bound values and the
''' second holds the "Scans" row with up to six raw scan times.
''' </summary>
Public Class MonthlyTimeAttendanceReport2
    Inherits DevExpress.XtraReports.UI.XtraReport
    Public aDateFrom As Date
    ''' <summary>
    ''' Holds the company name label and the print date-time. The parameterized constructor decides
    ''' whether this band is visible, based on the company name query.
    ''' </summary>
    Private WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand
    Friend WithEvents lblHeaderCompanyName As DevExpress.XtraReports.UI.XRLabel
    Public aDateTo As Date
    Public DSSummary As DataSet
    Dim ddatefrom As String
    ''' <summary>
    ''' This is the column-caption table in the group header, so the captions repeat above each
    ''' card's rows. Its cell x positions and widths (0, 67, 144 ... 912) match the xrTable2 cells,
    ''' so a column width change must be made in both tables.
    ''' </summary>
    Private WithEvents xrTable1 As DevExpress.XtraReports.UI.XRTable
    Private WithEvents xrTableRow1 As DevExpress.XtraReports.UI.XRTableRow
    Private WithEvents xr4 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xr7 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xr8 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xr9 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xr10 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xr11 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xr12 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xr5 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xr2 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents dfDept As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xr13 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell1 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell2 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell3 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell4 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell5 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell6 As DevExpress.XtraReports.UI.XRTableCell
    ''' <summary>
    ''' The detail table; its first row is xrTableRow2 and its second is xrTableRow3.
    ''' </summary>
    Private WithEvents xrTable2 As DevExpress.XtraReports.UI.XRTable
    Private WithEvents xrTableRow2 As DevExpress.XtraReports.UI.XRTableRow
    Private WithEvents xrTB1 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTB2 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTB4 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTB5 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTB7 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTB8 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTB9 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTB10 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTB11 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTB12 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTB13 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTB14 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTB15 As DevExpress.XtraReports.UI.XRTableCell
    ''' <summary>
    ''' Holds the "Scans" caption cell, a blank cell, and the six scan cells at x 144 to 462. These
    ''' sit under Time In through Actual Work Hrs, then blank cells fill out the remaining columns.
    ''' </summary>
    Private WithEvents xrTableRow3 As DevExpress.XtraReports.UI.XRTableRow
    Private WithEvents xrTableCell7 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell8 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrScan1 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrScan2 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrScan3 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrScan4 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrScan5 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrScan6 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell15 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell16 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell17 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell18 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell19 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell20 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell21 As DevExpress.XtraReports.UI.XRTableCell
    ''' <summary>
    ''' An empty band, 7 units high, that only adds spacing after each card group.
    ''' </summary>
    Private WithEvents GroupFooter1 As DevExpress.XtraReports.UI.GroupFooterBand
    Dim ddateto As String

    ''' <summary>
    ''' Runs only the designer layout. No data source, bindings or company name query are set up, so
    ''' the header labels keep their designer placeholder texts.
    ''' </summary>
    Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Builds the report over aInfo, one detail row per table row. The group header groups and
    ''' sorts rows by CardNo, so aInfo needs a CardNo column alongside the columns bound below.
    ''' </summary>
    Sub New(ByVal aInfo As DataTable, ByVal datefrom As DateTime, ByVal dateto As DateTime, _
            ByVal cardfrom As String, ByVal cardto As String, ByVal aLang As String)
        InitializeComponent()
        ' Stored as public fields so callers can read back the range the report was built for.
        aDateFrom = datefrom
        aDateTo = dateto
        ' Header labels use day-first display format. The two fields below keep year-first strings
        ' of the same dates.
        Me.lblDateFrom.Text = Format(datefrom, "dd/MM/yyyy")
        Me.lblDateTo.Text = Format(dateto, "dd/MM/yyyy")
        ddatefrom = Format(datefrom, "yyyy/MM/dd")
        ddateto = Format(dateto, "yyyy/MM/dd")
        ' The card range is only displayed. Nothing here filters aInfo by it, so the caller must
        ' pass rows already limited to that range.
        Me.lblCardFrom.Text = cardfrom
        Me.lblCardTo.Text = cardto
        ' The report iterates over aInfo. Each binding below names aInfo explicitly, so a column
        ' missing from the table surfaces when the report binds, not here.
        Me.DataSource = aInfo
        ' These three fields sit in the group header, so they show the values of each CardNo
        ' group's first row.
        Me.dfDept.DataBindings.Add("Text", aInfo, "DepartmentDesc")
        Me.dfName.DataBindings.Add("Text", aInfo, "Name")
        Me.dfCardNo.DataBindings.Add("Text", aInfo, "CardNo")

        ' Each xrTBn cell sits under the caption cell at the same x position in xrTable1. For
        ' example, xrTB7 at x 402 prints TotalHour under "Work Hrs".
        Me.xrTB1.DataBindings.Add("Text", aInfo, "TrDate")
        Me.xrTB2.DataBindings.Add("Text", aInfo, "TrDay")
        Me.xrTB3.DataBindings.Add("Text", aInfo, "TimeIn")
        Me.xrTB4.DataBindings.Add("Text", aInfo, "LunchOut")
        Me.xrTB5.DataBindings.Add("Text", aInfo, "LunchIn")
        Me.xrTB6.DataBindings.Add("Text", aInfo, "TimeOut")
        Me.xrTB7.DataBindings.Add("Text", aInfo, "TotalHour")
        Me.xrTB8.DataBindings.Add("Text", aInfo, "WorkHourAfterDeduct")
        Me.xrTB9.DataBindings.Add("Text", aInfo, "NormalOTMin")
        Me.xrTB10.DataBindings.Add("Text", aInfo, "OffDayOTMin")
        Me.xrTB11.DataBindings.Add("Text", aInfo, "IsAL")
        Me.xrTB12.DataBindings.Add("Text", aInfo, "IsML")
        Me.xrTB13.DataBindings.Add("Text", aInfo, "LateInHour")
        Me.xrTB14.DataBindings.Add("Text", aInfo, "EarlyOutHour")
        Me.xrTB15.DataBindings.Add("Text", aInfo, "ManualRemark")

        ' Scan1 to Scan6 fill the second detail row, one per column from Time In across to Actual
        ' Work Hrs.
        Me.xrScan1.DataBindings.Add("Text", aInfo, "Scan1")
        Me.xrScan2.DataBindings.Add("Text", aInfo, "Scan2")
        Me.xrScan3.DataBindings.Add("Text", aInfo, "Scan3")
        Me.xrScan4.DataBindings.Add("Text", aInfo, "Scan4")
        Me.xrScan5.DataBindings.Add("Text", aInfo, "Scan5")
        Me.xrScan6.DataBindings.Add("Text", aInfo, "Scan6")



        ' The connection string is read from the ConnStr app setting. The connection is opened
        ' only to fetch the company name for the top margin.
        Dim MySQLConn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim MySQLComm As SqlCommand
        Dim MySQLReader As SqlDataReader
        Dim sCompanyName As String = ""
        Try
            MySQLConn.Open()

            ' Only the first column of the first row returned is used. Any further rows are
            ' ignored.
            Dim sql_str = "Select table41_01 from table41"
            MySQLComm = New SqlCommand(sql_str, MySQLConn)
            MySQLReader = MySQLComm.ExecuteReader()
            If MySQLReader.Read Then
                ' A DBNull company name turns into an empty string through ToString, so it takes
                ' the hidden-band path below.
                sCompanyName = MySQLReader.Item(0).ToString()
            End If
            MySQLReader.Close()


            ' With no row, or an empty value, the top margin band is hidden rather than printed
            ' with the designer's placeholder text.
            If sCompanyName = "" Then
                Me.TopMargin.Visible = False
            Else
                Me.TopMargin.Visible = True
                lblHeaderCompanyName.Text = sCompanyName
            End If
        Catch ex As Exception
            ' Any failure, such as a missing ConnStr setting, a failed Open or a failed query,
            ' only hides the company name band. The report itself is still built and usable.
            Me.TopMargin.Visible = False
        Finally
            ' Runs on every path, so the connection is closed even when Open or the query fails.
            MySQLConn.Close()
        End Try


    End Sub
    ''' <summary>
    ''' Disposes the designer's component container only on an explicit Dispose call, then lets the
    ''' base report release its bands and controls.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents xrPageInfo1 As DevExpress.XtraReports.UI.XRPageInfo
    Friend WithEvents lbltitle As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xr1 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents dfName As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xr3 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents dfCardNo As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Groups on CardNo in ascending order with GroupUnion.WholePage. This keeps the header and its
    ''' card's rows together on one page when they fit.
    ''' </summary>
    Private WithEvents GroupHeader1 As DevExpress.XtraReports.UI.GroupHeaderBand
    Private WithEvents xrLine1 As DevExpress.XtraReports.UI.XRLine
    Private WithEvents lblCardTo As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblto2 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblCardFrom As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblcard As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lbldate As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblDateFrom As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblto As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblDateTo As DevExpress.XtraReports.UI.XRLabel
    ' Required by the Designer
    Private components As System.ComponentModel.IContainer



    ' NOTE: The following procedure is required by the Designer
    ' It can be modified using the Designer.  Do not modify it
    ' using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resourceFileName As String = "MonthlyTimeAttendanceReport2.resx"
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand
        Me.xrTable2 = New DevExpress.XtraReports.UI.XRTable
        Me.xrTableRow2 = New DevExpress.XtraReports.UI.XRTableRow
        Me.xrTB1 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTB2 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTB3 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTB4 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTB5 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTB6 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTB7 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTB8 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTB9 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTB10 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTB11 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTB12 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTB13 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTB14 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTB15 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableRow3 = New DevExpress.XtraReports.UI.XRTableRow
        Me.xrTableCell7 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell8 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrScan1 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrScan2 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrScan3 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrScan4 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrScan5 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrScan6 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell15 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell16 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell17 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell18 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell19 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell20 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell21 = New DevExpress.XtraReports.UI.XRTableCell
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
        Me.xr7 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xr8 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xr9 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xr10 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xr11 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xr12 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xr13 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell2 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell3 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell1 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell5 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell4 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell6 = New DevExpress.XtraReports.UI.XRTableCell
        Me.TopMargin = New DevExpress.XtraReports.UI.TopMarginBand
        Me.lblHeaderCompanyName = New DevExpress.XtraReports.UI.XRLabel
        Me.GroupFooter1 = New DevExpress.XtraReports.UI.GroupFooterBand
        CType(Me.xrTable2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xrTable1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrTable2})
        Me.Detail.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.Detail.Height = 40
        Me.Detail.Name = "Detail"
        Me.Detail.ParentStyleUsing.UseForeColor = False
        '
        'xrTable2
        '
        Me.xrTable2.BackColor = System.Drawing.Color.Empty
        Me.xrTable2.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.xrTable2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrTable2.Location = New System.Drawing.Point(8, 0)
        Me.xrTable2.Name = "xrTable2"
        Me.xrTable2.ParentStyleUsing.UseBackColor = False
        Me.xrTable2.ParentStyleUsing.UseBorders = False
        Me.xrTable2.ParentStyleUsing.UseForeColor = False
        Me.xrTable2.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.xrTableRow2, Me.xrTableRow3})
        Me.xrTable2.Size = New System.Drawing.Size(1117, 40)
        '
        'xrTableRow2
        '
        Me.xrTableRow2.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.xrTB1, Me.xrTB2, Me.xrTB3, Me.xrTB4, Me.xrTB5, Me.xrTB6, Me.xrTB7, Me.xrTB8, Me.xrTB9, Me.xrTB10, Me.xrTB11, Me.xrTB12, Me.xrTB13, Me.xrTB14, Me.xrTB15})
        Me.xrTableRow2.Name = "xrTableRow2"
        Me.xrTableRow2.Size = New System.Drawing.Size(1117, 20)
        '
        'xrTB1
        '
        Me.xrTB1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xrTB1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.xrTB1.Location = New System.Drawing.Point(0, 0)
        Me.xrTB1.Name = "xrTB1"
        Me.xrTB1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTB1.ParentStyleUsing.UseFont = False
        Me.xrTB1.ParentStyleUsing.UseForeColor = False
        Me.xrTB1.Size = New System.Drawing.Size(67, 20)
        Me.xrTB1.Text = "xx/xx/xxxx"
        Me.xrTB1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'xrTB2
        '
        Me.xrTB2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xrTB2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.xrTB2.Location = New System.Drawing.Point(67, 0)
        Me.xrTB2.Name = "xrTB2"
        Me.xrTB2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTB2.ParentStyleUsing.UseFont = False
        Me.xrTB2.ParentStyleUsing.UseForeColor = False
        Me.xrTB2.Size = New System.Drawing.Size(77, 20)
        Me.xrTB2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'xrTB3
        '
        Me.xrTB3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xrTB3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.xrTB3.Location = New System.Drawing.Point(144, 0)
        Me.xrTB3.Name = "xrTB3"
        Me.xrTB3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTB3.ParentStyleUsing.UseFont = False
        Me.xrTB3.ParentStyleUsing.UseForeColor = False
        Me.xrTB3.Size = New System.Drawing.Size(60, 20)
        Me.xrTB3.Text = "00:00"
        Me.xrTB3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrTB4
        '
        Me.xrTB4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xrTB4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.xrTB4.Location = New System.Drawing.Point(204, 0)
        Me.xrTB4.Name = "xrTB4"
        Me.xrTB4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTB4.ParentStyleUsing.UseFont = False
        Me.xrTB4.ParentStyleUsing.UseForeColor = False
        Me.xrTB4.Size = New System.Drawing.Size(69, 20)
        Me.xrTB4.Text = "00:00"
        Me.xrTB4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrTB5
        '
        Me.xrTB5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xrTB5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.xrTB5.Location = New System.Drawing.Point(273, 0)
        Me.xrTB5.Name = "xrTB5"
        Me.xrTB5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTB5.ParentStyleUsing.UseFont = False
        Me.xrTB5.ParentStyleUsing.UseForeColor = False
        Me.xrTB5.Size = New System.Drawing.Size(69, 20)
        Me.xrTB5.Text = "00:00"
        Me.xrTB5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrTB6
        '
        Me.xrTB6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xrTB6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.xrTB6.Location = New System.Drawing.Point(342, 0)
        Me.xrTB6.Name = "xrTB6"
        Me.xrTB6.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTB6.ParentStyleUsing.UseFont = False
        Me.xrTB6.ParentStyleUsing.UseForeColor = False
        Me.xrTB6.Size = New System.Drawing.Size(60, 20)
        Me.xrTB6.Text = "00:00"
        Me.xrTB6.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrTB7
        '
        Me.xrTB7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xrTB7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.xrTB7.Location = New System.Drawing.Point(402, 0)
        Me.xrTB7.Name = "xrTB7"
        Me.xrTB7.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTB7.ParentStyleUsing.UseFont = False
        Me.xrTB7.ParentStyleUsing.UseForeColor = False
        Me.xrTB7.Size = New System.Drawing.Size(60, 20)
        Me.xrTB7.Text = "00:00"
        Me.xrTB7.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrTB8
        '
        Me.xrTB8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xrTB8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.xrTB8.Location = New System.Drawing.Point(462, 0)
        Me.xrTB8.Name = "xrTB8"
        Me.xrTB8.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTB8.ParentStyleUsing.UseFont = False
        Me.xrTB8.ParentStyleUsing.UseForeColor = False
        Me.xrTB8.Size = New System.Drawing.Size(100, 20)
        Me.xrTB8.Text = "00:00"
        Me.xrTB8.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrTB9
        '
        Me.xrTB9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xrTB9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.xrTB9.Location = New System.Drawing.Point(562, 0)
        Me.xrTB9.Name = "xrTB9"
        Me.xrTB9.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTB9.ParentStyleUsing.UseFont = False
        Me.xrTB9.ParentStyleUsing.UseForeColor = False
        Me.xrTB9.Size = New System.Drawing.Size(60, 20)
        Me.xrTB9.Text = "00:00"
        Me.xrTB9.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrTB10
        '
        Me.xrTB10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xrTB10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.xrTB10.Location = New System.Drawing.Point(622, 0)
        Me.xrTB10.Name = "xrTB10"
        Me.xrTB10.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTB10.ParentStyleUsing.UseFont = False
        Me.xrTB10.ParentStyleUsing.UseForeColor = False
        Me.xrTB10.Size = New System.Drawing.Size(70, 20)
        Me.xrTB10.Text = "00:00"
        Me.xrTB10.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrTB11
        '
        Me.xrTB11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xrTB11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.xrTB11.Location = New System.Drawing.Point(692, 0)
        Me.xrTB11.Name = "xrTB11"
        Me.xrTB11.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTB11.ParentStyleUsing.UseFont = False
        Me.xrTB11.ParentStyleUsing.UseForeColor = False
        Me.xrTB11.Size = New System.Drawing.Size(50, 20)
        Me.xrTB11.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrTB12
        '
        Me.xrTB12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xrTB12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.xrTB12.Location = New System.Drawing.Point(742, 0)
        Me.xrTB12.Name = "xrTB12"
        Me.xrTB12.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTB12.ParentStyleUsing.UseFont = False
        Me.xrTB12.ParentStyleUsing.UseForeColor = False
        Me.xrTB12.Size = New System.Drawing.Size(50, 20)
        Me.xrTB12.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrTB13
        '
        Me.xrTB13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xrTB13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.xrTB13.Location = New System.Drawing.Point(792, 0)
        Me.xrTB13.Name = "xrTB13"
        Me.xrTB13.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTB13.ParentStyleUsing.UseFont = False
        Me.xrTB13.ParentStyleUsing.UseForeColor = False
        Me.xrTB13.Size = New System.Drawing.Size(60, 20)
        Me.xrTB13.Text = "00:00"
        Me.xrTB13.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrTB14
        '
        Me.xrTB14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xrTB14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.xrTB14.Location = New System.Drawing.Point(852, 0)
        Me.xrTB14.Name = "xrTB14"
        Me.xrTB14.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTB14.ParentStyleUsing.UseFont = False
        Me.xrTB14.ParentStyleUsing.UseForeColor = False
        Me.xrTB14.Size = New System.Drawing.Size(60, 20)
        Me.xrTB14.Text = "00:00"
        Me.xrTB14.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrTB15
        '
        Me.xrTB15.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xrTB15.Location = New System.Drawing.Point(912, 0)
        Me.xrTB15.Name = "xrTB15"
        Me.xrTB15.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTB15.ParentStyleUsing.UseFont = False
        Me.xrTB15.Size = New System.Drawing.Size(205, 20)
        Me.xrTB15.Text = "Remark"
        Me.xrTB15.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrTableRow3
        '
        Me.xrTableRow3.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.xrTableCell7, Me.xrTableCell8, Me.xrScan1, Me.xrScan2, Me.xrScan3, Me.xrScan4, Me.xrScan5, Me.xrScan6, Me.xrTableCell15, Me.xrTableCell16, Me.xrTableCell17, Me.xrTableCell18, Me.xrTableCell19, Me.xrTableCell20, Me.xrTableCell21})
        Me.xrTableRow3.Name = "xrTableRow3"
        Me.xrTableRow3.Size = New System.Drawing.Size(1117, 20)
        '
        'xrTableCell7
        '
        Me.xrTableCell7.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.xrTableCell7.Location = New System.Drawing.Point(0, 0)
        Me.xrTableCell7.Name = "xrTableCell7"
        Me.xrTableCell7.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell7.ParentStyleUsing.UseFont = False
        Me.xrTableCell7.ParentStyleUsing.UseForeColor = False
        Me.xrTableCell7.Size = New System.Drawing.Size(67, 20)
        Me.xrTableCell7.Text = "Scans"
        Me.xrTableCell7.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'xrTableCell8
        '
        Me.xrTableCell8.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.xrTableCell8.Location = New System.Drawing.Point(67, 0)
        Me.xrTableCell8.Name = "xrTableCell8"
        Me.xrTableCell8.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell8.ParentStyleUsing.UseFont = False
        Me.xrTableCell8.ParentStyleUsing.UseForeColor = False
        Me.xrTableCell8.Size = New System.Drawing.Size(77, 20)
        '
        'xrScan1
        '
        Me.xrScan1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.xrScan1.Location = New System.Drawing.Point(144, 0)
        Me.xrScan1.Name = "xrScan1"
        Me.xrScan1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrScan1.ParentStyleUsing.UseFont = False
        Me.xrScan1.ParentStyleUsing.UseForeColor = False
        Me.xrScan1.Size = New System.Drawing.Size(60, 20)
        Me.xrScan1.Text = "  "
        Me.xrScan1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrScan2
        '
        Me.xrScan2.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.xrScan2.Location = New System.Drawing.Point(204, 0)
        Me.xrScan2.Name = "xrScan2"
        Me.xrScan2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrScan2.ParentStyleUsing.UseFont = False
        Me.xrScan2.ParentStyleUsing.UseForeColor = False
        Me.xrScan2.Size = New System.Drawing.Size(69, 20)
        Me.xrScan2.Text = "  "
        Me.xrScan2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrScan3
        '
        Me.xrScan3.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.xrScan3.Location = New System.Drawing.Point(273, 0)
        Me.xrScan3.Name = "xrScan3"
        Me.xrScan3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrScan3.ParentStyleUsing.UseFont = False
        Me.xrScan3.ParentStyleUsing.UseForeColor = False
        Me.xrScan3.Size = New System.Drawing.Size(69, 20)
        Me.xrScan3.Text = "  "
        Me.xrScan3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrScan4
        '
        Me.xrScan4.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.xrScan4.Location = New System.Drawing.Point(342, 0)
        Me.xrScan4.Name = "xrScan4"
        Me.xrScan4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrScan4.ParentStyleUsing.UseFont = False
        Me.xrScan4.ParentStyleUsing.UseForeColor = False
        Me.xrScan4.Size = New System.Drawing.Size(60, 20)
        Me.xrScan4.Text = "  "
        Me.xrScan4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrScan5
        '
        Me.xrScan5.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.xrScan5.Location = New System.Drawing.Point(402, 0)
        Me.xrScan5.Name = "xrScan5"
        Me.xrScan5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrScan5.ParentStyleUsing.UseFont = False
        Me.xrScan5.ParentStyleUsing.UseForeColor = False
        Me.xrScan5.Size = New System.Drawing.Size(60, 20)
        Me.xrScan5.Text = "  "
        Me.xrScan5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrScan6
        '
        Me.xrScan6.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.xrScan6.Location = New System.Drawing.Point(462, 0)
        Me.xrScan6.Name = "xrScan6"
        Me.xrScan6.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrScan6.ParentStyleUsing.UseFont = False
        Me.xrScan6.ParentStyleUsing.UseForeColor = False
        Me.xrScan6.Size = New System.Drawing.Size(100, 20)
        Me.xrScan6.Text = "  "
        Me.xrScan6.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrTableCell15
        '
        Me.xrTableCell15.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.xrTableCell15.Location = New System.Drawing.Point(562, 0)
        Me.xrTableCell15.Name = "xrTableCell15"
        Me.xrTableCell15.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell15.ParentStyleUsing.UseFont = False
        Me.xrTableCell15.ParentStyleUsing.UseForeColor = False
        Me.xrTableCell15.Size = New System.Drawing.Size(60, 20)
        Me.xrTableCell15.Text = "  "
        Me.xrTableCell15.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrTableCell16
        '
        Me.xrTableCell16.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.xrTableCell16.Location = New System.Drawing.Point(622, 0)
        Me.xrTableCell16.Name = "xrTableCell16"
        Me.xrTableCell16.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell16.ParentStyleUsing.UseFont = False
        Me.xrTableCell16.ParentStyleUsing.UseForeColor = False
        Me.xrTableCell16.Size = New System.Drawing.Size(70, 20)
        Me.xrTableCell16.Text = "  "
        Me.xrTableCell16.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrTableCell17
        '
        Me.xrTableCell17.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.xrTableCell17.Location = New System.Drawing.Point(692, 0)
        Me.xrTableCell17.Name = "xrTableCell17"
        Me.xrTableCell17.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell17.ParentStyleUsing.UseFont = False
        Me.xrTableCell17.ParentStyleUsing.UseForeColor = False
        Me.xrTableCell17.Size = New System.Drawing.Size(50, 20)
        Me.xrTableCell17.Text = "  "
        Me.xrTableCell17.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrTableCell18
        '
        Me.xrTableCell18.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.xrTableCell18.Location = New System.Drawing.Point(742, 0)
        Me.xrTableCell18.Name = "xrTableCell18"
        Me.xrTableCell18.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell18.ParentStyleUsing.UseFont = False
        Me.xrTableCell18.ParentStyleUsing.UseForeColor = False
        Me.xrTableCell18.Size = New System.Drawing.Size(50, 20)
        Me.xrTableCell18.Text = "  "
        Me.xrTableCell18.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrTableCell19
        '
        Me.xrTableCell19.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.xrTableCell19.Location = New System.Drawing.Point(792, 0)
        Me.xrTableCell19.Name = "xrTableCell19"
        Me.xrTableCell19.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell19.ParentStyleUsing.UseFont = False
        Me.xrTableCell19.ParentStyleUsing.UseForeColor = False
        Me.xrTableCell19.Size = New System.Drawing.Size(60, 20)
        Me.xrTableCell19.Text = "  "
        Me.xrTableCell19.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrTableCell20
        '
        Me.xrTableCell20.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.xrTableCell20.Location = New System.Drawing.Point(852, 0)
        Me.xrTableCell20.Name = "xrTableCell20"
        Me.xrTableCell20.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell20.ParentStyleUsing.UseFont = False
        Me.xrTableCell20.ParentStyleUsing.UseForeColor = False
        Me.xrTableCell20.Size = New System.Drawing.Size(60, 20)
        Me.xrTableCell20.Text = "  "
        Me.xrTableCell20.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrTableCell21
        '
        Me.xrTableCell21.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.xrTableCell21.Location = New System.Drawing.Point(912, 0)
        Me.xrTableCell21.Name = "xrTableCell21"
        Me.xrTableCell21.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell21.ParentStyleUsing.UseFont = False
        Me.xrTableCell21.ParentStyleUsing.UseForeColor = False
        Me.xrTableCell21.Size = New System.Drawing.Size(205, 20)
        Me.xrTableCell21.Text = "  "
        Me.xrTableCell21.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.lblCardTo, Me.lblto2, Me.lblCardFrom, Me.lblDateFrom, Me.lblto, Me.lblDateTo, Me.xrLine1, Me.lblcard, Me.lbldate, Me.lbltitle})
        Me.PageHeader.Height = 73
        Me.PageHeader.Name = "PageHeader"
        '
        'lblCardTo
        '
        Me.lblCardTo.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblCardTo.Location = New System.Drawing.Point(550, 40)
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
        Me.lblto2.Location = New System.Drawing.Point(500, 40)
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
        Me.lblCardFrom.Location = New System.Drawing.Point(400, 40)
        Me.lblCardFrom.Name = "lblCardFrom"
        Me.lblCardFrom.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblCardFrom.ParentStyleUsing.UseFont = False
        Me.lblCardFrom.Size = New System.Drawing.Size(83, 17)
        Me.lblCardFrom.Text = "0"
        '
        'lblDateFrom
        '
        Me.lblDateFrom.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblDateFrom.Location = New System.Drawing.Point(75, 40)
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
        Me.lblto.Location = New System.Drawing.Point(175, 40)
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
        Me.lblDateTo.Location = New System.Drawing.Point(225, 40)
        Me.lblDateTo.Name = "lblDateTo"
        Me.lblDateTo.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblDateTo.ParentStyleUsing.UseFont = False
        Me.lblDateTo.Size = New System.Drawing.Size(83, 17)
        Me.lblDateTo.Text = "11/11/1111"
        '
        'xrLine1
        '
        Me.xrLine1.Location = New System.Drawing.Point(8, 60)
        Me.xrLine1.Name = "xrLine1"
        Me.xrLine1.Size = New System.Drawing.Size(1108, 8)
        '
        'lblcard
        '
        Me.lblcard.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblcard.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblcard.Location = New System.Drawing.Point(338, 40)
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
        Me.lbldate.Location = New System.Drawing.Point(12, 40)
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
        Me.lbltitle.Location = New System.Drawing.Point(10, 0)
        Me.lbltitle.Name = "lbltitle"
        Me.lbltitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lbltitle.ParentStyleUsing.UseFont = False
        Me.lbltitle.ParentStyleUsing.UseForeColor = False
        Me.lbltitle.Size = New System.Drawing.Size(1096, 33)
        Me.lbltitle.Text = "Monthly Attendance Summary "
        Me.lbltitle.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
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
        Me.xr1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xr1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.xr1.Location = New System.Drawing.Point(8, 48)
        Me.xr1.Name = "xr1"
        Me.xr1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xr1.ParentStyleUsing.UseFont = False
        Me.xr1.ParentStyleUsing.UseForeColor = False
        Me.xr1.Size = New System.Drawing.Size(58, 20)
        Me.xr1.Text = "Name :"
        '
        'dfName
        '
        Me.dfName.Font = New System.Drawing.Font("Arial", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dfName.Location = New System.Drawing.Point(71, 48)
        Me.dfName.Name = "dfName"
        Me.dfName.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfName.ParentStyleUsing.UseFont = False
        Me.dfName.Size = New System.Drawing.Size(183, 20)
        '
        'dfCardNo
        '
        Me.dfCardNo.Font = New System.Drawing.Font("Arial", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dfCardNo.Location = New System.Drawing.Point(702, 48)
        Me.dfCardNo.Name = "dfCardNo"
        Me.dfCardNo.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfCardNo.ParentStyleUsing.UseFont = False
        Me.dfCardNo.Size = New System.Drawing.Size(183, 20)
        '
        'xr3
        '
        Me.xr3.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xr3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.xr3.Location = New System.Drawing.Point(612, 48)
        Me.xr3.Name = "xr3"
        Me.xr3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xr3.ParentStyleUsing.UseFont = False
        Me.xr3.ParentStyleUsing.UseForeColor = False
        Me.xr3.Size = New System.Drawing.Size(83, 20)
        Me.xr3.Text = "Card No :"
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.dfName, Me.dfCardNo, Me.xr3, Me.xr2, Me.xr1, Me.dfDept, Me.xrTable1})
        Me.GroupHeader1.GroupFields.AddRange(New DevExpress.XtraReports.UI.GroupField() {New DevExpress.XtraReports.UI.GroupField("CardNo", DevExpress.XtraReports.UI.XRColumnSortOrder.Ascending)})
        Me.GroupHeader1.GroupUnion = DevExpress.XtraReports.UI.GroupUnion.WholePage
        Me.GroupHeader1.Height = 71
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'xr2
        '
        Me.xr2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xr2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.xr2.Location = New System.Drawing.Point(283, 48)
        Me.xr2.Name = "xr2"
        Me.xr2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xr2.ParentStyleUsing.UseFont = False
        Me.xr2.ParentStyleUsing.UseForeColor = False
        Me.xr2.Size = New System.Drawing.Size(108, 20)
        Me.xr2.Text = "Department :"
        '
        'dfDept
        '
        Me.dfDept.Font = New System.Drawing.Font("Arial", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dfDept.Location = New System.Drawing.Point(398, 48)
        Me.dfDept.Name = "dfDept"
        Me.dfDept.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfDept.ParentStyleUsing.UseFont = False
        Me.dfDept.Size = New System.Drawing.Size(183, 20)
        '
        'xrTable1
        '
        Me.xrTable1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.xrTable1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrTable1.Location = New System.Drawing.Point(8, 4)
        Me.xrTable1.Name = "xrTable1"
        Me.xrTable1.ParentStyleUsing.UseBackColor = False
        Me.xrTable1.ParentStyleUsing.UseForeColor = False
        Me.xrTable1.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.xrTableRow1})
        Me.xrTable1.Size = New System.Drawing.Size(1117, 39)
        '
        'xrTableRow1
        '
        Me.xrTableRow1.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.xr4, Me.xr5, Me.xr7, Me.xr8, Me.xr9, Me.xr10, Me.xr11, Me.xr12, Me.xr13, Me.xrTableCell2, Me.xrTableCell3, Me.xrTableCell1, Me.xrTableCell5, Me.xrTableCell4, Me.xrTableCell6})
        Me.xrTableRow1.Name = "xrTableRow1"
        Me.xrTableRow1.Size = New System.Drawing.Size(1117, 39)
        '
        'xr4
        '
        Me.xr4.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.xr4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xr4.Location = New System.Drawing.Point(0, 0)
        Me.xr4.Name = "xr4"
        Me.xr4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xr4.ParentStyleUsing.UseBorders = False
        Me.xr4.ParentStyleUsing.UseFont = False
        Me.xr4.Size = New System.Drawing.Size(67, 39)
        Me.xr4.Text = "Date"
        Me.xr4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'xr5
        '
        Me.xr5.Borders = CType((DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Bottom Or DevExpress.XtraPrinting.BorderSide.Right), DevExpress.XtraPrinting.BorderSide)
        Me.xr5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xr5.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xr5.Location = New System.Drawing.Point(67, 0)
        Me.xr5.Name = "xr5"
        Me.xr5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xr5.ParentStyleUsing.UseBorders = False
        Me.xr5.ParentStyleUsing.UseFont = False
        Me.xr5.ParentStyleUsing.UseForeColor = False
        Me.xr5.Size = New System.Drawing.Size(77, 39)
        Me.xr5.Text = "Day"
        Me.xr5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'xr7
        '
        Me.xr7.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.xr7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xr7.Location = New System.Drawing.Point(144, 0)
        Me.xr7.Name = "xr7"
        Me.xr7.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xr7.ParentStyleUsing.UseBorders = False
        Me.xr7.ParentStyleUsing.UseFont = False
        Me.xr7.Size = New System.Drawing.Size(60, 39)
        Me.xr7.Text = "Time In"
        Me.xr7.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xr8
        '
        Me.xr8.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.xr8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xr8.Location = New System.Drawing.Point(204, 0)
        Me.xr8.Name = "xr8"
        Me.xr8.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xr8.ParentStyleUsing.UseBorders = False
        Me.xr8.ParentStyleUsing.UseFont = False
        Me.xr8.Size = New System.Drawing.Size(69, 39)
        Me.xr8.Text = "Lunch Out"
        Me.xr8.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xr9
        '
        Me.xr9.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.xr9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xr9.Location = New System.Drawing.Point(273, 0)
        Me.xr9.Name = "xr9"
        Me.xr9.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xr9.ParentStyleUsing.UseBorders = False
        Me.xr9.ParentStyleUsing.UseFont = False
        Me.xr9.Size = New System.Drawing.Size(69, 39)
        Me.xr9.Text = "Lunch In"
        Me.xr9.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xr10
        '
        Me.xr10.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.xr10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xr10.Location = New System.Drawing.Point(342, 0)
        Me.xr10.Name = "xr10"
        Me.xr10.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xr10.ParentStyleUsing.UseBorders = False
        Me.xr10.ParentStyleUsing.UseFont = False
        Me.xr10.Size = New System.Drawing.Size(60, 39)
        Me.xr10.Text = "Time Out"
        Me.xr10.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xr11
        '
        Me.xr11.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.xr11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xr11.Location = New System.Drawing.Point(402, 0)
        Me.xr11.Name = "xr11"
        Me.xr11.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xr11.ParentStyleUsing.UseBorders = False
        Me.xr11.ParentStyleUsing.UseFont = False
        Me.xr11.Size = New System.Drawing.Size(60, 39)
        Me.xr11.Text = "Work Hrs"
        Me.xr11.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xr12
        '
        Me.xr12.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.xr12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xr12.Location = New System.Drawing.Point(462, 0)
        Me.xr12.Name = "xr12"
        Me.xr12.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xr12.ParentStyleUsing.UseBorders = False
        Me.xr12.ParentStyleUsing.UseFont = False
        Me.xr12.Size = New System.Drawing.Size(100, 39)
        Me.xr12.Text = "Actual Work Hrs (Deduct Lunch Hrs)"
        Me.xr12.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xr13
        '
        Me.xr13.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.xr13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xr13.Location = New System.Drawing.Point(562, 0)
        Me.xr13.Name = "xr13"
        Me.xr13.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xr13.ParentStyleUsing.UseBorders = False
        Me.xr13.ParentStyleUsing.UseFont = False
        Me.xr13.Size = New System.Drawing.Size(60, 39)
        Me.xr13.Text = "OT Hours"
        Me.xr13.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrTableCell2
        '
        Me.xrTableCell2.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.xrTableCell2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xrTableCell2.Location = New System.Drawing.Point(622, 0)
        Me.xrTableCell2.Name = "xrTableCell2"
        Me.xrTableCell2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell2.ParentStyleUsing.UseBorders = False
        Me.xrTableCell2.ParentStyleUsing.UseFont = False
        Me.xrTableCell2.Size = New System.Drawing.Size(70, 39)
        Me.xrTableCell2.Text = "Off Day OT"
        Me.xrTableCell2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrTableCell3
        '
        Me.xrTableCell3.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.xrTableCell3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xrTableCell3.Location = New System.Drawing.Point(692, 0)
        Me.xrTableCell3.Name = "xrTableCell3"
        Me.xrTableCell3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell3.ParentStyleUsing.UseBorders = False
        Me.xrTableCell3.ParentStyleUsing.UseFont = False
        Me.xrTableCell3.Size = New System.Drawing.Size(50, 39)
        Me.xrTableCell3.Text = "Annual Leave"
        Me.xrTableCell3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrTableCell1
        '
        Me.xrTableCell1.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.xrTableCell1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xrTableCell1.Location = New System.Drawing.Point(742, 0)
        Me.xrTableCell1.Name = "xrTableCell1"
        Me.xrTableCell1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell1.ParentStyleUsing.UseBorders = False
        Me.xrTableCell1.ParentStyleUsing.UseFont = False
        Me.xrTableCell1.Size = New System.Drawing.Size(50, 39)
        Me.xrTableCell1.Text = "Medical Leave"
        Me.xrTableCell1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrTableCell5
        '
        Me.xrTableCell5.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.xrTableCell5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xrTableCell5.Location = New System.Drawing.Point(792, 0)
        Me.xrTableCell5.Name = "xrTableCell5"
        Me.xrTableCell5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell5.ParentStyleUsing.UseBorders = False
        Me.xrTableCell5.ParentStyleUsing.UseFont = False
        Me.xrTableCell5.Size = New System.Drawing.Size(60, 39)
        Me.xrTableCell5.Text = "Late In Hrs"
        Me.xrTableCell5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrTableCell4
        '
        Me.xrTableCell4.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.xrTableCell4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xrTableCell4.Location = New System.Drawing.Point(852, 0)
        Me.xrTableCell4.Name = "xrTableCell4"
        Me.xrTableCell4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell4.ParentStyleUsing.UseBorders = False
        Me.xrTableCell4.ParentStyleUsing.UseFont = False
        Me.xrTableCell4.Size = New System.Drawing.Size(60, 39)
        Me.xrTableCell4.Text = "Early Out Hrs"
        Me.xrTableCell4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrTableCell6
        '
        Me.xrTableCell6.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.xrTableCell6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xrTableCell6.Location = New System.Drawing.Point(912, 0)
        Me.xrTableCell6.Name = "xrTableCell6"
        Me.xrTableCell6.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell6.ParentStyleUsing.UseBorders = False
        Me.xrTableCell6.ParentStyleUsing.UseFont = False
        Me.xrTableCell6.Size = New System.Drawing.Size(205, 39)
        Me.xrTableCell6.Text = "Remark"
        Me.xrTableCell6.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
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
        Me.lblHeaderCompanyName.Text = "Example Company"
        Me.lblHeaderCompanyName.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Height = 7
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'MonthlyTimeAttendanceReport2
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.PageHeader, Me.GroupHeader1, Me.TopMargin, Me.GroupFooter1})
        Me.Landscape = True
        Me.Margins = New System.Drawing.Printing.Margins(30, 0, 50, 0)
        Me.PageHeight = 827
        Me.PageWidth = 1169
        Me.PaperKind = System.Drawing.Printing.PaperKind.Custom
        CType(Me.xrTable2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xrTable1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    ' Declare Fields 
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    ''' <summary>
    ''' Repeats the title, the date range and the card range at the top of every page, below the top
    ''' margin.
    ''' </summary>
    Friend WithEvents PageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    Dim GrandShortMin As Double = 0

    ''' <summary>
    ''' Renders a minute count as "HH:mm". Days are folded into the hour part, so totals of a day or
    ''' more are not cut back below 24 hours. For example, 1500 minutes gives "25:00", and 75 gives
    ''' "01:15".
    ''' </summary>
    Public Function ConvertMinToHour(ByVal aMin As Long) As String
        Dim tsint As TimeSpan
        Dim lngHours As Long
        Dim strTime As String
        ' This is the TimeSpan hours, minutes, seconds constructor, so aMin is passed as an
        ' Integer count of minutes.
        tsint = New TimeSpan(0, aMin, 0)
        ' Without this branch, TimeSpan.Hours would show only the remainder after whole days. For
        ' example, 1500 minutes would print as "01:00".
        If tsint.Days >= 1 Then
            ' Hours are rebuilt from whole days plus the hour remainder. For example, 2890 minutes
            ' is 2 days, 0 hours and 10 minutes, so this gives 48 and the result is "48:10".
            lngHours = (tsint.Days * 24) + tsint.Hours
            strTime = Format(lngHours, "00") + ":" + Format(tsint.Minutes, "00")
        Else
            ' Under one day, Hours and Minutes are used directly; for example, 0 minutes gives
            ' "00:00".
            strTime = Format(tsint.Hours, "00") + ":" + Format(tsint.Minutes, "00")
        End If

        ' Assigning to the function name sets the return value.
        ConvertMinToHour = strTime
    End Function

    ''' <summary>
    ''' Colours the clock-in cell red when the row's IsLateIn flag is True. The same cell instance
    ''' prints every detail row, so each branch sets the colour explicitly. Otherwise a red from one
    ''' row would carry into the next.
    ''' </summary>
    Private Sub xrTB3_BeforePrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles xrTB3.BeforePrint
        ' This handler is wired only to xrTB3, so the sender is always that cell.
        Dim cell As XRTableCell = CType(sender, XRTableCell)

        Try
            Dim value As String = Me.GetCurrentColumnValue("TimeIn")
            Dim blnLate As Boolean = Me.GetCurrentColumnValue("IsLateIn")
            ' IsLateIn is compared through late binding. If reading or converting the value
            ' throws, for example a DBNull that cannot become a Boolean, the catch path applies.
            If Me.GetCurrentColumnValue("IsLateIn") = True Then
                cell.ForeColor = Color.Red
            Else
                cell.ForeColor = Color.Black
            End If
        Catch ex As Exception
            ' The fallback is black, so a row whose flag cannot be read never inherits red from
            ' the previous row.
            cell.ForeColor = Color.Black
        End Try

    End Sub

    ''' <summary>
    ''' Colours the clock-out cell red when IsEarlyOut is True. As with clock-in, black is set on
    ''' every other path so the colour is reset for each row.
    ''' </summary>
    Private Sub xrTB6_BeforePrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles xrTB6.BeforePrint
        ' This handler is wired only to xrTB6, which shows TimeOut.
        Dim cell As XRTableCell = CType(sender, XRTableCell)

        Try


            ' Only the IsEarlyOut flag decides the colour. The values read inside this branch do
            ' not affect it.
            If Me.GetCurrentColumnValue("IsEarlyOut") = True Then
                Dim value As String = Me.GetCurrentColumnValue("TimeOut")
                Dim evalue As String = Me.GetCurrentColumnValue("DefinedTimeOut")
                Dim blnEarlyOut As Boolean = Me.GetCurrentColumnValue("IsEarlyOut")
                cell.ForeColor = Color.Red
            Else
                cell.ForeColor = Color.Black
            End If
        Catch ex As Exception
            ' Black on failure keeps the per-row reset; otherwise a previous early-out row's red
            ' would carry over.
            cell.ForeColor = Color.Black
        End Try

    End Sub


    ''' <summary>
    ''' These two cells are declared WithEvents so the Handles clauses on the BeforePrint handlers
    ''' above can attach to them. Where they are declared within the class makes no difference.
    ''' </summary>
    Private WithEvents xrTB3 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTB6 As DevExpress.XtraReports.UI.XRTableCell

End Class
