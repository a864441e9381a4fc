Imports System.Data.SqlClient
Imports System.Drawing
Imports System.ComponentModel
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI

''' <summary>
''' Lays out a printable list of card users, one table row per record of the bound DataSet, under
''' column headings chosen by language and an optional company name in the top margin.
''' </summary>
Public Class CardReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    ''' <summary>
    ''' Leaves the report unbound and runs no query, so the headings stay in English and the top
    ''' margin keeps the designer's placeholder company name.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Builds the report over aInfo with headings in aLang, then loads the company name for the top
    ''' margin.
    ''' </summary>
    Public Sub New(ByVal aInfo As DataSet, ByVal aLang As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Me.DataSource = aInfo
        ' The DataSet must supply these column names. The vehicle plate comes from CardDB_03.
        dfName.DataBindings.Add("Text", aInfo, "Name")
        dfCardNo.DataBindings.Add("Text", aInfo, "CardNo")
        dfDept.DataBindings.Add("Text", aInfo, "DepartmentDescription")
        dfAccessLevel.DataBindings.Add("Text", aInfo, "AccessLevel")
        dfCarNo.DataBindings.Add("Text", aInfo, "CardDB_03")
        ' Any other language value, including none, keeps the English headings set in the
        ' designer.
        Select Case aLang
            ' The language must match one of these strings exactly; a value such as "pt" or "es"
            ' falls through to the English headings.
            Case "pt-BR"
                xrLabel1.Text = "Relatorio de Usuario de Cartao"
                xrTableCell6.Text = "Nome"
                xrTableCell1.Text = "Cartao Nr"
                xrTableCell2.Text = "Departamento"
                xrTableCell5.Text = "Nivel Acesso"
                xrTableCell4.Text = "Placa Veic"
            Case "es-ES"
                xrLabel1.Text = "Informe Tarjeta de Usuario"
                xrTableCell6.Text = "Nombre"
                xrTableCell1.Text = "Tarjeta Nro."
                xrTableCell2.Text = "Departamento"
                xrTableCell5.Text = "Nivel  de Acceso"
                xrTableCell4.Text = "Placa Veic"
            ' This case sets nothing, so Chinese also gets the English headings.
            Case "zh-CN"
        End Select
        ' Any exception here is swallowed, and the top margin is then hidden, as for an empty
        ' name.
        Dim conn As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        Dim lCompName As String = ""
        Try
            conn.Open()
            ' With no WHERE or ORDER BY, the row read first is whichever one the server returns
            ' first.
            Dim strQuery As String = "Select table41_01 from table41"
            Dim selectComm As New SqlCommand(strQuery, conn)
            Dim reader As SqlDataReader = selectComm.ExecuteReader()
            ' Only the first row of table41 is read. With no row, or a NULL value (DBNull gives an
            ' empty string), the name stays empty and the top margin is hidden.
            If reader.Read() Then
                lCompName = reader(0).ToString
            End If
            reader.Close()
            If lCompName = "" Then
                Me.TopMargin.Visible = False
            Else
                Me.TopMargin.Visible = True
                Me.lblHeaderCompanyName.Text = lCompName
            End If
        Catch ex As Exception
            Me.TopMargin.Visible = False
        Finally
            ' Runs on both success and failure; closing a connection that never opened does not
            ' throw.
            conn.Close()
        End Try

    End Sub

    'Overrides dispose to clean up component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Owned components are released only on an explicit Dispose, not from the finalizer path,
        ' where disposing is False.
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Note: The following procedure is required by the Report Designer
    'It can be modified using the Report Designer.  
    'Do not modify it using the Code Editor.
    Private WithEvents ReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
    ''' <summary>
    ''' Shows the current date and time at the right of the top margin (x 450 + width 295 = 745), so
    ''' it is hidden along with the company name.
    ''' </summary>
    Friend WithEvents xrPageInfo1 As DevExpress.XtraReports.UI.XRPageInfo
    ''' <summary>
    ''' Report title, printed once in the report header; the constructor replaces its text for pt-BR
    ''' and es-ES.
    ''' </summary>
    Friend WithEvents xrLabel1 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrTable1 As DevExpress.XtraReports.UI.XRTable
    Private WithEvents xrTableRow1 As DevExpress.XtraReports.UI.XRTableRow
    ''' <summary>
    ''' Heading cells run left to right at x 0, 192, 359, 534 and 633, each start being the previous
    ''' start plus its width, e.g. 192 + 167 = 359.
    ''' </summary>
    Private WithEvents xrTableCell6 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell1 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell2 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell5 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell4 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTable2 As DevExpress.XtraReports.UI.XRTable
    Private WithEvents xrTableRow2 As DevExpress.XtraReports.UI.XRTableRow
    ''' <summary>
    ''' Each data cell matches the x position and width of its heading cell (192 + 167 + 175 + 99 +
    ''' 100 = 733) so the columns line up.
    ''' </summary>
    Private WithEvents dfName As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfCardNo As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfDept As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfAccessLevel As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfCarNo As DevExpress.XtraReports.UI.XRTableCell
    ''' <summary>
    ''' Holds the company name and print date. Its 52-unit height matches the report's top margin.
    ''' </summary>
    Private WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand
    ''' <summary>
    ''' Its designer text is only a placeholder that the database name replaces; at y 17 with height
    ''' 33 it ends at 50, inside the 52-unit top margin.
    ''' </summary>
    Friend WithEvents lblHeaderCompanyName As DevExpress.XtraReports.UI.XRLabel
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resourceFileName As String = "CardReport.resx"
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand
        Me.xrTable2 = New DevExpress.XtraReports.UI.XRTable
        Me.xrTableRow2 = New DevExpress.XtraReports.UI.XRTableRow
        Me.dfName = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfCardNo = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfDept = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfAccessLevel = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfCarNo = New DevExpress.XtraReports.UI.XRTableCell
        Me.PageHeader = New DevExpress.XtraReports.UI.PageHeaderBand
        Me.xrTable1 = New DevExpress.XtraReports.UI.XRTable
        Me.xrTableRow1 = New DevExpress.XtraReports.UI.XRTableRow
        Me.xrTableCell6 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell1 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell2 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell5 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell4 = New DevExpress.XtraReports.UI.XRTableCell
        Me.PageFooter = New DevExpress.XtraReports.UI.PageFooterBand
        Me.ReportHeader = New DevExpress.XtraReports.UI.ReportHeaderBand
        Me.xrLabel1 = New DevExpress.XtraReports.UI.XRLabel
        Me.xrPageInfo1 = New DevExpress.XtraReports.UI.XRPageInfo
        Me.TopMargin = New DevExpress.XtraReports.UI.TopMarginBand
        Me.lblHeaderCompanyName = New DevExpress.XtraReports.UI.XRLabel
        CType(Me.xrTable2, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xrTable1, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrTable2})
        Me.Detail.Height = 25
        Me.Detail.Name = "Detail"
        Me.Detail.ParentStyleUsing.UseFont = False
        '
        'xrTable2
        '
        Me.xrTable2.Location = New Point(8, 0)
        Me.xrTable2.Name = "xrTable2"
        Me.xrTable2.ParentStyleUsing.UseForeColor = False
        Me.xrTable2.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.xrTableRow2})
        Me.xrTable2.Size = New Size(733, 25)
        '
        'xrTableRow2
        '
        Me.xrTableRow2.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.dfName, Me.dfCardNo, Me.dfDept, Me.dfAccessLevel, Me.dfCarNo})
        Me.xrTableRow2.Name = "xrTableRow2"
        Me.xrTableRow2.Size = New Size(733, 25)
        '
        'dfName
        '
        Me.dfName.Font = New Font("Times New Roman", 9.0!)
        Me.dfName.Location = New Point(0, 0)
        Me.dfName.Name = "dfName"
        Me.dfName.Padding = New PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfName.ParentStyleUsing.UseFont = False
        Me.dfName.Size = New Size(192, 25)
        Me.dfName.Text = "Name"
        '
        'dfCardNo
        '
        Me.dfCardNo.Font = New Font("Times New Roman", 9.0!)
        Me.dfCardNo.Location = New Point(192, 0)
        Me.dfCardNo.Name = "dfCardNo"
        Me.dfCardNo.Padding = New PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfCardNo.ParentStyleUsing.UseFont = False
        Me.dfCardNo.ParentStyleUsing.UseForeColor = False
        Me.dfCardNo.Size = New Size(167, 25)
        Me.dfCardNo.Text = "Card No"
        '
        'dfDept
        '
        Me.dfDept.Font = New Font("Times New Roman", 9.0!)
        Me.dfDept.Location = New Point(359, 0)
        Me.dfDept.Name = "dfDept"
        Me.dfDept.Padding = New PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfDept.ParentStyleUsing.UseFont = False
        Me.dfDept.Size = New Size(175, 25)
        Me.dfDept.Text = "Department"
        '
        'dfAccessLevel
        '
        Me.dfAccessLevel.Font = New Font("Times New Roman", 9.0!)
        Me.dfAccessLevel.Location = New Point(534, 0)
        Me.dfAccessLevel.Name = "dfAccessLevel"
        Me.dfAccessLevel.Padding = New PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfAccessLevel.ParentStyleUsing.UseFont = False
        Me.dfAccessLevel.Size = New Size(99, 25)
        Me.dfAccessLevel.Text = "Access Level"
        Me.dfAccessLevel.TextAlignment = TextAlignment.TopCenter
        '
        'dfCarNo
        '
        Me.dfCarNo.Font = New Font("Times New Roman", 9.0!)
        Me.dfCarNo.Location = New Point(633, 0)
        Me.dfCarNo.Name = "dfCarNo"
        Me.dfCarNo.Padding = New PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfCarNo.ParentStyleUsing.UseFont = False
        Me.dfCarNo.Size = New Size(100, 25)
        Me.dfCarNo.Text = "Car No"
        Me.dfCarNo.TextAlignment = TextAlignment.TopCenter
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrTable1})
        Me.PageHeader.Height = 25
        Me.PageHeader.Name = "PageHeader"
        '
        'xrTable1
        '
        Me.xrTable1.ForeColor = SystemColors.ActiveCaption
        Me.xrTable1.Location = New Point(8, 0)
        Me.xrTable1.Name = "xrTable1"
        Me.xrTable1.ParentStyleUsing.UseForeColor = False
        Me.xrTable1.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.xrTableRow1})
        Me.xrTable1.Size = New Size(733, 25)
        '
        'xrTableRow1
        '
        Me.xrTableRow1.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.xrTableCell6, Me.xrTableCell1, Me.xrTableCell2, Me.xrTableCell5, Me.xrTableCell4})
        Me.xrTableRow1.Name = "xrTableRow1"
        Me.xrTableRow1.Size = New Size(733, 25)
        '
        'xrTableCell6
        '
        Me.xrTableCell6.Font = New Font("Times New Roman", 11.0!, FontStyle.Bold)
        Me.xrTableCell6.Location = New Point(0, 0)
        Me.xrTableCell6.Name = "xrTableCell6"
        Me.xrTableCell6.Padding = New PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell6.ParentStyleUsing.UseFont = False
        Me.xrTableCell6.Size = New Size(192, 25)
        Me.xrTableCell6.Text = "Name"
        '
        'xrTableCell1
        '
        Me.xrTableCell1.Font = New Font("Times New Roman", 11.0!, FontStyle.Bold)
        Me.xrTableCell1.ForeColor = SystemColors.ActiveCaption
        Me.xrTableCell1.Location = New Point(192, 0)
        Me.xrTableCell1.Name = "xrTableCell1"
        Me.xrTableCell1.Padding = New PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell1.ParentStyleUsing.UseFont = False
        Me.xrTableCell1.ParentStyleUsing.UseForeColor = False
        Me.xrTableCell1.Size = New Size(167, 25)
        Me.xrTableCell1.Text = "Card No"
        '
        'xrTableCell2
        '
        Me.xrTableCell2.Font = New Font("Times New Roman", 11.0!, FontStyle.Bold)
        Me.xrTableCell2.Location = New Point(359, 0)
        Me.xrTableCell2.Name = "xrTableCell2"
        Me.xrTableCell2.Padding = New PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell2.ParentStyleUsing.UseFont = False
        Me.xrTableCell2.Size = New Size(175, 25)
        Me.xrTableCell2.Text = "Department"
        '
        'xrTableCell5
        '
        Me.xrTableCell5.Font = New Font("Times New Roman", 11.0!, FontStyle.Bold)
        Me.xrTableCell5.Location = New Point(534, 0)
        Me.xrTableCell5.Name = "xrTableCell5"
        Me.xrTableCell5.Padding = New PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell5.ParentStyleUsing.UseFont = False
        Me.xrTableCell5.Size = New Size(99, 25)
        Me.xrTableCell5.Text = "Access Level"
        '
        'xrTableCell4
        '
        Me.xrTableCell4.Font = New Font("Times New Roman", 11.0!, FontStyle.Bold)
        Me.xrTableCell4.Location = New Point(633, 0)
        Me.xrTableCell4.Name = "xrTableCell4"
        Me.xrTableCell4.Padding = New PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell4.ParentStyleUsing.UseFont = False
        Me.xrTableCell4.Size = New Size(100, 25)
        Me.xrTableCell4.Text = "Car No"
        '
        'PageFooter
        '
        Me.PageFooter.Height = 30
        Me.PageFooter.Name = "PageFooter"
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrLabel1})
        Me.ReportHeader.Height = 43
        Me.ReportHeader.Name = "ReportHeader"
        '
        'xrLabel1
        '
        Me.xrLabel1.CanShrink = True
        Me.xrLabel1.Font = New Font("Tahoma", 18.0!)
        Me.xrLabel1.ForeColor = SystemColors.ActiveCaption
        Me.xrLabel1.Location = New Point(8, 0)
        Me.xrLabel1.Name = "xrLabel1"
        Me.xrLabel1.Padding = New PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel1.ParentStyleUsing.UseFont = False
        Me.xrLabel1.ParentStyleUsing.UseForeColor = False
        Me.xrLabel1.Size = New Size(725, 33)
        Me.xrLabel1.Text = "User Card Report"
        Me.xrLabel1.TextAlignment = TextAlignment.MiddleCenter
        '
        'xrPageInfo1
        '
        Me.xrPageInfo1.Font = New Font("Tahoma", 8.25!)
        Me.xrPageInfo1.Location = New Point(450, 0)
        Me.xrPageInfo1.Name = "xrPageInfo1"
        Me.xrPageInfo1.Padding = New PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrPageInfo1.PageInfo = PageInfo.DateTime
        Me.xrPageInfo1.ParentStyleUsing.UseFont = False
        Me.xrPageInfo1.Size = New Size(295, 16)
        Me.xrPageInfo1.TextAlignment = TextAlignment.MiddleRight
        '
        'TopMargin
        '
        Me.TopMargin.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.lblHeaderCompanyName, Me.xrPageInfo1})
        Me.TopMargin.Height = 52
        Me.TopMargin.Name = "TopMargin"
        '
        'lblHeaderCompanyName
        '
        Me.lblHeaderCompanyName.CanShrink = True
        Me.lblHeaderCompanyName.Font = New Font("Tahoma", 18.0!)
        Me.lblHeaderCompanyName.Location = New Point(8, 17)
        Me.lblHeaderCompanyName.Name = "lblHeaderCompanyName"
        Me.lblHeaderCompanyName.Padding = New PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblHeaderCompanyName.ParentStyleUsing.UseFont = False
        Me.lblHeaderCompanyName.ParentStyleUsing.UseForeColor = False
        Me.lblHeaderCompanyName.Size = New Size(725, 33)
        Me.lblHeaderCompanyName.Text = "CONTOSO"
        Me.lblHeaderCompanyName.TextAlignment = TextAlignment.TopCenter
        '
        'CardReport
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.PageHeader, Me.PageFooter, Me.ReportHeader, Me.TopMargin})
        Me.Margins = New Printing.Margins(100, 0, 52, 100)
        CType(Me.xrTable2, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xrTable1, ComponentModel.ISupportInitialize).EndInit()
        CType(Me, ComponentModel.ISupportInitialize).EndInit()

    End Sub

    ''' <summary>
    ''' Detail repeats once per data row, PageHeader repeats the headings on every page, and
    ''' PageFooter has no controls and only reserves 30 units.
    ''' </summary>
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents PageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    Friend WithEvents PageFooter As DevExpress.XtraReports.UI.PageFooterBand
End Class
