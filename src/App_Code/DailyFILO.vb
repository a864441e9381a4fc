Imports System.Web
Imports DevExpress.XtraReports.UI
Imports System.Drawing.Printing
Imports DevExpress.XtraPrinting

''' <summary>
''' Lays out a landscape 1100 by 850 page with margins 30, 30, 15 and 30, which leaves 1040 units
''' across. Both column tables start at x=4 and are 1033 wide, so they end at 1037, and a wider
''' column would run past the printable edge. The Detail band repeats once per row of the bound
''' table, the PageHeader repeats the captions on every page, and the ReportHeader prints once.
''' </summary>
Public Class DailyFILO
    Inherits DevExpress.XtraReports.UI.XtraReport
#Region "Variables"
#End Region 'Variables
#Region "New DailyFILO()"
    ''' <summary>
    ''' Keeps every caption in English and leaves the three date labels with their designer text. It
    ''' sets no data source and binds nothing, so it never reads the Session.
    ''' </summary>
    Public Sub New()
        ' This call is required for the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Needs a live web request, because the captions are picked from HttpContext.Current.Session.
    ''' aInfo must have the columns TrDate, StaffNo, Name, DepartmentDesc, CardNo, DefinedTimeIn,
    ''' DefinedTimeOut, TimeIn, TimeOut, Status and TotalHour, because the cells bind to those
    ''' names.
    ''' </summary>
    Public Sub New(ByVal aInfo As DataTable, ByVal datefrom As String, ByVal dateto As String, ByVal cardfrom As String, ByVal cardto As String, ByVal aDepartment As String)
        ' This call is required for the Windows Form Designer.
        InitializeComponent()
        ' =========================== Start Of Custom Code =========================
        ' Change the String according to the Application
        If System.Web.HttpContext.Current.Session("DL") = "pt-BR" Then
            ' Only the exact values "pt-BR" and "es-ES" swap the captions. Any other value, or no
            ' "DL" entry, keeps the English designer texts.
            xrLabel1.Text = "Intervalo de datas"
            lblfrom.Text = "Desde"
            lblto.Text = "Para"
            lblrDate.Text = "Data"
            ' lblDepartment starts at x=267, just right of this 258-wide label, so a longer
            ' translated title has no extra room.
            lbltitle.Text = "RELATÓRIO INOUT para o departamento:"
            ' The eleven header cells are renamed in the xr1..xr11 order. That is the
            ' left-to-right order in which the designer adds them to xrTableRow1, not the order in
            ' which the fields are declared.
            xr1.Text = "Data"
            xr2.Text = "EMP codigo"
            xr3.Text = "Nome"
            xr4.Text = "Departamento"
            xr5.Text = "Nº Cartão"
            xr6.Text = "Flex Ent"
            xr7.Text = "Flex Sai"
            xr8.Text = "Entrar"
            xr9.Text = "Saida"
            xr10.Text = "Status"
            xr11.Text = "Hora"
        ElseIf System.Web.HttpContext.Current.Session("DL") = "es-ES" Then
            ' Session("DL") is read a second time here. This branch sets the same sixteen controls
            ' as the pt-BR branch, so a caption added to one branch has to be added to the other
            ' as well.
            xrLabel1.Text = "Rango de fechas"
            lblfrom.Text = "Desde"
            lblto.Text = "Para"
            lblrDate.Text = "Fecha"
            lbltitle.Text = "INOUT INFORME DE DEPARTAMENTO:"
            xr1.Text = "Fecha"
            xr2.Text = "EMP codigo"
            xr3.Text = "Nombre"
            xr4.Text = "Departamento"
            xr5.Text = "Nº Tarjeta"
            xr6.Text = "Flex Ent"
            xr7.Text = "Flex Sal"
            xr8.Text = "Entrar"
            xr9.Text = "Salida"
            xr10.Text = "Status"
            xr11.Text = "Hora"
        End If
        ' =========================== End Of Custom Code ===========================

        lblDateFrom.Text = datefrom
        lblDateTo.Text = dateto
        ' The run date is always dd/MM/yyyy, for example 05/03/2024. The range dates above are
        ' shown exactly as the caller passed them.
        lblRunDate.Text = Format(DateTime.Now, "dd/MM/yyyy")
        ' =========================== Start Of Custom Code =========================
        If aDepartment = "" Then
            ' In VB, Nothing = "" is true, so a missing department also prints " ALL ". This text
            ' stays in English under every language.
            lblDepartment.Text = " ALL "
        Else

            ' Any non-empty text is printed unchanged, with no trimming or translation, in a
            ' 258-wide label that spans x=267 to 525.
            lblDepartment.Text = aDepartment

        End If
        ' =========================== End Of Custom Code ===========================
        ' ========================= Start Of DataBinding ========================
        Me.DataSource = aInfo

        ' =============== Start Binding the Data to the Report Fields ===========
        xrDate.DataBindings.Add("Text", aInfo, "TrDate")
        ' Each cell's Text binds to a column of the same aInfo that is the report DataSource, so
        ' each Detail row shows the fields of the current row.
        xrEmpCode.DataBindings.Add("Text", aInfo, "StaffNo")
        xrName.DataBindings.Add("Text", aInfo, "Name")
        xrDepartment.DataBindings.Add("Text", aInfo, "DepartmentDesc")
        ' The cell named xrShift shows CardNo. It sits at x=521, the same place as header cell
        ' xr5, so it lines up with that column's caption.
        xrShift.DataBindings.Add("Text", aInfo, "CardNo")
        ' The two flex cells are 65 and 67 wide, while their header cells are 66 and 66. Both
        ' pairs span 639 to 771, so xrTimeIn and xr8 both still start at 771.
        xrSystemIn.DataBindings.Add("Text", aInfo, "DefinedTimeIn")
        xrSystemOut.DataBindings.Add("Text", aInfo, "DefinedTimeOut")
        xrTimeIn.DataBindings.Add("Text", aInfo, "TimeIn")
        xrTimeOut.DataBindings.Add("Text", aInfo, "TimeOut")
        xrStatus.DataBindings.Add("Text", aInfo, "Status")
        xrHours.DataBindings.Add("Text", aInfo, "TotalHour")
        ' =============== End Binding the Data to the Report Fields =============

        ' =========================== End Of DataBinding ========================

    End Sub
#End Region 'New DailyFILO()

#Region "Clean up any resources being used."
    ' ===============================================================================
    ' Dispose
    ' ===============================================================================
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Overloads Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base report is disposed even when disposing is False; components are freed only when
        ' it is True.
        MyBase.Dispose(disposing)
    End Sub
#End Region 'Clean up any resources being used.

#Region " Designer Generated Code "

    ''' <summary>
    ''' Printed once, before the first page header. Its 63 height holds the date range row at y=8,
    ''' the title row at y=33 and the rule at y=58.
    ''' </summary>
    Private WithEvents ReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
    ''' <summary>
    ''' Runs 1029 wide from x=8 to 1037, which is the same right edge as the two tables.
    ''' </summary>
    Private WithEvents xrLine1 As DevExpress.XtraReports.UI.XRLine
    Private WithEvents lblDateTo As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblto As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblDateFrom As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblfrom As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Header and detail columns line up only because xr1..xr11 match the Location and Size of the
    ''' detail cells in the same order. Both tables are 1033 wide, so a change to one column has to
    ''' be made in both.
    ''' </summary>
    Private WithEvents xrTable1 As DevExpress.XtraReports.UI.XRTable
    Private WithEvents xrTableRow1 As DevExpress.XtraReports.UI.XRTableRow
    ''' <summary>
    ''' Every header cell uses Arial 9 bold, which is larger than the detail cells below it.
    ''' </summary>
    Private WithEvents xr1 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xr3 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xr4 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xr5 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xr9 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xr10 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xr11 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xr2 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xr6 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xr7 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xr8 As DevExpress.XtraReports.UI.XRTableCell
    ''' <summary>
    ''' Placed in the Detail band at y=0, and the band is set to 25, the table's own height, so rows
    ''' follow one another with no gap.
    ''' </summary>
    Private WithEvents xrTable2 As DevExpress.XtraReports.UI.XRTable
    Private WithEvents xrTableRow2 As DevExpress.XtraReports.UI.XRTableRow
    ''' <summary>
    ''' The date column uses Arial 8 regular, while the other ten detail cells use Arial 7 bold.
    ''' </summary>
    Private WithEvents xrDate As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrEmpCode As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrName As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrDepartment As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrShift As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrSystemIn As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrSystemOut As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTimeIn As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTimeOut As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrStatus As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrHours As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrLabel1 As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' The data constructor always replaces its designer text with the formatted run date.
    ''' </summary>
    Private WithEvents lblRunDate As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblrDate As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lbltitle As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblDepartment As DevExpress.XtraReports.UI.XRLabel
    
    'Required by the Visual Studio .NET Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    ''' <summary>
    ''' It is 29 high and holds xrTable1 at y=4 with a height of 25, so 4 units of space sit above
    ''' the captions on each page.
    ''' </summary>
    Friend WithEvents PageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    ''' <summary>
    ''' Has no controls. Its 30 height only keeps that much blank space at the foot of each page,
    ''' above the bottom margin.
    ''' </summary>
    Friend WithEvents PageFooter As DevExpress.XtraReports.UI.PageFooterBand
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resourceFileName As String = "DailyFILO.resx"
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand
        Me.xrTable2 = New DevExpress.XtraReports.UI.XRTable
        Me.xrTableRow2 = New DevExpress.XtraReports.UI.XRTableRow
        Me.xrDate = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrEmpCode = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrName = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrDepartment = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrShift = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrSystemIn = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrSystemOut = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTimeIn = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTimeOut = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrStatus = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrHours = New DevExpress.XtraReports.UI.XRTableCell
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
        Me.xr10 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xr11 = New DevExpress.XtraReports.UI.XRTableCell
        Me.PageFooter = New DevExpress.XtraReports.UI.PageFooterBand
        Me.ReportHeader = New DevExpress.XtraReports.UI.ReportHeaderBand
        Me.lblDepartment = New DevExpress.XtraReports.UI.XRLabel
        Me.lbltitle = New DevExpress.XtraReports.UI.XRLabel
        Me.lblRunDate = New DevExpress.XtraReports.UI.XRLabel
        Me.lblrDate = New DevExpress.XtraReports.UI.XRLabel
        Me.lblfrom = New DevExpress.XtraReports.UI.XRLabel
        Me.lblDateFrom = New DevExpress.XtraReports.UI.XRLabel
        Me.lblto = New DevExpress.XtraReports.UI.XRLabel
        Me.lblDateTo = New DevExpress.XtraReports.UI.XRLabel
        Me.xrLine1 = New DevExpress.XtraReports.UI.XRLine
        Me.xrLabel1 = New DevExpress.XtraReports.UI.XRLabel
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
        Me.xrTable2.Borders = DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Bottom Or DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right
        Me.xrTable2.Location = New System.Drawing.Point(4, 0)
        Me.xrTable2.Name = "xrTable2"
        Me.xrTable2.ParentStyleUsing.UseBorders = False
        Me.xrTable2.ParentStyleUsing.UseForeColor = False
        Me.xrTable2.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.xrTableRow2})
        Me.xrTable2.Size = New System.Drawing.Size(1033, 25)
        '
        'xrTableRow2
        '
        Me.xrTableRow2.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.xrDate, Me.xrEmpCode, Me.xrName, Me.xrDepartment, Me.xrShift, Me.xrSystemIn, Me.xrSystemOut, Me.xrTimeIn, Me.xrTimeOut, Me.xrStatus, Me.xrHours})
        Me.xrTableRow2.Name = "xrTableRow2"
        Me.xrTableRow2.Size = New System.Drawing.Size(1033, 25)
        '
        'xrDate
        '
        Me.xrDate.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.xrDate.Location = New System.Drawing.Point(0, 0)
        Me.xrDate.Name = "xrDate"
        Me.xrDate.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrDate.ParentStyleUsing.UseFont = False
        Me.xrDate.Size = New System.Drawing.Size(68, 25)
        Me.xrDate.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'xrEmpCode
        '
        Me.xrEmpCode.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Bold)
        Me.xrEmpCode.Location = New System.Drawing.Point(68, 0)
        Me.xrEmpCode.Name = "xrEmpCode"
        Me.xrEmpCode.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrEmpCode.ParentStyleUsing.UseFont = False
        Me.xrEmpCode.Size = New System.Drawing.Size(78, 25)
        Me.xrEmpCode.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'xrName
        '
        Me.xrName.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Bold)
        Me.xrName.Location = New System.Drawing.Point(146, 0)
        Me.xrName.Name = "xrName"
        Me.xrName.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrName.ParentStyleUsing.UseFont = False
        Me.xrName.ParentStyleUsing.UseForeColor = False
        Me.xrName.Size = New System.Drawing.Size(209, 25)
        Me.xrName.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'xrDepartment
        '
        Me.xrDepartment.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Bold)
        Me.xrDepartment.Location = New System.Drawing.Point(355, 0)
        Me.xrDepartment.Name = "xrDepartment"
        Me.xrDepartment.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrDepartment.ParentStyleUsing.UseFont = False
        Me.xrDepartment.Size = New System.Drawing.Size(166, 25)
        Me.xrDepartment.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'xrShift
        '
        Me.xrShift.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Bold)
        Me.xrShift.Location = New System.Drawing.Point(521, 0)
        Me.xrShift.Name = "xrShift"
        Me.xrShift.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrShift.ParentStyleUsing.UseFont = False
        Me.xrShift.Size = New System.Drawing.Size(118, 25)
        Me.xrShift.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'xrSystemIn
        '
        Me.xrSystemIn.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Bold)
        Me.xrSystemIn.Location = New System.Drawing.Point(639, 0)
        Me.xrSystemIn.Name = "xrSystemIn"
        Me.xrSystemIn.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrSystemIn.ParentStyleUsing.UseFont = False
        Me.xrSystemIn.Size = New System.Drawing.Size(65, 25)
        Me.xrSystemIn.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'xrSystemOut
        '
        Me.xrSystemOut.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Bold)
        Me.xrSystemOut.Location = New System.Drawing.Point(704, 0)
        Me.xrSystemOut.Name = "xrSystemOut"
        Me.xrSystemOut.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrSystemOut.ParentStyleUsing.UseFont = False
        Me.xrSystemOut.Size = New System.Drawing.Size(67, 25)
        Me.xrSystemOut.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'xrTimeIn
        '
        Me.xrTimeIn.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Bold)
        Me.xrTimeIn.Location = New System.Drawing.Point(771, 0)
        Me.xrTimeIn.Name = "xrTimeIn"
        Me.xrTimeIn.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTimeIn.ParentStyleUsing.UseFont = False
        Me.xrTimeIn.Size = New System.Drawing.Size(58, 25)
        Me.xrTimeIn.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'xrTimeOut
        '
        Me.xrTimeOut.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Bold)
        Me.xrTimeOut.Location = New System.Drawing.Point(829, 0)
        Me.xrTimeOut.Name = "xrTimeOut"
        Me.xrTimeOut.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTimeOut.ParentStyleUsing.UseFont = False
        Me.xrTimeOut.Size = New System.Drawing.Size(58, 25)
        Me.xrTimeOut.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'xrStatus
        '
        Me.xrStatus.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Bold)
        Me.xrStatus.Location = New System.Drawing.Point(887, 0)
        Me.xrStatus.Name = "xrStatus"
        Me.xrStatus.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrStatus.ParentStyleUsing.UseFont = False
        Me.xrStatus.Size = New System.Drawing.Size(77, 25)
        Me.xrStatus.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'xrHours
        '
        Me.xrHours.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Bold)
        Me.xrHours.Location = New System.Drawing.Point(964, 0)
        Me.xrHours.Name = "xrHours"
        Me.xrHours.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrHours.ParentStyleUsing.UseFont = False
        Me.xrHours.Size = New System.Drawing.Size(69, 25)
        Me.xrHours.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrTable1})
        Me.PageHeader.Height = 29
        Me.PageHeader.Name = "PageHeader"
        '
        'xrTable1
        '
        Me.xrTable1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.xrTable1.Borders = DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Bottom Or DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right
        Me.xrTable1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrTable1.Location = New System.Drawing.Point(4, 4)
        Me.xrTable1.Name = "xrTable1"
        Me.xrTable1.ParentStyleUsing.UseBackColor = False
        Me.xrTable1.ParentStyleUsing.UseBorders = False
        Me.xrTable1.ParentStyleUsing.UseForeColor = False
        Me.xrTable1.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.xrTableRow1})
        Me.xrTable1.Size = New System.Drawing.Size(1033, 25)
        Me.xrTable1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'xrTableRow1
        '
        Me.xrTableRow1.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.xr1, Me.xr2, Me.xr3, Me.xr4, Me.xr5, Me.xr6, Me.xr7, Me.xr8, Me.xr9, Me.xr10, Me.xr11})
        Me.xrTableRow1.Name = "xrTableRow1"
        Me.xrTableRow1.Size = New System.Drawing.Size(1033, 25)
        '
        'xr1
        '
        Me.xr1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.xr1.Location = New System.Drawing.Point(0, 0)
        Me.xr1.Name = "xr1"
        Me.xr1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xr1.ParentStyleUsing.UseFont = False
        Me.xr1.Size = New System.Drawing.Size(68, 25)
        Me.xr1.Text = "Date"
        Me.xr1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'xr2
        '
        Me.xr2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.xr2.Location = New System.Drawing.Point(68, 0)
        Me.xr2.Name = "xr2"
        Me.xr2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xr2.ParentStyleUsing.UseFont = False
        Me.xr2.Size = New System.Drawing.Size(78, 25)
        Me.xr2.Text = "Emp Code"
        Me.xr2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'xr3
        '
        Me.xr3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.xr3.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xr3.Location = New System.Drawing.Point(146, 0)
        Me.xr3.Name = "xr3"
        Me.xr3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xr3.ParentStyleUsing.UseFont = False
        Me.xr3.ParentStyleUsing.UseForeColor = False
        Me.xr3.Size = New System.Drawing.Size(208, 25)
        Me.xr3.Text = "Name"
        Me.xr3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'xr4
        '
        Me.xr4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.xr4.Location = New System.Drawing.Point(354, 0)
        Me.xr4.Name = "xr4"
        Me.xr4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xr4.ParentStyleUsing.UseFont = False
        Me.xr4.Size = New System.Drawing.Size(167, 25)
        Me.xr4.Text = "Department"
        Me.xr4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'xr5
        '
        Me.xr5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.xr5.Location = New System.Drawing.Point(521, 0)
        Me.xr5.Name = "xr5"
        Me.xr5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xr5.ParentStyleUsing.UseFont = False
        Me.xr5.Size = New System.Drawing.Size(118, 25)
        Me.xr5.Text = "Card No"
        Me.xr5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'xr6
        '
        Me.xr6.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.xr6.Location = New System.Drawing.Point(639, 0)
        Me.xr6.Multiline = True
        Me.xr6.Name = "xr6"
        Me.xr6.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xr6.ParentStyleUsing.UseFont = False
        Me.xr6.Size = New System.Drawing.Size(66, 25)
        Me.xr6.Text = "Flex In" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.xr6.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'xr7
        '
        Me.xr7.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.xr7.Location = New System.Drawing.Point(705, 0)
        Me.xr7.Name = "xr7"
        Me.xr7.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xr7.ParentStyleUsing.UseFont = False
        Me.xr7.Size = New System.Drawing.Size(66, 25)
        Me.xr7.Text = "Flex Out"
        Me.xr7.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'xr8
        '
        Me.xr8.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.xr8.Location = New System.Drawing.Point(771, 0)
        Me.xr8.Name = "xr8"
        Me.xr8.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xr8.ParentStyleUsing.UseFont = False
        Me.xr8.Size = New System.Drawing.Size(58, 25)
        Me.xr8.Text = "In"
        Me.xr8.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'xr9
        '
        Me.xr9.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.xr9.Location = New System.Drawing.Point(829, 0)
        Me.xr9.Name = "xr9"
        Me.xr9.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xr9.ParentStyleUsing.UseFont = False
        Me.xr9.Size = New System.Drawing.Size(58, 25)
        Me.xr9.Text = "Out"
        Me.xr9.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'xr10
        '
        Me.xr10.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.xr10.Location = New System.Drawing.Point(887, 0)
        Me.xr10.Name = "xr10"
        Me.xr10.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xr10.ParentStyleUsing.UseFont = False
        Me.xr10.Size = New System.Drawing.Size(77, 25)
        Me.xr10.Text = "In Status"
        Me.xr10.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'xr11
        '
        Me.xr11.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.xr11.Location = New System.Drawing.Point(964, 0)
        Me.xr11.Name = "xr11"
        Me.xr11.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xr11.ParentStyleUsing.UseFont = False
        Me.xr11.Size = New System.Drawing.Size(69, 25)
        Me.xr11.Text = "Hours"
        Me.xr11.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'PageFooter
        '
        Me.PageFooter.Height = 30
        Me.PageFooter.Name = "PageFooter"
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.lblDepartment, Me.lbltitle, Me.lblRunDate, Me.lblrDate, Me.lblfrom, Me.lblDateFrom, Me.lblto, Me.lblDateTo, Me.xrLine1, Me.xrLabel1})
        Me.ReportHeader.Height = 63
        Me.ReportHeader.Name = "ReportHeader"
        '
        'lblDepartment
        '
        Me.lblDepartment.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblDepartment.Location = New System.Drawing.Point(267, 33)
        Me.lblDepartment.Name = "lblDepartment"
        Me.lblDepartment.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblDepartment.ParentStyleUsing.UseFont = False
        Me.lblDepartment.ParentStyleUsing.UseForeColor = False
        Me.lblDepartment.Size = New System.Drawing.Size(258, 17)
        '
        'lbltitle
        '
        Me.lbltitle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lbltitle.Location = New System.Drawing.Point(8, 33)
        Me.lbltitle.Name = "lbltitle"
        Me.lbltitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lbltitle.ParentStyleUsing.UseFont = False
        Me.lbltitle.ParentStyleUsing.UseForeColor = False
        Me.lbltitle.Size = New System.Drawing.Size(258, 17)
        Me.lbltitle.Text = "INOUT REPORT FOR DEPARTMENT  :"
        '
        'lblRunDate
        '
        Me.lblRunDate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblRunDate.Location = New System.Drawing.Point(925, 8)
        Me.lblRunDate.Name = "lblRunDate"
        Me.lblRunDate.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblRunDate.ParentStyleUsing.UseFont = False
        Me.lblRunDate.Size = New System.Drawing.Size(83, 17)
        Me.lblRunDate.Text = "11/11/1111"
        '
        'lblrDate
        '
        Me.lblrDate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblrDate.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblrDate.Location = New System.Drawing.Point(833, 8)
        Me.lblrDate.Name = "lblrDate"
        Me.lblrDate.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblrDate.ParentStyleUsing.UseFont = False
        Me.lblrDate.ParentStyleUsing.UseForeColor = False
        Me.lblrDate.Size = New System.Drawing.Size(83, 17)
        Me.lblrDate.Text = "Run Date :"
        '
        'lblfrom
        '
        Me.lblfrom.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblfrom.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblfrom.Location = New System.Drawing.Point(133, 8)
        Me.lblfrom.Name = "lblfrom"
        Me.lblfrom.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblfrom.ParentStyleUsing.UseFont = False
        Me.lblfrom.ParentStyleUsing.UseForeColor = False
        Me.lblfrom.Size = New System.Drawing.Size(50, 17)
        Me.lblfrom.Text = "From "
        '
        'lblDateFrom
        '
        Me.lblDateFrom.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblDateFrom.Location = New System.Drawing.Point(192, 8)
        Me.lblDateFrom.Name = "lblDateFrom"
        Me.lblDateFrom.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblDateFrom.ParentStyleUsing.UseFont = False
        Me.lblDateFrom.Size = New System.Drawing.Size(83, 17)
        Me.lblDateFrom.Text = "11/11/1111"
        '
        'lblto
        '
        Me.lblto.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblto.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblto.Location = New System.Drawing.Point(292, 8)
        Me.lblto.Name = "lblto"
        Me.lblto.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblto.ParentStyleUsing.UseFont = False
        Me.lblto.ParentStyleUsing.UseForeColor = False
        Me.lblto.Size = New System.Drawing.Size(33, 17)
        Me.lblto.Text = "To"
        '
        'lblDateTo
        '
        Me.lblDateTo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblDateTo.Location = New System.Drawing.Point(333, 8)
        Me.lblDateTo.Name = "lblDateTo"
        Me.lblDateTo.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblDateTo.ParentStyleUsing.UseFont = False
        Me.lblDateTo.Size = New System.Drawing.Size(83, 17)
        Me.lblDateTo.Text = "11/11/1111"
        '
        'xrLine1
        '
        Me.xrLine1.Location = New System.Drawing.Point(8, 58)
        Me.xrLine1.Name = "xrLine1"
        Me.xrLine1.Size = New System.Drawing.Size(1029, 4)
        '
        'xrLabel1
        '
        Me.xrLabel1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.xrLabel1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrLabel1.Location = New System.Drawing.Point(8, 8)
        Me.xrLabel1.Name = "xrLabel1"
        Me.xrLabel1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel1.ParentStyleUsing.UseFont = False
        Me.xrLabel1.ParentStyleUsing.UseForeColor = False
        Me.xrLabel1.Size = New System.Drawing.Size(108, 17)
        Me.xrLabel1.Text = "Date Range :"
        '
        'DailyFILO
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.PageHeader, Me.PageFooter, Me.ReportHeader})
        Me.Landscape = True
        Me.Margins = New System.Drawing.Printing.Margins(30, 30, 15, 30)
        Me.PageHeight = 850
        Me.PageWidth = 1100
        CType(Me.xrTable2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xrTable1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

#End Region

End Class
