Imports DevExpress.XtraReports
Imports System.ComponentModel
Imports System.Data
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Web
Imports DevExpress.XtraReports.UI

''' <summary>
''' Builds a landscape lunch attendance report from a DataSet, printing one Detail row per record
''' under a heading row that repeats on every page, after a report header with the title, date range
''' and card range. The data constructor runs in a fixed order. It picks the heading language from
''' the session, copies the range texts and title into labels, binds the nine data cells to named
''' columns, and then reads a company name from the database for the top margin. InitializeComponent
''' must run first, because it creates every control the constructor writes to. The heading table
''' and the data table use the same column offsets, so each heading sits over its data.
''' </summary>
Public Class LunchReport

    Inherits DevExpress.XtraReports.UI.XtraReport

    ''' <summary>
    ''' Parameterless form used by the designer; it binds no data and leaves the designer's
    ''' placeholder texts.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Needs a live HttpContext, because the heading language is read from session key "DL".
    ''' </summary>
    Public Sub New(ByVal aInfo As DataSet, ByVal datefrom As String, ByVal dateto As String, ByVal cardfrom As String, ByVal cardto As String, ByVal aTitle As String, ByVal aLang As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization code after InitializeComponent call.
        If HttpContext.Current.Session("DL") = "pt-BR" Then
            ' Only the exact session value pt-BR selects this branch. Any value other than pt-BR
            ' or es-ES keeps the English texts set in InitializeComponent.
            lblTitle.Text = "Relatório almoço completo"
            lblDate.Text = "Data"
            lblTo.Text = "Para"
            lblTo2.Text = "Para"
            lblCard.Text = "Cartao Nr"

            ' The heading cells run left to right in the row's cell order: date, department, card,
            ' name, door, lunch out, lunch in, time out, time in.
            xr1.Text = "Data"
            xr2.Text = "Departamento"
            xr3.Text = "Cartao Nr"
            xr4.Text = "Nome"
            xr5.Text = "Porta"
            xr6.Text = "Almoço fora"
            xr7.Text = "Almoço em"
            xr8.Text = "Hor. Saida"
            xr9.Text = "Hor. Entrada"
        ElseIf HttpContext.Current.Session("DL") = "es-ES" Then
            lblTitle.Text = "Relatório almoço completo"
            lblDate.Text = "fecha"
            lblTo.Text = "Para"
            lblTo2.Text = "Para"
            lblCard.Text = "Tarjeta Nro."

            xr1.Text = "Fecha"
            xr2.Text = "Departamento"
            xr3.Text = "Tarjeta Nro."
            xr4.Text = "Nombre"
            xr5.Text = "Puerta"
            xr6.Text = "Almuerzo fuera"
            xr7.Text = "Almuerzo En"
            xr8.Text = "Hor. Salida"
            xr9.Text = "Hor. Entrada"
        End If
        ' These four values are shown exactly as passed in. Nothing here parses or formats the
        ' dates or card numbers.
        lblDateFrom.Text = datefrom
        lblDateTo.Text = dateto
        lblCardFrom.Text = cardfrom
        lblCardTo.Text = cardto
        ' Runs after the language block, so aTitle always replaces the title set there.
        lblTitle.Text = aTitle
        ' The bindings below are by column name: aInfo must supply TrDate, DepartmentDesc, Name,
        ' CardNo, TrController, LunchIn, LunchOut, TimeIn and TimeOut.
        Me.DataSource = aInfo

        Dim Numrows As Integer = aInfo.Tables(0).Rows.Count

        ' The Detail band repeats once per data row. Each cell's left-to-right position comes from
        ' xrTableRow2's cell list, not from the order of these calls, so dfLunchOut prints before
        ' dfLunchIn even though it is bound after it.
        dfDate.DataBindings.Add("Text", aInfo, "TrDate")
        dfDept.DataBindings.Add("Text", aInfo, "DepartmentDesc")
        dfName.DataBindings.Add("Text", aInfo, "Name")
        dfCardNo.DataBindings.Add("Text", aInfo, "CardNo")
        dfDoor.DataBindings.Add("Text", aInfo, "TrController")
        dfLunchIn.DataBindings.Add("Text", aInfo, "LunchIn")
        dfLunchOut.DataBindings.Add("Text", aInfo, "LunchOut")
        dfTimeIn.DataBindings.Add("Text", aInfo, "TimeIn")
        dfTimeOut.DataBindings.Add("Text", aInfo, "TimeOut")

        ' The connection string is read from the appSettings key ConnStr. Open is called inside
        ' the Try, so a failure to connect only hides the top margin.
        Dim connection As SqlConnection = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim sCompanyName As String = ""
        Try
            connection.Open()
            ' Only the first row's first column is used as the company name.
            Dim querystring As String = "Select table41_01 from table41"
            Dim command As SqlCommand = New SqlCommand(querystring, connection)
            Dim reader As SqlDataReader = command.ExecuteReader()
            ' When the table has no rows, sCompanyName stays empty and the top margin is hidden
            ' below.
            If reader.Read() Then
                ' A NULL value becomes "" here, so it is treated like no row.
                sCompanyName = reader.Item(0).ToString()
            End If
            reader.Close()
            If sCompanyName = "" Then
                ' This also hides the print date and time, which share the top margin band.
                TopMargin.Visible = False
            Else
                TopMargin.Visible = True
                lblHeaderCompanyName.Text = sCompanyName
            End If

        Catch ex As Exception
            TopMargin.Visible = False
        Finally
            ' Runs even if Open failed. Any error above is ignored, and the report still builds
            ' with the top margin hidden, as for an empty name.
            connection.Close()
        End Try
    End Sub

    'XtraReport overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The component container is released only on an explicit Dispose, not during
        ' finalization, and it is skipped when it is Nothing.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Printed once at the start, with the title at y=0, the date range row at y=42, the card range
    ''' row at y=67 and the separator line at y=92.
    ''' </summary>
    Private WithEvents ReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
    ''' <summary>
    ''' Shows the print date and time right-aligned, from x=742 to 1003, in the top margin.
    ''' </summary>
    Friend WithEvents xrPageInfo1 As DevExpress.XtraReports.UI.XRPageInfo
    Friend WithEvents lblTitle As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrTable1 As DevExpress.XtraReports.UI.XRTable
    Private WithEvents xrTableRow1 As DevExpress.XtraReports.UI.XRTableRow
    Private WithEvents xr1 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xr2 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xr3 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xr4 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xr5 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xr6 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xr7 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xr8 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xr9 As DevExpress.XtraReports.UI.XRTableCell
    ''' <summary>
    ''' Cell widths and offsets must match xrTable1 cell for cell, or headings drift from their
    ''' data. Both tables are 1017 wide from x=8, ending at 1025, inside the 1050 printable width
    ''' (1100 minus 25 and 25 margins).
    ''' </summary>
    Private WithEvents xrTable2 As DevExpress.XtraReports.UI.XRTable
    ''' <summary>
    ''' Holds nine cells with the same x offsets as xrTableRow1: 0, 75, 250, 367, 559, 709, 792, 874
    ''' and 949. The last cell, 68 wide, ends at 1017.
    ''' </summary>
    Private WithEvents xrTableRow2 As DevExpress.XtraReports.UI.XRTableRow
    Private WithEvents dfDate As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfDept As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfCardNo As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfName As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfDoor As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfLunchOut As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfLunchIn As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfTimeOut As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfTimeIn As DevExpress.XtraReports.UI.XRTableCell
    ''' <summary>
    ''' Runs from x=8 to 1041, wider than the tables but still inside the 1050 printable width.
    ''' </summary>
    Private WithEvents xrLine1 As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' Each range row pairs a bold caption at x=8 with a value at x=75, a bold To at x=175 and a
    ''' second value at x=225.
    ''' </summary>
    Private WithEvents lblCardTo As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblTo2 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblCardFrom As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblCard As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblDate As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblDateFrom As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblTo As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblDateTo As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Holds both the company name and the page date and time.
    ''' </summary>
    Private WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand
    ''' <summary>
    ''' Sits at x=33 with width 967, matching lblTitle, so the company name is centered over the
    ''' same span as the title.
    ''' </summary>
    Friend WithEvents lblHeaderCompanyName As DevExpress.XtraReports.UI.XRLabel
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resourceFileName As String = "LunchReport.resx"
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand
        Me.xrTable2 = New DevExpress.XtraReports.UI.XRTable
        Me.xrTableRow2 = New DevExpress.XtraReports.UI.XRTableRow
        Me.dfDate = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfDept = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfCardNo = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfName = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfDoor = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfLunchOut = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfLunchIn = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfTimeOut = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfTimeIn = New DevExpress.XtraReports.UI.XRTableCell
        Me.PageHeader = New DevExpress.XtraReports.UI.PageHeaderBand
        Me.xrTable1 = New DevExpress.XtraReports.UI.XRTable
        Me.xrTableRow1 = New DevExpress.XtraReports.UI.XRTableRow
        Me.xr1 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xr2 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xr3 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xr4 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xr5 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xr6 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xr7 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xr8 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xr9 = New DevExpress.XtraReports.UI.XRTableCell
        Me.PageFooter = New DevExpress.XtraReports.UI.PageFooterBand
        Me.ReportHeader = New DevExpress.XtraReports.UI.ReportHeaderBand
        Me.xrLine1 = New DevExpress.XtraReports.UI.XRLine
        Me.lblCardTo = New DevExpress.XtraReports.UI.XRLabel
        Me.lblTo2 = New DevExpress.XtraReports.UI.XRLabel
        Me.lblCardFrom = New DevExpress.XtraReports.UI.XRLabel
        Me.lblCard = New DevExpress.XtraReports.UI.XRLabel
        Me.lblDate = New DevExpress.XtraReports.UI.XRLabel
        Me.lblDateFrom = New DevExpress.XtraReports.UI.XRLabel
        Me.lblTo = New DevExpress.XtraReports.UI.XRLabel
        Me.lblDateTo = New DevExpress.XtraReports.UI.XRLabel
        Me.lblTitle = New DevExpress.XtraReports.UI.XRLabel
        Me.xrPageInfo1 = New DevExpress.XtraReports.UI.XRPageInfo
        Me.TopMargin = New DevExpress.XtraReports.UI.TopMarginBand
        Me.lblHeaderCompanyName = New DevExpress.XtraReports.UI.XRLabel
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
        Me.xrTable2.Font = New System.Drawing.Font("Times New Roman", 8.5!)
        Me.xrTable2.Location = New System.Drawing.Point(8, 0)
        Me.xrTable2.Name = "xrTable2"
        Me.xrTable2.ParentStyleUsing.UseFont = False
        Me.xrTable2.ParentStyleUsing.UseForeColor = False
        Me.xrTable2.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.xrTableRow2})
        Me.xrTable2.Size = New System.Drawing.Size(1017, 25)
        '
        'xrTableRow2
        '
        Me.xrTableRow2.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.dfDate, Me.dfDept, Me.dfCardNo, Me.dfName, Me.dfDoor, Me.dfLunchOut, Me.dfLunchIn, Me.dfTimeOut, Me.dfTimeIn})
        Me.xrTableRow2.Name = "xrTableRow2"
        Me.xrTableRow2.Size = New System.Drawing.Size(1017, 25)
        '
        'dfDate
        '
        Me.dfDate.Font = New System.Drawing.Font("Times New Roman", 8.5!, System.Drawing.FontStyle.Bold)
        Me.dfDate.Location = New System.Drawing.Point(0, 0)
        Me.dfDate.Name = "dfDate"
        Me.dfDate.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfDate.ParentStyleUsing.UseFont = False
        Me.dfDate.Size = New System.Drawing.Size(75, 25)
        Me.dfDate.Text = "11/11/1111"
        '
        'dfDept
        '
        Me.dfDept.Font = New System.Drawing.Font("Times New Roman", 8.5!, System.Drawing.FontStyle.Bold)
        Me.dfDept.Location = New System.Drawing.Point(75, 0)
        Me.dfDept.Name = "dfDept"
        Me.dfDept.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfDept.ParentStyleUsing.UseFont = False
        Me.dfDept.ParentStyleUsing.UseForeColor = False
        Me.dfDept.Size = New System.Drawing.Size(175, 25)
        Me.dfDept.Text = "Admin Department"
        '
        'dfCardNo
        '
        Me.dfCardNo.Font = New System.Drawing.Font("Times New Roman", 8.5!, System.Drawing.FontStyle.Bold)
        Me.dfCardNo.Location = New System.Drawing.Point(250, 0)
        Me.dfCardNo.Name = "dfCardNo"
        Me.dfCardNo.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfCardNo.ParentStyleUsing.UseFont = False
        Me.dfCardNo.Size = New System.Drawing.Size(117, 25)
        Me.dfCardNo.Text = "9999999999"
        '
        'dfName
        '
        Me.dfName.Font = New System.Drawing.Font("Times New Roman", 8.5!, System.Drawing.FontStyle.Bold)
        Me.dfName.Location = New System.Drawing.Point(367, 0)
        Me.dfName.Name = "dfName"
        Me.dfName.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfName.ParentStyleUsing.UseFont = False
        Me.dfName.Size = New System.Drawing.Size(192, 25)
        Me.dfName.Text = "JANE DOE"
        '
        'dfDoor
        '
        Me.dfDoor.Font = New System.Drawing.Font("Times New Roman", 8.5!, System.Drawing.FontStyle.Bold)
        Me.dfDoor.Location = New System.Drawing.Point(559, 0)
        Me.dfDoor.Name = "dfDoor"
        Me.dfDoor.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfDoor.ParentStyleUsing.UseFont = False
        Me.dfDoor.Size = New System.Drawing.Size(150, 25)
        Me.dfDoor.Text = "POE1"
        '
        'dfLunchOut
        '
        Me.dfLunchOut.Font = New System.Drawing.Font("Times New Roman", 8.5!, System.Drawing.FontStyle.Bold)
        Me.dfLunchOut.Location = New System.Drawing.Point(709, 0)
        Me.dfLunchOut.Name = "dfLunchOut"
        Me.dfLunchOut.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfLunchOut.ParentStyleUsing.UseFont = False
        Me.dfLunchOut.Size = New System.Drawing.Size(83, 25)
        Me.dfLunchOut.Text = "Lunch Out"
        '
        'dfLunchIn
        '
        Me.dfLunchIn.Font = New System.Drawing.Font("Times New Roman", 8.5!, System.Drawing.FontStyle.Bold)
        Me.dfLunchIn.Location = New System.Drawing.Point(792, 0)
        Me.dfLunchIn.Name = "dfLunchIn"
        Me.dfLunchIn.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfLunchIn.ParentStyleUsing.UseFont = False
        Me.dfLunchIn.Size = New System.Drawing.Size(82, 25)
        Me.dfLunchIn.Text = "Lunch In"
        '
        'dfTimeOut
        '
        Me.dfTimeOut.Font = New System.Drawing.Font("Times New Roman", 8.5!, System.Drawing.FontStyle.Bold)
        Me.dfTimeOut.Location = New System.Drawing.Point(874, 0)
        Me.dfTimeOut.Name = "dfTimeOut"
        Me.dfTimeOut.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfTimeOut.ParentStyleUsing.UseFont = False
        Me.dfTimeOut.Size = New System.Drawing.Size(75, 25)
        Me.dfTimeOut.Text = "Time Out"
        '
        'dfTimeIn
        '
        Me.dfTimeIn.Font = New System.Drawing.Font("Times New Roman", 8.5!, System.Drawing.FontStyle.Bold)
        Me.dfTimeIn.Location = New System.Drawing.Point(949, 0)
        Me.dfTimeIn.Name = "dfTimeIn"
        Me.dfTimeIn.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfTimeIn.ParentStyleUsing.UseFont = False
        Me.dfTimeIn.Size = New System.Drawing.Size(68, 25)
        Me.dfTimeIn.Text = "Time In"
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
        Me.xrTable1.Size = New System.Drawing.Size(1017, 25)
        '
        'xrTableRow1
        '
        Me.xrTableRow1.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.xr1, Me.xr2, Me.xr3, Me.xr4, Me.xr5, Me.xr6, Me.xr7, Me.xr8, Me.xr9})
        Me.xrTableRow1.Name = "xrTableRow1"
        Me.xrTableRow1.Size = New System.Drawing.Size(1017, 25)
        '
        'xr1
        '
        Me.xr1.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xr1.Location = New System.Drawing.Point(0, 0)
        Me.xr1.Name = "xr1"
        Me.xr1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xr1.ParentStyleUsing.UseFont = False
        Me.xr1.Size = New System.Drawing.Size(75, 25)
        Me.xr1.Text = "Date"
        '
        'xr2
        '
        Me.xr2.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xr2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xr2.Location = New System.Drawing.Point(75, 0)
        Me.xr2.Name = "xr2"
        Me.xr2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xr2.ParentStyleUsing.UseFont = False
        Me.xr2.ParentStyleUsing.UseForeColor = False
        Me.xr2.Size = New System.Drawing.Size(175, 25)
        Me.xr2.Text = "Department"
        '
        'xr3
        '
        Me.xr3.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xr3.Location = New System.Drawing.Point(250, 0)
        Me.xr3.Name = "xr3"
        Me.xr3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xr3.ParentStyleUsing.UseFont = False
        Me.xr3.Size = New System.Drawing.Size(117, 25)
        Me.xr3.Text = "Card No"
        '
        'xr4
        '
        Me.xr4.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xr4.Location = New System.Drawing.Point(367, 0)
        Me.xr4.Name = "xr4"
        Me.xr4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xr4.ParentStyleUsing.UseFont = False
        Me.xr4.Size = New System.Drawing.Size(192, 25)
        Me.xr4.Text = "Name"
        '
        'xr5
        '
        Me.xr5.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xr5.Location = New System.Drawing.Point(559, 0)
        Me.xr5.Name = "xr5"
        Me.xr5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xr5.ParentStyleUsing.UseFont = False
        Me.xr5.Size = New System.Drawing.Size(150, 25)
        Me.xr5.Text = "Door"
        '
        'xr6
        '
        Me.xr6.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xr6.Location = New System.Drawing.Point(709, 0)
        Me.xr6.Name = "xr6"
        Me.xr6.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xr6.ParentStyleUsing.UseFont = False
        Me.xr6.Size = New System.Drawing.Size(83, 25)
        Me.xr6.Text = "Lunch Out"
        '
        'xr7
        '
        Me.xr7.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xr7.Location = New System.Drawing.Point(792, 0)
        Me.xr7.Name = "xr7"
        Me.xr7.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xr7.ParentStyleUsing.UseFont = False
        Me.xr7.Size = New System.Drawing.Size(82, 25)
        Me.xr7.Text = "Lunch In"
        '
        'xr8
        '
        Me.xr8.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xr8.Location = New System.Drawing.Point(874, 0)
        Me.xr8.Name = "xr8"
        Me.xr8.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xr8.ParentStyleUsing.UseFont = False
        Me.xr8.Size = New System.Drawing.Size(75, 25)
        Me.xr8.Text = "Time Out"
        '
        'xr9
        '
        Me.xr9.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xr9.Location = New System.Drawing.Point(949, 0)
        Me.xr9.Name = "xr9"
        Me.xr9.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xr9.ParentStyleUsing.UseFont = False
        Me.xr9.Size = New System.Drawing.Size(68, 25)
        Me.xr9.Text = "Time In"
        '
        'PageFooter
        '
        Me.PageFooter.Height = 30
        Me.PageFooter.Name = "PageFooter"
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrLine1, Me.lblCardTo, Me.lblTo2, Me.lblCardFrom, Me.lblCard, Me.lblDate, Me.lblDateFrom, Me.lblTo, Me.lblDateTo, Me.lblTitle})
        Me.ReportHeader.Height = 102
        Me.ReportHeader.Name = "ReportHeader"
        '
        'xrLine1
        '
        Me.xrLine1.Location = New System.Drawing.Point(8, 92)
        Me.xrLine1.Name = "xrLine1"
        Me.xrLine1.Size = New System.Drawing.Size(1033, 8)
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
        'lblTo2
        '
        Me.lblTo2.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblTo2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTo2.Location = New System.Drawing.Point(175, 67)
        Me.lblTo2.Name = "lblTo2"
        Me.lblTo2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblTo2.ParentStyleUsing.UseFont = False
        Me.lblTo2.ParentStyleUsing.UseForeColor = False
        Me.lblTo2.Size = New System.Drawing.Size(50, 17)
        Me.lblTo2.Text = "To"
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
        'lblCard
        '
        Me.lblCard.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblCard.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblCard.Location = New System.Drawing.Point(8, 67)
        Me.lblCard.Name = "lblCard"
        Me.lblCard.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblCard.ParentStyleUsing.UseFont = False
        Me.lblCard.ParentStyleUsing.UseForeColor = False
        Me.lblCard.Size = New System.Drawing.Size(60, 17)
        Me.lblCard.Text = "Card :"
        '
        'lblDate
        '
        Me.lblDate.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblDate.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblDate.Location = New System.Drawing.Point(8, 42)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblDate.ParentStyleUsing.UseFont = False
        Me.lblDate.ParentStyleUsing.UseForeColor = False
        Me.lblDate.Size = New System.Drawing.Size(60, 17)
        Me.lblDate.Text = "Date :"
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
        'lblTo
        '
        Me.lblTo.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblTo.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTo.Location = New System.Drawing.Point(175, 42)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblTo.ParentStyleUsing.UseFont = False
        Me.lblTo.ParentStyleUsing.UseForeColor = False
        Me.lblTo.Size = New System.Drawing.Size(50, 17)
        Me.lblTo.Text = "To"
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
        'lblTitle
        '
        Me.lblTitle.CanShrink = True
        Me.lblTitle.Font = New System.Drawing.Font("Tahoma", 18.0!)
        Me.lblTitle.ForeColor = System.Drawing.SystemColors.Desktop
        Me.lblTitle.Location = New System.Drawing.Point(33, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblTitle.ParentStyleUsing.UseFont = False
        Me.lblTitle.ParentStyleUsing.UseForeColor = False
        Me.lblTitle.Size = New System.Drawing.Size(967, 33)
        Me.lblTitle.Text = "Lunch Complete Report"
        Me.lblTitle.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'xrPageInfo1
        '
        Me.xrPageInfo1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.xrPageInfo1.Location = New System.Drawing.Point(742, 0)
        Me.xrPageInfo1.Name = "xrPageInfo1"
        Me.xrPageInfo1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrPageInfo1.PageInfo = DevExpress.XtraPrinting.PageInfo.DateTime
        Me.xrPageInfo1.ParentStyleUsing.UseFont = False
        Me.xrPageInfo1.Size = New System.Drawing.Size(261, 16)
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
        Me.lblHeaderCompanyName.Location = New System.Drawing.Point(33, 17)
        Me.lblHeaderCompanyName.Name = "lblHeaderCompanyName"
        Me.lblHeaderCompanyName.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblHeaderCompanyName.ParentStyleUsing.UseFont = False
        Me.lblHeaderCompanyName.ParentStyleUsing.UseForeColor = False
        Me.lblHeaderCompanyName.Size = New System.Drawing.Size(967, 33)
        Me.lblHeaderCompanyName.Text = "COMPANY NAME"
        Me.lblHeaderCompanyName.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'LunchReport
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.PageHeader, Me.PageFooter, Me.ReportHeader, Me.TopMargin})
        Me.Landscape = True
        Me.Margins = New System.Drawing.Printing.Margins(25, 25, 53, 100)
        Me.PageHeight = 850
        Me.PageWidth = 1100
        CType(Me.xrTable2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xrTable1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    ''' <summary>
    ''' Its height of 25 matches xrTable2, so consecutive data rows print with no gap between them.
    ''' </summary>
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    ''' <summary>
    ''' Repeats xrTable1 at the top of each page, so every page starts with the column headings.
    ''' </summary>
    Friend WithEvents PageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    ''' <summary>
    ''' Has no controls and only reserves 30 units of blank space above the 100-unit bottom margin.
    ''' </summary>
    Friend WithEvents PageFooter As DevExpress.XtraReports.UI.PageFooterBand
End Class
