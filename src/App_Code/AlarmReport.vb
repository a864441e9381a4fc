Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Drawing
Imports DevExpress.XtraReports.UI
Imports System.Drawing.Printing
Imports DevExpress.XtraPrinting
Imports DevExpress.Utils
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Data


''' <summary>
''' Landscape A4 report listing acknowledged alarms, one table row per record.
''' </summary>
Public Class AlarmReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    ''' <summary>
    ''' Leaves the report unbound, with English headings.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Binds the six detail cells to aInfo, sets headings for aLang, then loads the company name
    ''' for the top margin.
    ''' </summary>
    Public Sub New(ByVal aInfo As DataSet, ByVal aLang As String)
        InitializeComponent()
        ' With the whole DataSet as DataSource, the Detail band holding xrTable2 prints once per
        ' data row, and each binding below reads its column from the current row.
        Me.DataSource = aInfo


        ' Each field name here must be a column of the bound dataset table.
        With dfDoorName.DataBindings.Add("Text", aInfo, "TagName")
        End With

        ' MMM is resolved with the thread's current culture, not with aLang, so month names may
        ' not match the heading language.
        With dfDate.DataBindings.Add("Text", aInfo, "AKTransactionTime", "{0:dd-MMM-yyyy HH:mm:ss}")
        End With

        ' Uses the same pattern as the event time, so the Date & Time and Acknowledge Time columns
        ' read alike: day, abbreviated month, four-digit year and 24-hour time.
        With dfAk.DataBindings.Add("Text", aInfo, "AKTIME", "{0:dd-MMM-yyyy HH:mm:ss}")
        End With

        ' This binding and the two after it have no format string, so each cell shows the column
        ' value as plain text.
        With dfUser.DataBindings.Add("Text", aInfo, "UserName")
        End With

        With dfTransaction.DataBindings.Add("Text", aInfo, "Transaction")
        End With

        With dfRemark.DataBindings.Add("Text", aInfo, "Remark")
        End With

        ' Any other value, including "zh-CN", keeps the English designer headings and title.
        Select Case aLang
            ' Headings col1 to col6 sit at the same x offsets as dfDoorName, dfDate, dfAk, dfUser,
            ' dfTransaction and dfRemark (0, 165, 298 or 299, 428, 568, 785), so each translated
            ' heading must describe the binding in that position.
            Case "pt-BR"
                xrLabel1.Text = "Lista de Alarmes Reconhecidos"
                col1.Text = "Porta"
                col2.Text = "Data & Horario"
                col3.Text = "Reconhecido Em"
                col4.Text = "Reconhecido Por"
                col5.Text = "Transacao"
                col6.Text = "Observação"
            Case "es-ES"
                xrLabel1.Text = "Informes de reconocimiento de alarma"
                col1.Text = "Puerta"
                col2.Text = "Fecha & Horario"
                col3.Text = "Reconocer Tiempo"
                col4.Text = "Reconocer Por"
                col5.Text = "Transacción"
                col6.Text = "Observación"
            Case "zh-CN"

        End Select

        ' Only Open runs inside the Try, so an unreachable server ends in the Catch block instead
        ' of failing the report constructor.
        Dim DbConnection1 As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        ' Because strComp starts empty, a table41 with no rows takes the same path as a blank name
        ' and hides TopMargin.
        Dim strComp As String = ""
        ' If the query fails, the error is traced and the company name label is cleared; TopMargin
        ' stays visible with the printed date and time.
        Try
            DbConnection1.Open()
            Dim sql As String = "Select table41_01 from table41"
            Dim cmd1 As New SqlCommand(sql, DbConnection1)
            Dim idr As SqlDataReader = cmd1.ExecuteReader
            ' Only the first row returned from table41 is used.
            If idr.Read Then
                ' A DBNull in table41_01 becomes an empty string here, so it also hides TopMargin.
                strComp = idr.Item(0).ToString
            End If
            idr.Close()
            ' An empty name hides the whole TopMargin band, which also holds the printed date and
            ' time, so both disappear together.
            If strComp = "" Then
                TopMargin.Visible = False
            Else
                TopMargin.Visible = True
                Me.lblHeaderCompanyName.Text = strComp
            End If

        Catch ex As Exception
            System.Diagnostics.Trace.TraceError(ex.ToString())
            Me.lblHeaderCompanyName.Text = ""
        Finally
            ' Runs even when Open failed; closing a connection that never opened does nothing.
            DbConnection1.Close()
        End Try

    End Sub

#Region " Component Designer generated code "

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' InitializeComponent never assigns components, so in the shown code only MyBase.Dispose
        ' does any disposing work.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    ''' <summary>
    ''' TopMargin holds the company name and the printed date and time; its Height of 48 equals the
    ''' top page margin set in InitializeComponent, and the constructor decides whether it shows.
    ''' </summary>
    Private WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand
    Friend WithEvents lblHeaderCompanyName As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents xrPageInfo1 As DevExpress.XtraReports.UI.XRPageInfo
    Private WithEvents ReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
    Friend WithEvents xrLabel1 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrLine1 As DevExpress.XtraReports.UI.XRLine
    Private WithEvents xrTable1 As DevExpress.XtraReports.UI.XRTable
    Private WithEvents xrTableRow1 As DevExpress.XtraReports.UI.XRTableRow
    ''' <summary>
    ''' These are the heading cells of the PageHeader table; the constructor overwrites their
    ''' designer text for pt-BR and es-ES.
    ''' </summary>
    Private WithEvents col1 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents col2 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents col4 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents col5 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents col6 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTable2 As DevExpress.XtraReports.UI.XRTable
    Private WithEvents xrTableRow2 As DevExpress.XtraReports.UI.XRTableRow
    ''' <summary>
    ''' The detail cells share one 17-unit row, 1069 wide and starting at x 6, so it ends at 1075,
    ''' inside the 1149 left after the 20-unit left margin on the 1169-wide page.
    ''' </summary>
    Private WithEvents dfDoorName As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfDate As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfUser As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfTransaction As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfRemark As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents col3 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfAk As DevExpress.XtraReports.UI.XRTableCell

    'Required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resourceFileName As String = "AlarmReport.resx"
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand
        Me.xrTable2 = New DevExpress.XtraReports.UI.XRTable
        Me.xrTableRow2 = New DevExpress.XtraReports.UI.XRTableRow
        Me.dfDoorName = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfDate = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfAk = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfUser = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfTransaction = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfRemark = New DevExpress.XtraReports.UI.XRTableCell
        Me.PageHeader = New DevExpress.XtraReports.UI.PageHeaderBand
        Me.xrTable1 = New DevExpress.XtraReports.UI.XRTable
        Me.xrTableRow1 = New DevExpress.XtraReports.UI.XRTableRow
        Me.col1 = New DevExpress.XtraReports.UI.XRTableCell
        Me.col2 = New DevExpress.XtraReports.UI.XRTableCell
        Me.col3 = New DevExpress.XtraReports.UI.XRTableCell
        Me.col4 = New DevExpress.XtraReports.UI.XRTableCell
        Me.col5 = New DevExpress.XtraReports.UI.XRTableCell
        Me.col6 = New DevExpress.XtraReports.UI.XRTableCell
        Me.PageFooter = New DevExpress.XtraReports.UI.PageFooterBand
        Me.TopMargin = New DevExpress.XtraReports.UI.TopMarginBand
        Me.lblHeaderCompanyName = New DevExpress.XtraReports.UI.XRLabel
        Me.xrPageInfo1 = New DevExpress.XtraReports.UI.XRPageInfo
        Me.ReportHeader = New DevExpress.XtraReports.UI.ReportHeaderBand
        Me.xrLine1 = New DevExpress.XtraReports.UI.XRLine
        Me.xrLabel1 = New DevExpress.XtraReports.UI.XRLabel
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
        Me.xrTable2.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.xrTable2.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.xrTable2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrTable2.Location = New System.Drawing.Point(6, 0)
        Me.xrTable2.Name = "xrTable2"
        Me.xrTable2.ParentStyleUsing.UseBorders = False
        Me.xrTable2.ParentStyleUsing.UseFont = False
        Me.xrTable2.ParentStyleUsing.UseForeColor = False
        Me.xrTable2.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.xrTableRow2})
        Me.xrTable2.Size = New System.Drawing.Size(1069, 17)
        '
        'xrTableRow2
        '
        Me.xrTableRow2.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.dfDoorName, Me.dfDate, Me.dfAk, Me.dfUser, Me.dfTransaction, Me.dfRemark})
        Me.xrTableRow2.Name = "xrTableRow2"
        Me.xrTableRow2.Size = New System.Drawing.Size(1069, 17)
        '
        'dfDoorName
        '
        Me.dfDoorName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.dfDoorName.ForeColor = System.Drawing.Color.Black
        Me.dfDoorName.Location = New System.Drawing.Point(0, 0)
        Me.dfDoorName.Name = "dfDoorName"
        Me.dfDoorName.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfDoorName.ParentStyleUsing.UseFont = False
        Me.dfDoorName.ParentStyleUsing.UseForeColor = False
        Me.dfDoorName.Size = New System.Drawing.Size(165, 17)
        '
        'dfDate
        '
        Me.dfDate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.dfDate.ForeColor = System.Drawing.Color.Black
        Me.dfDate.Location = New System.Drawing.Point(165, 0)
        Me.dfDate.Name = "dfDate"
        Me.dfDate.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfDate.ParentStyleUsing.UseFont = False
        Me.dfDate.ParentStyleUsing.UseForeColor = False
        Me.dfDate.Size = New System.Drawing.Size(133, 17)
        '
        'dfAk
        '
        Me.dfAk.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.dfAk.ForeColor = System.Drawing.Color.Black
        Me.dfAk.Location = New System.Drawing.Point(298, 0)
        Me.dfAk.Name = "dfAk"
        Me.dfAk.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfAk.ParentStyleUsing.UseFont = False
        Me.dfAk.ParentStyleUsing.UseForeColor = False
        Me.dfAk.Size = New System.Drawing.Size(130, 17)
        '
        'dfUser
        '
        Me.dfUser.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.dfUser.ForeColor = System.Drawing.Color.Black
        Me.dfUser.Location = New System.Drawing.Point(428, 0)
        Me.dfUser.Name = "dfUser"
        Me.dfUser.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfUser.ParentStyleUsing.UseFont = False
        Me.dfUser.ParentStyleUsing.UseForeColor = False
        Me.dfUser.Size = New System.Drawing.Size(140, 17)
        '
        'dfTransaction
        '
        Me.dfTransaction.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.dfTransaction.ForeColor = System.Drawing.Color.Black
        Me.dfTransaction.Location = New System.Drawing.Point(568, 0)
        Me.dfTransaction.Name = "dfTransaction"
        Me.dfTransaction.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfTransaction.ParentStyleUsing.UseFont = False
        Me.dfTransaction.ParentStyleUsing.UseForeColor = False
        Me.dfTransaction.Size = New System.Drawing.Size(217, 17)
        '
        'dfRemark
        '
        Me.dfRemark.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.dfRemark.ForeColor = System.Drawing.Color.Black
        Me.dfRemark.Location = New System.Drawing.Point(785, 0)
        Me.dfRemark.Name = "dfRemark"
        Me.dfRemark.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfRemark.ParentStyleUsing.UseFont = False
        Me.dfRemark.ParentStyleUsing.UseForeColor = False
        Me.dfRemark.Size = New System.Drawing.Size(284, 17)
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrTable1})
        Me.PageHeader.Height = 25
        Me.PageHeader.Name = "PageHeader"
        '
        'xrTable1
        '
        Me.xrTable1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.xrTable1.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.xrTable1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.xrTable1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.xrTable1.Location = New System.Drawing.Point(6, 0)
        Me.xrTable1.Name = "xrTable1"
        Me.xrTable1.ParentStyleUsing.UseBackColor = False
        Me.xrTable1.ParentStyleUsing.UseBorders = False
        Me.xrTable1.ParentStyleUsing.UseFont = False
        Me.xrTable1.ParentStyleUsing.UseForeColor = False
        Me.xrTable1.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.xrTableRow1})
        Me.xrTable1.Size = New System.Drawing.Size(1069, 25)
        '
        'xrTableRow1
        '
        Me.xrTableRow1.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.col1, Me.col2, Me.col3, Me.col4, Me.col5, Me.col6})
        Me.xrTableRow1.Name = "xrTableRow1"
        Me.xrTableRow1.Size = New System.Drawing.Size(1069, 25)
        '
        'col1
        '
        Me.col1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.col1.ForeColor = System.Drawing.Color.Black
        Me.col1.Location = New System.Drawing.Point(0, 0)
        Me.col1.Name = "col1"
        Me.col1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.col1.ParentStyleUsing.UseFont = False
        Me.col1.ParentStyleUsing.UseForeColor = False
        Me.col1.Size = New System.Drawing.Size(165, 25)
        Me.col1.Text = "Door Name"
        Me.col1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'col2
        '
        Me.col2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.col2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.col2.Location = New System.Drawing.Point(165, 0)
        Me.col2.Name = "col2"
        Me.col2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.col2.ParentStyleUsing.UseFont = False
        Me.col2.ParentStyleUsing.UseForeColor = False
        Me.col2.Size = New System.Drawing.Size(134, 25)
        Me.col2.Text = "Date & Time"
        Me.col2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'col3
        '
        Me.col3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.col3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.col3.Location = New System.Drawing.Point(299, 0)
        Me.col3.Name = "col3"
        Me.col3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.col3.ParentStyleUsing.UseFont = False
        Me.col3.ParentStyleUsing.UseForeColor = False
        Me.col3.Size = New System.Drawing.Size(129, 25)
        Me.col3.Text = "Acknowledge Time"
        Me.col3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'col4
        '
        Me.col4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.col4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.col4.Location = New System.Drawing.Point(428, 0)
        Me.col4.Name = "col4"
        Me.col4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.col4.ParentStyleUsing.UseFont = False
        Me.col4.ParentStyleUsing.UseForeColor = False
        Me.col4.Size = New System.Drawing.Size(140, 25)
        Me.col4.Text = "Acknowledge By"
        Me.col4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'col5
        '
        Me.col5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.col5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.col5.Location = New System.Drawing.Point(568, 0)
        Me.col5.Name = "col5"
        Me.col5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.col5.ParentStyleUsing.UseFont = False
        Me.col5.ParentStyleUsing.UseForeColor = False
        Me.col5.Size = New System.Drawing.Size(217, 25)
        Me.col5.Text = "Transaction Name"
        Me.col5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'col6
        '
        Me.col6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.col6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.col6.Location = New System.Drawing.Point(785, 0)
        Me.col6.Name = "col6"
        Me.col6.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.col6.ParentStyleUsing.UseFont = False
        Me.col6.ParentStyleUsing.UseForeColor = False
        Me.col6.Size = New System.Drawing.Size(284, 25)
        Me.col6.Text = "Remark"
        Me.col6.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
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
        Me.lblHeaderCompanyName.Size = New System.Drawing.Size(1048, 25)
        Me.lblHeaderCompanyName.Text = "MINONO"
        Me.lblHeaderCompanyName.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'xrPageInfo1
        '
        Me.xrPageInfo1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.xrPageInfo1.Location = New System.Drawing.Point(792, 0)
        Me.xrPageInfo1.Name = "xrPageInfo1"
        Me.xrPageInfo1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrPageInfo1.PageInfo = DevExpress.XtraPrinting.PageInfo.DateTime
        Me.xrPageInfo1.ParentStyleUsing.UseFont = False
        Me.xrPageInfo1.Size = New System.Drawing.Size(295, 16)
        Me.xrPageInfo1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrLine1, Me.xrLabel1})
        Me.ReportHeader.Height = 38
        Me.ReportHeader.Name = "ReportHeader"
        '
        'xrLine1
        '
        Me.xrLine1.Location = New System.Drawing.Point(15, 29)
        Me.xrLine1.Name = "xrLine1"
        Me.xrLine1.Size = New System.Drawing.Size(1117, 8)
        '
        'xrLabel1
        '
        Me.xrLabel1.CanShrink = True
        Me.xrLabel1.Font = New System.Drawing.Font("Arial", 14.0!)
        Me.xrLabel1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrLabel1.Location = New System.Drawing.Point(33, 2)
        Me.xrLabel1.Name = "xrLabel1"
        Me.xrLabel1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel1.ParentStyleUsing.UseFont = False
        Me.xrLabel1.ParentStyleUsing.UseForeColor = False
        Me.xrLabel1.Size = New System.Drawing.Size(1048, 25)
        Me.xrLabel1.Text = "Alarm Acknowledgement Reports"
        Me.xrLabel1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'AlarmReport
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.PageHeader, Me.PageFooter, Me.TopMargin, Me.ReportHeader})
        Me.Landscape = True
        Me.Margins = New System.Drawing.Printing.Margins(20, 0, 48, 20)
        Me.PageHeight = 827
        Me.PageWidth = 1169
        Me.PaperKind = System.Drawing.Printing.PaperKind.A4
        CType(Me.xrTable2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xrTable1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    ''' <summary>
    ''' PageFooter holds no controls; its 30-unit height only reserves blank space at the bottom of
    ''' each page.
    ''' </summary>
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents PageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    Friend WithEvents PageFooter As DevExpress.XtraReports.UI.PageFooterBand

#End Region

End Class
