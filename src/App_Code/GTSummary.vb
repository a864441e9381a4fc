Imports Microsoft.VisualBasic
Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Printing
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI
Imports System.Data
Imports System.Configuration
Imports System.Data.SqlClient


''' <summary>
''' Tour summary report grouped by RouteID in ascending order. Each detail row is one event from the
''' bound DataSet.
''' </summary>
Public Class GTSummary
    Inherits DevExpress.XtraReports.UI.XtraReport

#Region " Designer generated code "

    'XtraReport overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' InitializeComponent never assigns components, so it stays Nothing and this guard skips
        ' the container dispose.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base dispose runs whether or not disposing is True, after this class's own cleanup.
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' This band holds the company name and the print date; the data constructor shows or hides it
    ''' from the query result.
    ''' </summary>
    Private WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand
    ''' <summary>
    ''' The designer text is replaced only when the query returns a non-empty first value.
    ''' </summary>
    Friend WithEvents lblHeaderCompanyName As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents xrPageInfo1 As DevExpress.XtraReports.UI.XRPageInfo
    Private WithEvents ReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
    Friend WithEvents xrLabel1 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrLabel2 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblDateFrom As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents GroupHeader1 As DevExpress.XtraReports.UI.GroupHeaderBand
    Private WithEvents xrLabel4 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblRouteID As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblRouteDesc As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrLabel5 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblRouteSch As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrLabel7 As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' The start time, end time and grace period labels and their captions (xrLabel9, xrLabel11,
    ''' xrLabel13) are set Visible = False in the designer. Their bindings still fill them, but they
    ''' do not print.
    ''' </summary>
    Private WithEvents lblRouteStartTime As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrLabel9 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblRouteEndTime As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrLabel11 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblRouteGP As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrLabel13 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblRouteCardNo1 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrLabel15 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrLabel18 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblRouteCardNo2 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrLabel20 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblRouteCardNo3 As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' The header cell widths 161, 98, 158, 125, 107 and 168 match the widths of the detail cells
    ''' in xrTable2. Both sum to 817, so each heading sits over its column; resize both tables
    ''' together.
    ''' </summary>
    Private WithEvents xrTable1 As DevExpress.XtraReports.UI.XRTable
    Private WithEvents xrTableRow1 As DevExpress.XtraReports.UI.XRTableRow
    Private WithEvents xrTableCell6 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell2 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell8 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell9 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell3 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell4 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTable2 As DevExpress.XtraReports.UI.XRTable
    Private WithEvents xrTableRow2 As DevExpress.XtraReports.UI.XRTableRow
    Private WithEvents dfDate As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfCardNo As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfName As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfLocation As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfTagName As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfTransaction As DevExpress.XtraReports.UI.XRTableCell
    ''' <summary>
    ''' Nothing in the shown code assigns this container.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Parameterless constructor for the designer. It binds no data, so labels keep their designer
    ''' text.
    ''' </summary>
    Sub New()
        ' The report has no DataSource here, so previews show only the designer placeholder text.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub
    ''' <summary>
    ''' Controls must exist before bindings are added, so InitializeComponent runs first. aInfo must
    ''' supply every column named below. datefrom is shown as passed, unformatted.
    ''' </summary>
    Public Sub New(ByVal aInfo As DataSet, ByVal datefrom As String)
        MyBase.New()

        InitializeComponent()
        ' The report header prints once at the start of the report, so this value is not repeated
        ' for each route.
        lblDateFrom.Text = datefrom
        ' The "{0:0000}" format pads a numeric value to four digits, so 7 prints as 0007.
        lblRouteID.DataBindings.Add("Text", aInfo, "RouteID", "{0:0000}")
        lblRouteDesc.DataBindings.Add("Text", aInfo, "RouteDesc")
        ' SchID gets the same four-digit padding as RouteID; for example, 12 prints as 0012.
        lblRouteSch.DataBindings.Add("Text", aInfo, "SchID", "{0:0000}")
        lblRouteStartTime.DataBindings.Add("Text", aInfo, "StartTime")
        lblRouteEndTime.DataBindings.Add("Text", aInfo, "EndTime")
        lblRouteGP.DataBindings.Add("Text", aInfo, "GracePeriod")
        ' The three route card numbers print in the right-hand column of the group header, at x =
        ' 642.
        lblRouteCardNo1.DataBindings.Add("Text", aInfo, "CardNo1")
        lblRouteCardNo2.DataBindings.Add("Text", aInfo, "CardNo2")
        lblRouteCardNo3.DataBindings.Add("Text", aInfo, "CardNo3")

        ' Setting DataSource makes the detail band repeat once per row, and the group header shows
        ' the route fields for each RouteID.
        DataSource = aInfo
        ' The event time comes from StartTime, the same column as the hidden route start label.
        dfDate.DataBindings.Add("Text", aInfo, "StartTime")
        ' Each event row shows its own CardNo, which is separate from the route's CardNo1 to
        ' CardNo3 columns.
        dfCardNo.DataBindings.Add("Text", aInfo, "CardNo")
        dfName.DataBindings.Add("Text", aInfo, "Name")
        dfLocation.DataBindings.Add("Text", aInfo, "Location")
        ' The Tag Name cell has WordWrap off, so a long CheckPoint value stays on one line in the
        ' 107-wide cell.
        dfTagName.DataBindings.Add("Text", aInfo, "CheckPoint")
        dfTransaction.DataBindings.Add("Text", aInfo, "Status")


        ' These are declared outside the Try so that the Finally block can reach conn.
        Dim conn As SqlConnection
        Dim selectCMD As SqlCommand

        Dim strCompName As String


        ' The connection string is read from the appSettings key ConnStr. Any failure from here
        ' through the query is caught and ignored, leaving the top margin as designed.
        conn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))


        ' Starts empty so that a query returning no rows hides the company header.
        strCompName = ""
        Try
            conn.Open()
            Dim sqlCmd As String
            Dim sqlDr As SqlDataReader


            ' The query has no filter. With several rows, only the first one the reader returns is
            ' used.
            sqlCmd = "Select table41_01 from table41"
            selectCMD = New SqlCommand(sqlCmd, conn)

            sqlDr = selectCMD.ExecuteReader


            ' Only the first column of the first row is used. A null value becomes an empty string
            ' and also hides the header.
            If sqlDr.Read Then
                strCompName = sqlDr(0).ToString

            End If

            ' The reader is closed before the header is updated, and before the connection is
            ' closed in Finally.
            sqlDr.Close()

            If strCompName = "" Then
                ' Hiding this band also hides the print date shown in it.
                TopMargin.Visible = False
            Else

                ' Visible is set explicitly so that this branch alone decides whether the band
                ' shows.
                TopMargin.Visible = True
                lblHeaderCompanyName.Text = strCompName
            End If


        Catch ex As Exception
            ' A failure during the open, the query or the read is handled the same way as an empty
            ' name: the header is hidden and the report still builds. The exception itself is
            ' discarded.
            TopMargin.Visible = False
        Finally
            ' Runs on every path, including when Open failed.
            conn.Close()
        End Try

    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resourceFileName As String = "GTSummary.resx"
        Dim XrSummary1 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary
        Dim XrSummary2 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand
        Me.xrTable2 = New DevExpress.XtraReports.UI.XRTable
        Me.xrTableRow2 = New DevExpress.XtraReports.UI.XRTableRow
        Me.dfDate = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfCardNo = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfName = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfLocation = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfTagName = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfTransaction = New DevExpress.XtraReports.UI.XRTableCell
        Me.TopMargin = New DevExpress.XtraReports.UI.TopMarginBand
        Me.lblHeaderCompanyName = New DevExpress.XtraReports.UI.XRLabel
        Me.xrPageInfo1 = New DevExpress.XtraReports.UI.XRPageInfo
        Me.ReportHeader = New DevExpress.XtraReports.UI.ReportHeaderBand
        Me.xrLabel2 = New DevExpress.XtraReports.UI.XRLabel
        Me.lblDateFrom = New DevExpress.XtraReports.UI.XRLabel
        Me.xrLabel1 = New DevExpress.XtraReports.UI.XRLabel
        Me.GroupHeader1 = New DevExpress.XtraReports.UI.GroupHeaderBand
        Me.lblRouteEndTime = New DevExpress.XtraReports.UI.XRLabel
        Me.lblRouteStartTime = New DevExpress.XtraReports.UI.XRLabel
        Me.xrLabel11 = New DevExpress.XtraReports.UI.XRLabel
        Me.xrLabel9 = New DevExpress.XtraReports.UI.XRLabel
        Me.xrTable1 = New DevExpress.XtraReports.UI.XRTable
        Me.xrTableRow1 = New DevExpress.XtraReports.UI.XRTableRow
        Me.xrTableCell6 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell2 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell8 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell9 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell3 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell4 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrLabel20 = New DevExpress.XtraReports.UI.XRLabel
        Me.lblRouteCardNo3 = New DevExpress.XtraReports.UI.XRLabel
        Me.xrLabel18 = New DevExpress.XtraReports.UI.XRLabel
        Me.lblRouteCardNo2 = New DevExpress.XtraReports.UI.XRLabel
        Me.lblRouteCardNo1 = New DevExpress.XtraReports.UI.XRLabel
        Me.xrLabel15 = New DevExpress.XtraReports.UI.XRLabel
        Me.lblRouteGP = New DevExpress.XtraReports.UI.XRLabel
        Me.xrLabel13 = New DevExpress.XtraReports.UI.XRLabel
        Me.lblRouteSch = New DevExpress.XtraReports.UI.XRLabel
        Me.xrLabel7 = New DevExpress.XtraReports.UI.XRLabel
        Me.lblRouteDesc = New DevExpress.XtraReports.UI.XRLabel
        Me.xrLabel5 = New DevExpress.XtraReports.UI.XRLabel
        Me.xrLabel4 = New DevExpress.XtraReports.UI.XRLabel
        Me.lblRouteID = New DevExpress.XtraReports.UI.XRLabel
        CType(Me.xrTable2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xrTable1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrTable2})
        Me.Detail.Font = New System.Drawing.Font("Times New Roman", 9.0!)
        Me.Detail.Height = 25
        Me.Detail.Name = "Detail"
        Me.Detail.ParentStyleUsing.UseFont = False
        '
        'xrTable2
        '
        Me.xrTable2.Location = New System.Drawing.Point(8, 0)
        Me.xrTable2.Name = "xrTable2"
        Me.xrTable2.ParentStyleUsing.UseForeColor = False
        Me.xrTable2.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.xrTableRow2})
        Me.xrTable2.Size = New System.Drawing.Size(817, 25)
        '
        'xrTableRow2
        '
        Me.xrTableRow2.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.dfDate, Me.dfCardNo, Me.dfName, Me.dfLocation, Me.dfTagName, Me.dfTransaction})
        Me.xrTableRow2.Name = "xrTableRow2"
        Me.xrTableRow2.Size = New System.Drawing.Size(817, 25)
        '
        'dfDate
        '
        Me.dfDate.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Bold)
        Me.dfDate.Location = New System.Drawing.Point(0, 0)
        Me.dfDate.Name = "dfDate"
        Me.dfDate.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfDate.ParentStyleUsing.UseFont = False
        Me.dfDate.Size = New System.Drawing.Size(161, 25)
        XrSummary1.FormatString = "{0:yyyy/MM/dd HH:mm:ss}"
        Me.dfDate.Summary = XrSummary1
        Me.dfDate.Text = "99/99/9999"
        '
        'dfCardNo
        '
        Me.dfCardNo.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Bold)
        Me.dfCardNo.Location = New System.Drawing.Point(161, 0)
        Me.dfCardNo.Name = "dfCardNo"
        Me.dfCardNo.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfCardNo.ParentStyleUsing.UseFont = False
        Me.dfCardNo.Size = New System.Drawing.Size(98, 25)
        Me.dfCardNo.Text = "000000000"
        '
        'dfName
        '
        Me.dfName.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Bold)
        Me.dfName.Location = New System.Drawing.Point(259, 0)
        Me.dfName.Name = "dfName"
        Me.dfName.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfName.ParentStyleUsing.UseFont = False
        Me.dfName.Size = New System.Drawing.Size(158, 25)
        Me.dfName.Text = "Name"
        '
        'dfLocation
        '
        Me.dfLocation.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Bold)
        Me.dfLocation.Location = New System.Drawing.Point(417, 0)
        Me.dfLocation.Name = "dfLocation"
        Me.dfLocation.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfLocation.ParentStyleUsing.UseFont = False
        Me.dfLocation.Size = New System.Drawing.Size(125, 25)
        Me.dfLocation.Text = "Location"
        '
        'dfTagName
        '
        Me.dfTagName.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Bold)
        Me.dfTagName.Location = New System.Drawing.Point(542, 0)
        Me.dfTagName.Name = "dfTagName"
        Me.dfTagName.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfTagName.ParentStyleUsing.UseFont = False
        Me.dfTagName.Size = New System.Drawing.Size(107, 25)
        Me.dfTagName.Text = "Tag Name"
        Me.dfTagName.WordWrap = False
        '
        'dfTransaction
        '
        Me.dfTransaction.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Bold)
        Me.dfTransaction.Location = New System.Drawing.Point(649, 0)
        Me.dfTransaction.Name = "dfTransaction"
        Me.dfTransaction.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfTransaction.ParentStyleUsing.UseFont = False
        Me.dfTransaction.Size = New System.Drawing.Size(168, 25)
        Me.dfTransaction.Text = "Transaction Event"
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
        Me.lblHeaderCompanyName.Size = New System.Drawing.Size(800, 33)
        Me.lblHeaderCompanyName.Text = "MINONO"
        Me.lblHeaderCompanyName.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrPageInfo1
        '
        Me.xrPageInfo1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.xrPageInfo1.Location = New System.Drawing.Point(625, 0)
        Me.xrPageInfo1.Name = "xrPageInfo1"
        Me.xrPageInfo1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrPageInfo1.PageInfo = DevExpress.XtraPrinting.PageInfo.DateTime
        Me.xrPageInfo1.ParentStyleUsing.UseFont = False
        Me.xrPageInfo1.Size = New System.Drawing.Size(200, 17)
        Me.xrPageInfo1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrLabel2, Me.lblDateFrom, Me.xrLabel1})
        Me.ReportHeader.Height = 64
        Me.ReportHeader.Name = "ReportHeader"
        '
        'xrLabel2
        '
        Me.xrLabel2.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.xrLabel2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrLabel2.Location = New System.Drawing.Point(17, 42)
        Me.xrLabel2.Name = "xrLabel2"
        Me.xrLabel2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel2.ParentStyleUsing.UseFont = False
        Me.xrLabel2.ParentStyleUsing.UseForeColor = False
        Me.xrLabel2.Size = New System.Drawing.Size(50, 17)
        Me.xrLabel2.Text = "Date :"
        '
        'lblDateFrom
        '
        Me.lblDateFrom.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblDateFrom.Location = New System.Drawing.Point(83, 42)
        Me.lblDateFrom.Name = "lblDateFrom"
        Me.lblDateFrom.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblDateFrom.ParentStyleUsing.UseFont = False
        Me.lblDateFrom.Size = New System.Drawing.Size(83, 17)
        Me.lblDateFrom.Text = "11/11/1111"
        '
        'xrLabel1
        '
        Me.xrLabel1.CanShrink = True
        Me.xrLabel1.Font = New System.Drawing.Font("Tahoma", 18.0!)
        Me.xrLabel1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrLabel1.Location = New System.Drawing.Point(17, 0)
        Me.xrLabel1.Name = "xrLabel1"
        Me.xrLabel1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel1.ParentStyleUsing.UseFont = False
        Me.xrLabel1.ParentStyleUsing.UseForeColor = False
        Me.xrLabel1.Size = New System.Drawing.Size(800, 33)
        Me.xrLabel1.Text = "Tour Summary Report"
        Me.xrLabel1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.lblRouteEndTime, Me.lblRouteStartTime, Me.xrLabel11, Me.xrLabel9, Me.xrTable1, Me.xrLabel20, Me.lblRouteCardNo3, Me.xrLabel18, Me.lblRouteCardNo2, Me.lblRouteCardNo1, Me.xrLabel15, Me.lblRouteGP, Me.xrLabel13, Me.lblRouteSch, Me.xrLabel7, Me.lblRouteDesc, Me.xrLabel5, Me.xrLabel4, Me.lblRouteID})
        Me.GroupHeader1.GroupFields.AddRange(New DevExpress.XtraReports.UI.GroupField() {New DevExpress.XtraReports.UI.GroupField("RouteID", DevExpress.XtraReports.UI.XRColumnSortOrder.Ascending)})
        Me.GroupHeader1.Height = 110
        Me.GroupHeader1.Name = "GroupHeader1"
        Me.GroupHeader1.ParentStyleUsing.UseBackColor = False
        '
        'lblRouteEndTime
        '
        Me.lblRouteEndTime.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblRouteEndTime.Location = New System.Drawing.Point(392, 33)
        Me.lblRouteEndTime.Name = "lblRouteEndTime"
        Me.lblRouteEndTime.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblRouteEndTime.ParentStyleUsing.UseFont = False
        Me.lblRouteEndTime.Size = New System.Drawing.Size(83, 17)
        Me.lblRouteEndTime.Text = "11/11/1111"
        Me.lblRouteEndTime.Visible = False
        '
        'lblRouteStartTime
        '
        Me.lblRouteStartTime.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblRouteStartTime.Location = New System.Drawing.Point(392, 8)
        Me.lblRouteStartTime.Name = "lblRouteStartTime"
        Me.lblRouteStartTime.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblRouteStartTime.ParentStyleUsing.UseFont = False
        Me.lblRouteStartTime.Size = New System.Drawing.Size(83, 17)
        Me.lblRouteStartTime.Text = "11/11/1111"
        Me.lblRouteStartTime.Visible = False
        '
        'xrLabel11
        '
        Me.xrLabel11.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.xrLabel11.Location = New System.Drawing.Point(283, 33)
        Me.xrLabel11.Name = "xrLabel11"
        Me.xrLabel11.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel11.ParentStyleUsing.UseFont = False
        Me.xrLabel11.ParentStyleUsing.UseForeColor = False
        Me.xrLabel11.Size = New System.Drawing.Size(92, 17)
        Me.xrLabel11.Text = "End Time :"
        Me.xrLabel11.Visible = False
        '
        'xrLabel9
        '
        Me.xrLabel9.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.xrLabel9.Location = New System.Drawing.Point(283, 8)
        Me.xrLabel9.Name = "xrLabel9"
        Me.xrLabel9.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel9.ParentStyleUsing.UseFont = False
        Me.xrLabel9.ParentStyleUsing.UseForeColor = False
        Me.xrLabel9.Size = New System.Drawing.Size(92, 17)
        Me.xrLabel9.Text = "Start Time :"
        Me.xrLabel9.Visible = False
        '
        'xrTable1
        '
        Me.xrTable1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrTable1.Location = New System.Drawing.Point(8, 83)
        Me.xrTable1.Name = "xrTable1"
        Me.xrTable1.ParentStyleUsing.UseForeColor = False
        Me.xrTable1.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.xrTableRow1})
        Me.xrTable1.Size = New System.Drawing.Size(817, 25)
        '
        'xrTableRow1
        '
        Me.xrTableRow1.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.xrTableCell6, Me.xrTableCell2, Me.xrTableCell8, Me.xrTableCell9, Me.xrTableCell3, Me.xrTableCell4})
        Me.xrTableRow1.Name = "xrTableRow1"
        Me.xrTableRow1.Size = New System.Drawing.Size(817, 25)
        '
        'xrTableCell6
        '
        Me.xrTableCell6.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell6.Location = New System.Drawing.Point(0, 0)
        Me.xrTableCell6.Name = "xrTableCell6"
        Me.xrTableCell6.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell6.ParentStyleUsing.UseFont = False
        Me.xrTableCell6.Size = New System.Drawing.Size(161, 25)
        Me.xrTableCell6.Text = "Date"
        '
        'xrTableCell2
        '
        Me.xrTableCell2.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell2.Location = New System.Drawing.Point(161, 0)
        Me.xrTableCell2.Name = "xrTableCell2"
        Me.xrTableCell2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell2.ParentStyleUsing.UseFont = False
        Me.xrTableCell2.Size = New System.Drawing.Size(98, 25)
        Me.xrTableCell2.Text = "Card No"
        '
        'xrTableCell8
        '
        Me.xrTableCell8.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell8.Location = New System.Drawing.Point(259, 0)
        Me.xrTableCell8.Name = "xrTableCell8"
        Me.xrTableCell8.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell8.ParentStyleUsing.UseFont = False
        Me.xrTableCell8.Size = New System.Drawing.Size(158, 25)
        Me.xrTableCell8.Text = "Name"
        '
        'xrTableCell9
        '
        Me.xrTableCell9.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell9.Location = New System.Drawing.Point(417, 0)
        Me.xrTableCell9.Name = "xrTableCell9"
        Me.xrTableCell9.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell9.ParentStyleUsing.UseFont = False
        Me.xrTableCell9.Size = New System.Drawing.Size(125, 25)
        Me.xrTableCell9.Text = "Location"
        '
        'xrTableCell3
        '
        Me.xrTableCell3.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell3.Location = New System.Drawing.Point(542, 0)
        Me.xrTableCell3.Name = "xrTableCell3"
        Me.xrTableCell3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell3.ParentStyleUsing.UseFont = False
        Me.xrTableCell3.Size = New System.Drawing.Size(107, 25)
        Me.xrTableCell3.Text = "Tag Name"
        '
        'xrTableCell4
        '
        Me.xrTableCell4.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell4.Location = New System.Drawing.Point(649, 0)
        Me.xrTableCell4.Name = "xrTableCell4"
        Me.xrTableCell4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell4.ParentStyleUsing.UseFont = False
        Me.xrTableCell4.Size = New System.Drawing.Size(168, 25)
        Me.xrTableCell4.Text = "Transaction Event"
        '
        'xrLabel20
        '
        Me.xrLabel20.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.xrLabel20.Location = New System.Drawing.Point(542, 58)
        Me.xrLabel20.Name = "xrLabel20"
        Me.xrLabel20.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel20.ParentStyleUsing.UseFont = False
        Me.xrLabel20.ParentStyleUsing.UseForeColor = False
        Me.xrLabel20.Size = New System.Drawing.Size(92, 17)
        Me.xrLabel20.Text = "Card No #3:"
        '
        'lblRouteCardNo3
        '
        Me.lblRouteCardNo3.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblRouteCardNo3.Location = New System.Drawing.Point(642, 58)
        Me.lblRouteCardNo3.Name = "lblRouteCardNo3"
        Me.lblRouteCardNo3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblRouteCardNo3.ParentStyleUsing.UseFont = False
        Me.lblRouteCardNo3.Size = New System.Drawing.Size(83, 17)
        Me.lblRouteCardNo3.Text = "11/11/1111"
        '
        'xrLabel18
        '
        Me.xrLabel18.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.xrLabel18.Location = New System.Drawing.Point(542, 33)
        Me.xrLabel18.Name = "xrLabel18"
        Me.xrLabel18.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel18.ParentStyleUsing.UseFont = False
        Me.xrLabel18.ParentStyleUsing.UseForeColor = False
        Me.xrLabel18.Size = New System.Drawing.Size(92, 17)
        Me.xrLabel18.Text = "Card No #2:"
        '
        'lblRouteCardNo2
        '
        Me.lblRouteCardNo2.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblRouteCardNo2.Location = New System.Drawing.Point(642, 33)
        Me.lblRouteCardNo2.Name = "lblRouteCardNo2"
        Me.lblRouteCardNo2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblRouteCardNo2.ParentStyleUsing.UseFont = False
        Me.lblRouteCardNo2.Size = New System.Drawing.Size(83, 17)
        Me.lblRouteCardNo2.Text = "11/11/1111"
        '
        'lblRouteCardNo1
        '
        Me.lblRouteCardNo1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblRouteCardNo1.Location = New System.Drawing.Point(642, 8)
        Me.lblRouteCardNo1.Name = "lblRouteCardNo1"
        Me.lblRouteCardNo1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblRouteCardNo1.ParentStyleUsing.UseFont = False
        Me.lblRouteCardNo1.Size = New System.Drawing.Size(83, 17)
        Me.lblRouteCardNo1.Text = "11/11/1111"
        '
        'xrLabel15
        '
        Me.xrLabel15.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.xrLabel15.Location = New System.Drawing.Point(542, 8)
        Me.xrLabel15.Name = "xrLabel15"
        Me.xrLabel15.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel15.ParentStyleUsing.UseFont = False
        Me.xrLabel15.ParentStyleUsing.UseForeColor = False
        Me.xrLabel15.Size = New System.Drawing.Size(92, 17)
        Me.xrLabel15.Text = "Card No #1:"
        '
        'lblRouteGP
        '
        Me.lblRouteGP.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblRouteGP.Location = New System.Drawing.Point(392, 58)
        Me.lblRouteGP.Name = "lblRouteGP"
        Me.lblRouteGP.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblRouteGP.ParentStyleUsing.UseFont = False
        Me.lblRouteGP.Size = New System.Drawing.Size(83, 17)
        Me.lblRouteGP.Text = "11/11/1111"
        Me.lblRouteGP.Visible = False
        '
        'xrLabel13
        '
        Me.xrLabel13.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.xrLabel13.Location = New System.Drawing.Point(283, 58)
        Me.xrLabel13.Name = "xrLabel13"
        Me.xrLabel13.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel13.ParentStyleUsing.UseFont = False
        Me.xrLabel13.ParentStyleUsing.UseForeColor = False
        Me.xrLabel13.Size = New System.Drawing.Size(100, 17)
        Me.xrLabel13.Text = "Grace Period :"
        Me.xrLabel13.Visible = False
        '
        'lblRouteSch
        '
        Me.lblRouteSch.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblRouteSch.Location = New System.Drawing.Point(142, 58)
        Me.lblRouteSch.Name = "lblRouteSch"
        Me.lblRouteSch.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblRouteSch.ParentStyleUsing.UseFont = False
        Me.lblRouteSch.Size = New System.Drawing.Size(83, 17)
        XrSummary2.FormatString = "0000"
        Me.lblRouteSch.Summary = XrSummary2
        Me.lblRouteSch.Text = "11/11/1111"
        '
        'xrLabel7
        '
        Me.xrLabel7.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.xrLabel7.Location = New System.Drawing.Point(17, 58)
        Me.xrLabel7.Name = "xrLabel7"
        Me.xrLabel7.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel7.ParentStyleUsing.UseFont = False
        Me.xrLabel7.ParentStyleUsing.UseForeColor = False
        Me.xrLabel7.Size = New System.Drawing.Size(117, 17)
        Me.xrLabel7.Text = "Time Schedule :"
        '
        'lblRouteDesc
        '
        Me.lblRouteDesc.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblRouteDesc.Location = New System.Drawing.Point(117, 33)
        Me.lblRouteDesc.Name = "lblRouteDesc"
        Me.lblRouteDesc.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblRouteDesc.ParentStyleUsing.UseFont = False
        Me.lblRouteDesc.Size = New System.Drawing.Size(83, 17)
        Me.lblRouteDesc.Text = "11/11/1111"
        '
        'xrLabel5
        '
        Me.xrLabel5.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.xrLabel5.Location = New System.Drawing.Point(17, 33)
        Me.xrLabel5.Name = "xrLabel5"
        Me.xrLabel5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel5.ParentStyleUsing.UseFont = False
        Me.xrLabel5.ParentStyleUsing.UseForeColor = False
        Me.xrLabel5.Size = New System.Drawing.Size(92, 17)
        Me.xrLabel5.Text = "Description :"
        '
        'xrLabel4
        '
        Me.xrLabel4.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.xrLabel4.Location = New System.Drawing.Point(17, 8)
        Me.xrLabel4.Name = "xrLabel4"
        Me.xrLabel4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel4.ParentStyleUsing.UseFont = False
        Me.xrLabel4.ParentStyleUsing.UseForeColor = False
        Me.xrLabel4.Size = New System.Drawing.Size(92, 17)
        Me.xrLabel4.Text = "Route ID :"
        '
        'lblRouteID
        '
        Me.lblRouteID.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblRouteID.Location = New System.Drawing.Point(117, 8)
        Me.lblRouteID.Name = "lblRouteID"
        Me.lblRouteID.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblRouteID.ParentStyleUsing.UseFont = False
        Me.lblRouteID.Size = New System.Drawing.Size(83, 17)
        Me.lblRouteID.Text = "11/11/1111"
        '
        'GTSummary
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.TopMargin, Me.ReportHeader, Me.GroupHeader1})
        Me.Margins = New System.Drawing.Printing.Margins(10, 10, 50, 100)
        CType(Me.xrTable2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xrTable1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    ''' <summary>
    ''' The Detail band holds xrTable2 and repeats once for each data row inside the current RouteID
    ''' group.
    ''' </summary>
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand

#End Region

End Class
