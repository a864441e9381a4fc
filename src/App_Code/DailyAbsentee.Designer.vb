Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports DevExpress.XtraReports.UI
Imports System.Configuration


Public Class DailyAbsentee
    Inherits DevExpress.XtraReports.UI.XtraReport

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Public Sub New(ByVal aInfo As System.Data.DataSet, ByVal datefrom As String, ByVal dateto As String, ByVal cardfrom As String, ByVal cardto As String, ByVal aLang As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Select Case aLang
            Case "pt-BR"
                xrLabel2.Text = "Data : "
                xrLabel3.Text = "Para : "
                xrLabel7.Text = "Cartao : "
                xrLabel4.Text = "Para : "

                xrT1.Text = "Data"
                xrT2.Text = "Departamento"
                xrT3.Text = "No Cartao"
                xrT4.Text = "Nome"

                lblTitle.Text = "Diario - Absenteismo"
            Case "es-ES"
                xrLabel2.Text = "Fecha : "
                xrLabel3.Text = "Para : "
                xrLabel7.Text = "Tarjeta : "
                xrLabel4.Text = "Para : "

                xrT1.Text = "Fecha"
                xrT2.Text = "Departamento"
                xrT3.Text = "Nro. Tarjeta"
                xrT4.Text = "Nombre"

                lblTitle.Text = "Informe ausencia diaria"
        End Select

        lblDateFrom.Text = datefrom
        lblDateTo.Text = dateto
        lblCardFrom.Text = cardfrom
        lblCardTo.Text = cardto

        Me.DataSource = aInfo
        Me.dfDate.DataBindings.Add("Text", aInfo, "TrDate")
        Me.dfDept.DataBindings.Add("Text", aInfo, "DepartmentDesc")
        Me.dfName.DataBindings.Add("Text", aInfo, "Name")
        Me.dfCardNo.DataBindings.Add("Text", aInfo, "CardNo")
        Me.xrLabel5.DataBindings.Add("Text", aInfo, "CardNo")

        Dim ConnStr As String = ConfigurationManager.AppSettings("ConnStr")
        Dim CompName As String = ""

        Dim myConn As New SqlConnection(ConnStr)

        Try
            myConn.Open()
            Dim strQry As String

            strQry = "Select table41_01 from table41"
            Dim UserCmd As New SqlCommand(strQry, myConn)
            Dim myRd As SqlDataReader
            myRd = UserCmd.ExecuteReader()
            If myRd.Read = True Then
                CompName = myRd.Item(0).ToString
            End If
            myRd.Close()

            If CompName = "" Then
                Me.TopMargin.Visible = False
            Else
                Me.TopMargin.Visible = True
                Me.lblHeaderCompanyName.Text = CompName

            End If
        Catch ex As Exception
            Me.TopMargin.Visible = False
        Finally
            myConn.Close()
        End Try
    End Sub

    'XtraReport overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private WithEvents ReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
    Friend WithEvents xrPageInfo1 As DevExpress.XtraReports.UI.XRPageInfo
    Private WithEvents lblDateTo As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrLabel3 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblDateFrom As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrLabel2 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblTitle As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrTable1 As DevExpress.XtraReports.UI.XRTable
    Private WithEvents xrTableRow1 As DevExpress.XtraReports.UI.XRTableRow
    Private WithEvents xrT1 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrT2 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrT3 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrT4 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTable2 As DevExpress.XtraReports.UI.XRTable
    Private WithEvents xrTableRow2 As DevExpress.XtraReports.UI.XRTableRow
    Private WithEvents dfDate As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfDept As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfCardNo As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfName As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrLabel7 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblCardFrom As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblCardTo As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrLabel4 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrLine1 As DevExpress.XtraReports.UI.XRLine
    Private WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand
    Friend WithEvents lblHeaderCompanyName As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents GroupHeader1 As DevExpress.XtraReports.UI.GroupHeaderBand
    Private WithEvents GroupFooter1 As DevExpress.XtraReports.UI.GroupFooterBand
    Private WithEvents xrLabel6 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrLabel5 As DevExpress.XtraReports.UI.XRLabel

    'Required by the Designer
    Private components As System.ComponentModel.IContainer

    '''<summary>
    '''Required method for Designer support - do not modify
    '''the contents of this method with the code editor.
    '''</summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resourceFileName As String = "DailyAbsentee.resx"
        Dim XrSummary1 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary()
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand()
        Me.xrTable2 = New DevExpress.XtraReports.UI.XRTable()
        Me.xrTableRow2 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.dfDate = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfDept = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfCardNo = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfName = New DevExpress.XtraReports.UI.XRTableCell()
        Me.PageHeader = New DevExpress.XtraReports.UI.PageHeaderBand()
        Me.xrTable1 = New DevExpress.XtraReports.UI.XRTable()
        Me.xrTableRow1 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.xrT1 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrT2 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrT3 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrT4 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.PageFooter = New DevExpress.XtraReports.UI.PageFooterBand()
        Me.ReportHeader = New DevExpress.XtraReports.UI.ReportHeaderBand()
        Me.xrLine1 = New DevExpress.XtraReports.UI.XRLine()
        Me.xrLabel7 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblCardFrom = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblCardTo = New DevExpress.XtraReports.UI.XRLabel()
        Me.xrLabel4 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblDateTo = New DevExpress.XtraReports.UI.XRLabel()
        Me.xrLabel3 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblDateFrom = New DevExpress.XtraReports.UI.XRLabel()
        Me.xrLabel2 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblTitle = New DevExpress.XtraReports.UI.XRLabel()
        Me.xrPageInfo1 = New DevExpress.XtraReports.UI.XRPageInfo()
        Me.TopMargin = New DevExpress.XtraReports.UI.TopMarginBand()
        Me.lblHeaderCompanyName = New DevExpress.XtraReports.UI.XRLabel()
        Me.GroupHeader1 = New DevExpress.XtraReports.UI.GroupHeaderBand()
        Me.GroupFooter1 = New DevExpress.XtraReports.UI.GroupFooterBand()
        Me.xrLabel6 = New DevExpress.XtraReports.UI.XRLabel()
        Me.xrLabel5 = New DevExpress.XtraReports.UI.XRLabel()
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
        Me.xrTable2.ParentStyleUsing.UseForeColor = False
        Me.xrTable2.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.xrTableRow2})
        Me.xrTable2.Size = New System.Drawing.Size(767, 25)
        '
        'xrTableRow2
        '
        Me.xrTableRow2.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.dfDate, Me.dfDept, Me.dfCardNo, Me.dfName})
        Me.xrTableRow2.Name = "xrTableRow2"
        Me.xrTableRow2.Size = New System.Drawing.Size(767, 25)
        '
        'dfDate
        '
        Me.dfDate.Font = New System.Drawing.Font("Times New Roman", 11.0!)
        Me.dfDate.Location = New System.Drawing.Point(0, 0)
        Me.dfDate.Name = "dfDate"
        Me.dfDate.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfDate.ParentStyleUsing.UseFont = False
        Me.dfDate.Size = New System.Drawing.Size(87, 25)
        Me.dfDate.Text = "Date"
        '
        'dfDept
        '
        Me.dfDept.Font = New System.Drawing.Font("Times New Roman", 11.0!)
        Me.dfDept.Location = New System.Drawing.Point(87, 0)
        Me.dfDept.Name = "dfDept"
        Me.dfDept.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfDept.ParentStyleUsing.UseFont = False
        Me.dfDept.ParentStyleUsing.UseForeColor = False
        Me.dfDept.Size = New System.Drawing.Size(222, 25)
        Me.dfDept.Text = "Department"
        '
        'dfCardNo
        '
        Me.dfCardNo.Font = New System.Drawing.Font("Times New Roman", 11.0!)
        Me.dfCardNo.Location = New System.Drawing.Point(309, 0)
        Me.dfCardNo.Name = "dfCardNo"
        Me.dfCardNo.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfCardNo.ParentStyleUsing.UseFont = False
        Me.dfCardNo.Size = New System.Drawing.Size(142, 25)
        Me.dfCardNo.Text = "Card No"
        '
        'dfName
        '
        Me.dfName.Font = New System.Drawing.Font("Times New Roman", 11.0!)
        Me.dfName.Location = New System.Drawing.Point(451, 0)
        Me.dfName.Name = "dfName"
        Me.dfName.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfName.ParentStyleUsing.UseFont = False
        Me.dfName.Size = New System.Drawing.Size(316, 25)
        Me.dfName.Text = "Name"
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrTable1})
        Me.PageHeader.Height = 25
        Me.PageHeader.Name = "PageHeader"
        '
        'xrTable1
        '
        Me.xrTable1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrTable1.Location = New System.Drawing.Point(8, 0)
        Me.xrTable1.Name = "xrTable1"
        Me.xrTable1.ParentStyleUsing.UseForeColor = False
        Me.xrTable1.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.xrTableRow1})
        Me.xrTable1.Size = New System.Drawing.Size(767, 25)
        '
        'xrTableRow1
        '
        Me.xrTableRow1.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.xrT1, Me.xrT2, Me.xrT3, Me.xrT4})
        Me.xrTableRow1.Name = "xrTableRow1"
        Me.xrTableRow1.Size = New System.Drawing.Size(767, 25)
        '
        'xrT1
        '
        Me.xrT1.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrT1.Location = New System.Drawing.Point(0, 0)
        Me.xrT1.Name = "xrT1"
        Me.xrT1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrT1.ParentStyleUsing.UseFont = False
        Me.xrT1.Size = New System.Drawing.Size(87, 25)
        Me.xrT1.Text = "Date"
        '
        'xrT2
        '
        Me.xrT2.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrT2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrT2.Location = New System.Drawing.Point(87, 0)
        Me.xrT2.Name = "xrT2"
        Me.xrT2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrT2.ParentStyleUsing.UseFont = False
        Me.xrT2.ParentStyleUsing.UseForeColor = False
        Me.xrT2.Size = New System.Drawing.Size(222, 25)
        Me.xrT2.Text = "Department"
        '
        'xrT3
        '
        Me.xrT3.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrT3.Location = New System.Drawing.Point(309, 0)
        Me.xrT3.Name = "xrT3"
        Me.xrT3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrT3.ParentStyleUsing.UseFont = False
        Me.xrT3.Size = New System.Drawing.Size(142, 25)
        Me.xrT3.Text = "Card No"
        '
        'xrT4
        '
        Me.xrT4.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrT4.Location = New System.Drawing.Point(451, 0)
        Me.xrT4.Name = "xrT4"
        Me.xrT4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrT4.ParentStyleUsing.UseFont = False
        Me.xrT4.Size = New System.Drawing.Size(316, 25)
        Me.xrT4.Text = "Name"
        '
        'PageFooter
        '
        Me.PageFooter.Height = 30
        Me.PageFooter.Name = "PageFooter"
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrLine1, Me.xrLabel7, Me.lblCardFrom, Me.lblCardTo, Me.xrLabel4, Me.lblDateTo, Me.xrLabel3, Me.lblDateFrom, Me.xrLabel2, Me.lblTitle})
        Me.ReportHeader.Height = 116
        Me.ReportHeader.Name = "ReportHeader"
        '
        'xrLine1
        '
        Me.xrLine1.Location = New System.Drawing.Point(0, 100)
        Me.xrLine1.Name = "xrLine1"
        Me.xrLine1.Size = New System.Drawing.Size(800, 8)
        '
        'xrLabel7
        '
        Me.xrLabel7.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.xrLabel7.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrLabel7.Location = New System.Drawing.Point(8, 75)
        Me.xrLabel7.Name = "xrLabel7"
        Me.xrLabel7.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel7.ParentStyleUsing.UseFont = False
        Me.xrLabel7.ParentStyleUsing.UseForeColor = False
        Me.xrLabel7.Size = New System.Drawing.Size(60, 17)
        Me.xrLabel7.Text = "Card :"
        '
        'lblCardFrom
        '
        Me.lblCardFrom.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblCardFrom.Location = New System.Drawing.Point(75, 75)
        Me.lblCardFrom.Name = "lblCardFrom"
        Me.lblCardFrom.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblCardFrom.ParentStyleUsing.UseFont = False
        Me.lblCardFrom.Size = New System.Drawing.Size(83, 17)
        Me.lblCardFrom.Text = "0"
        '
        'lblCardTo
        '
        Me.lblCardTo.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblCardTo.Location = New System.Drawing.Point(225, 75)
        Me.lblCardTo.Name = "lblCardTo"
        Me.lblCardTo.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblCardTo.ParentStyleUsing.UseFont = False
        Me.lblCardTo.Size = New System.Drawing.Size(83, 17)
        Me.lblCardTo.Text = "9999999999"
        '
        'xrLabel4
        '
        Me.xrLabel4.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.xrLabel4.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrLabel4.Location = New System.Drawing.Point(175, 75)
        Me.xrLabel4.Name = "xrLabel4"
        Me.xrLabel4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel4.ParentStyleUsing.UseFont = False
        Me.xrLabel4.ParentStyleUsing.UseForeColor = False
        Me.xrLabel4.Size = New System.Drawing.Size(50, 17)
        Me.xrLabel4.Text = "To"
        '
        'lblDateTo
        '
        Me.lblDateTo.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblDateTo.Location = New System.Drawing.Point(225, 50)
        Me.lblDateTo.Name = "lblDateTo"
        Me.lblDateTo.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblDateTo.ParentStyleUsing.UseFont = False
        Me.lblDateTo.Size = New System.Drawing.Size(83, 17)
        Me.lblDateTo.Text = "11/11/1111"
        '
        'xrLabel3
        '
        Me.xrLabel3.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.xrLabel3.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrLabel3.Location = New System.Drawing.Point(175, 50)
        Me.xrLabel3.Name = "xrLabel3"
        Me.xrLabel3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel3.ParentStyleUsing.UseFont = False
        Me.xrLabel3.ParentStyleUsing.UseForeColor = False
        Me.xrLabel3.Size = New System.Drawing.Size(50, 17)
        Me.xrLabel3.Text = "To"
        '
        'lblDateFrom
        '
        Me.lblDateFrom.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblDateFrom.Location = New System.Drawing.Point(75, 50)
        Me.lblDateFrom.Name = "lblDateFrom"
        Me.lblDateFrom.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblDateFrom.ParentStyleUsing.UseFont = False
        Me.lblDateFrom.Size = New System.Drawing.Size(83, 17)
        Me.lblDateFrom.Text = "11/11/1111"
        '
        'xrLabel2
        '
        Me.xrLabel2.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.xrLabel2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrLabel2.Location = New System.Drawing.Point(8, 50)
        Me.xrLabel2.Name = "xrLabel2"
        Me.xrLabel2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel2.ParentStyleUsing.UseFont = False
        Me.xrLabel2.ParentStyleUsing.UseForeColor = False
        Me.xrLabel2.Size = New System.Drawing.Size(60, 17)
        Me.xrLabel2.Text = "Date :"
        '
        'lblTitle
        '
        Me.lblTitle.CanShrink = True
        Me.lblTitle.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Underline)
        Me.lblTitle.ForeColor = System.Drawing.SystemColors.Desktop
        Me.lblTitle.Location = New System.Drawing.Point(8, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblTitle.ParentStyleUsing.UseFont = False
        Me.lblTitle.ParentStyleUsing.UseForeColor = False
        Me.lblTitle.Size = New System.Drawing.Size(783, 33)
        Me.lblTitle.Text = "Daily Absentee Report"
        Me.lblTitle.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrPageInfo1
        '
        Me.xrPageInfo1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.xrPageInfo1.Location = New System.Drawing.Point(542, 0)
        Me.xrPageInfo1.Name = "xrPageInfo1"
        Me.xrPageInfo1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrPageInfo1.PageInfo = DevExpress.XtraPrinting.PageInfo.DateTime
        Me.xrPageInfo1.ParentStyleUsing.UseFont = False
        Me.xrPageInfo1.Size = New System.Drawing.Size(236, 16)
        Me.xrPageInfo1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'TopMargin
        '
        Me.TopMargin.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrPageInfo1, Me.lblHeaderCompanyName})
        Me.TopMargin.Height = 53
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
        Me.lblHeaderCompanyName.Size = New System.Drawing.Size(783, 33)
        Me.lblHeaderCompanyName.Text = "BRIGHTWAY"
        Me.lblHeaderCompanyName.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'GroupHeader1
        '
        Me.GroupHeader1.GroupFields.AddRange(New DevExpress.XtraReports.UI.GroupField() {New DevExpress.XtraReports.UI.GroupField("CardNo", DevExpress.XtraReports.UI.XRColumnSortOrder.Ascending)})
        Me.GroupHeader1.Height = 6
        Me.GroupHeader1.Name = "GroupHeader1"
        Me.GroupHeader1.Visible = False
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrLabel6, Me.xrLabel5})
        Me.GroupFooter1.Height = 30
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'xrLabel6
        '
        Me.xrLabel6.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.xrLabel6.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrLabel6.Location = New System.Drawing.Point(8, 8)
        Me.xrLabel6.Name = "xrLabel6"
        Me.xrLabel6.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel6.ParentStyleUsing.UseFont = False
        Me.xrLabel6.ParentStyleUsing.UseForeColor = False
        Me.xrLabel6.Size = New System.Drawing.Size(117, 17)
        Me.xrLabel6.Text = "Total Absentee : "
        '
        'xrLabel5
        '
        Me.xrLabel5.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.xrLabel5.Location = New System.Drawing.Point(133, 8)
        Me.xrLabel5.Name = "xrLabel5"
        Me.xrLabel5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel5.ParentStyleUsing.UseFont = False
        Me.xrLabel5.Size = New System.Drawing.Size(83, 17)
        XrSummary1.Func = DevExpress.XtraReports.UI.SummaryFunc.Count
        XrSummary1.Running = DevExpress.XtraReports.UI.SummaryRunning.Group
        Me.xrLabel5.Summary = XrSummary1
        '
        'DailyAbsentee
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.PageHeader, Me.PageFooter, Me.ReportHeader, Me.TopMargin, Me.GroupHeader1, Me.GroupFooter1})
        Me.Margins = New System.Drawing.Printing.Margins(25, 25, 53, 50)
        CType(Me.xrTable2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xrTable1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents PageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    Friend WithEvents PageFooter As DevExpress.XtraReports.UI.PageFooterBand
End Class
