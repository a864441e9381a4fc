Imports DevExpress.XtraReports
Imports DevExpress.XtraReports.UI


Imports System.Drawing.Printing
Imports System.Configuration
Imports System.Data.SqlClient

''' <summary>
''' Landscape A4 report of temporary cards, one detail row per record, with headings in English,
''' Portuguese or Spanish.
''' </summary>
Public Class TempCardReport
    Inherits DevExpress.XtraReports.UI.XtraReport
    ''' <summary>
    ''' Hidden or shown by the data constructor, depending on whether a company name is read from
    ''' the database. Its height of 48 equals the report's top margin of 48.
    ''' </summary>
    Private WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand
    ''' <summary>
    ''' Gets the first column of the first row returned by the query in the data constructor.
    ''' </summary>
    Friend WithEvents lblHeaderCompanyName As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Prints the current date and time at the top right of the top margin, so it disappears
    ''' whenever that band is hidden.
    ''' </summary>
    Friend WithEvents xrPageInfo1 As DevExpress.XtraReports.UI.XRPageInfo
    Private WithEvents ReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
    ''' <summary>
    ''' Report title. The data constructor replaces its English text for pt-BR and es-ES.
    ''' </summary>
    Friend WithEvents xrLabel1 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrLine1 As DevExpress.XtraReports.UI.XRLine
    ''' <summary>
    ''' Page header table, repeated on each page. Placed at x=4 and 1135 wide, it ends at 1139,
    ''' inside the 1149 printable width (1169 page minus a 20 left margin and a 0 right margin).
    ''' </summary>
    Private WithEvents xrTable1 As DevExpress.XtraReports.UI.XRTable
    Private WithEvents xrTableRow1 As DevExpress.XtraReports.UI.XRTableRow
    ''' <summary>
    ''' Header cells col1 to col8 map one to one, in order, onto the detail cells, and each pair
    ''' shares a width.
    ''' </summary>
    Private WithEvents col1 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents col2 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents col4 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents col5 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents col6 As DevExpress.XtraReports.UI.XRTableCell
    ''' <summary>
    ''' Detail cell widths (240+88+120+157+132+101+93+204 = 1135) line up with the header cells in
    ''' xrTable1. Change both tables together.
    ''' </summary>
    Private WithEvents xrTable2 As DevExpress.XtraReports.UI.XRTable
    Private WithEvents xrTableRow2 As DevExpress.XtraReports.UI.XRTableRow
    ''' <summary>
    ''' The detail cells get text only through the bindings in the data constructor. With the
    ''' parameterless constructor they stay empty or keep their designer placeholder.
    ''' </summary>
    Private WithEvents dfStaffName As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfCardNo As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfDepartment As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfNRIC As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfExpiryDate As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents col3 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfTempCardNo As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents col7 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfRegistryDate As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents col8 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfRemark As DevExpress.XtraReports.UI.XRTableCell


    ''' <summary>
    ''' Builds the layout only: no data, English headings, and no database query.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
    End Sub


    ''' <summary>
    ''' Steps run in this order: bind the data, translate the headings, then read the company name
    ''' for the top margin. A database failure doesn't stop construction. It only hides that margin.
    ''' </summary>
    Public Sub New(ByVal aInfo As DataSet, ByVal aLang As String)
        MyBase.New()


        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The detail band repeats once per record of the data source, so each record prints one
        ' xrTable2 row.
        Me.DataSource = aInfo

        ' Each field name must match a column in aInfo, or the binding has nothing to show.
        dfStaffName.DataBindings.Add("Text", aInfo, "StaffName")
        dfCardNo.DataBindings.Add("Text", aInfo, "OriCardNo")
        dfTempCardNo.DataBindings.Add("Text", aInfo, "TempCardNo")
        dfDepartment.DataBindings.Add("Text", aInfo, "StaffDepartment")
        dfNRIC.DataBindings.Add("Text", aInfo, "StaffNRIC")
        ' The expiry text includes the time. Its cell uses a 6.25pt font in a 101-wide cell, so a
        ' longer pattern may not fit.
        dfExpiryDate.DataBindings.Add("Text", aInfo, "ExpiryDate", "{0:dd-MMM-yyyy HH:mm:ss}")

        ' Unlike the expiry date, the registry date drops the time, so it fits the 93-wide cell at
        ' 8.25pt.
        dfRegistryDate.DataBindings.Add("Text", aInfo, "RegisterDate", "{0:dd-MMM-yyyy}")

        dfRemark.DataBindings.Add("Text", aInfo, "Remark")


        ' Any other value, including zh-CN, keeps the English headings set in InitializeComponent.
        Select Case aLang
            ' Only the exact strings listed here match. Any other spelling falls through to the
            ' English headings.
            Case "pt-BR"        'Portuguese(Brazil)
                xrLabel1.Text = "Relatorio de Usuario de Cartao"

                col1.Text = "Nome do Usuario"
                col2.Text = "Cartao Nr"
                col3.Text = "Nr do Cartao Provisorio"
                col4.Text = "Departamento"
                col5.Text = "Doc./RG Nr"
                col6.Text = "Data de Expiracao"

                ' col7 and col8 head the registry-date and remark columns.
                col7.Text = "Data Atribuir"
                col8.Text = "Observaçao"

            Case "es-ES"        'Spanish (Spain, Traditional Sort)
                xrLabel1.Text = "Relatorio de la tarjeta de usuario"

                col1.Text = "Nombre de usuario"
                col2.Text = "Tarjeta Nro"
                col3.Text = "Nro. Tarjeta Temporaria"
                col4.Text = "Departamento"
                col5.Text = "Doc./Pas Nr"
                col6.Text = "Datos de Expiracao"

                col7.Text = "Atribuir Data"
                col8.Text = "Observacion"


            Case "zh-CN"
        End Select

        ' An empty string here means no company name was found.
        Dim lHeaderCompanyName As String = ""

        Dim SQLConn As SqlConnection
        ' The connection is created before the Try, so an exception from the constructor here is
        ' not caught by the Catch below.
        SQLConn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim SQL As String
        Try
            SQLConn.Open()
            ' The query has no filter or ordering, so only whichever row the server returns first
            ' is used.
            SQL = "Select table41_01 from table41"
            Dim SQLQuery As New SqlCommand(SQL, SQLConn)
            Dim dr As SqlDataReader
            dr = SQLQuery.ExecuteReader
            ' Only the first row's first column is read. With no rows the name stays empty and the
            ' margin is hidden.
            If dr.Read Then
                lHeaderCompanyName = dr(0).ToString
            End If
            dr.Close()

            ' Exit Sub inside Try still runs Finally, so the connection is closed on this path
            ' too. An empty name hides the whole top margin band.
            If lHeaderCompanyName = "" Then
                TopMargin.Visible = False
                Exit Sub
            Else
                ' Set explicitly so the visibility never depends on the designer default.
                TopMargin.Visible = True
                lblHeaderCompanyName.Text = lHeaderCompanyName
            End If
        Catch ex As Exception
            ' A failure to open, query or read lands here. The error is traced and the report is
            ' still built, with the margin hidden.
            System.Diagnostics.Trace.TraceError(ex.ToString)
            TopMargin.Visible = False
        Finally
            ' Runs on every path, including the early Exit Sub and a failed Open.
            SQLConn.Close()
        End Try

    End Sub

    'XtraReport overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose, not from finalization.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub


    'Required by the Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Designer
    'It can be modified using the Designer.  Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resourceFileName As String = "TempCardReport.resx"
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand
        Me.xrTable2 = New DevExpress.XtraReports.UI.XRTable
        Me.xrTableRow2 = New DevExpress.XtraReports.UI.XRTableRow
        Me.dfStaffName = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfCardNo = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfTempCardNo = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfDepartment = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfNRIC = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfExpiryDate = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfRegistryDate = New DevExpress.XtraReports.UI.XRTableCell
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
        Me.col7 = New DevExpress.XtraReports.UI.XRTableCell
        Me.col8 = New DevExpress.XtraReports.UI.XRTableCell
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
        Me.xrTable2.Borders = CType(((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                        Or DevExpress.XtraPrinting.BorderSide.Right) _
                        Or DevExpress.XtraPrinting.BorderSide.Bottom) _
                        Or DevExpress.XtraPrinting.BorderSide.All), DevExpress.XtraPrinting.BorderSide)
        Me.xrTable2.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.xrTable2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrTable2.Location = New System.Drawing.Point(4, 0)
        Me.xrTable2.Name = "xrTable2"
        Me.xrTable2.ParentStyleUsing.UseBorders = False
        Me.xrTable2.ParentStyleUsing.UseFont = False
        Me.xrTable2.ParentStyleUsing.UseForeColor = False
        Me.xrTable2.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.xrTableRow2})
        Me.xrTable2.Size = New System.Drawing.Size(1135, 17)
        '
        'xrTableRow2
        '
        Me.xrTableRow2.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.dfStaffName, Me.dfCardNo, Me.dfTempCardNo, Me.dfDepartment, Me.dfNRIC, Me.dfExpiryDate, Me.dfRegistryDate, Me.dfRemark})
        Me.xrTableRow2.Name = "xrTableRow2"
        Me.xrTableRow2.Size = New System.Drawing.Size(1135, 17)
        '
        'dfStaffName
        '
        Me.dfStaffName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.dfStaffName.ForeColor = System.Drawing.Color.Black
        Me.dfStaffName.Location = New System.Drawing.Point(0, 0)
        Me.dfStaffName.Name = "dfStaffName"
        Me.dfStaffName.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfStaffName.ParentStyleUsing.UseFont = False
        Me.dfStaffName.ParentStyleUsing.UseForeColor = False
        Me.dfStaffName.Size = New System.Drawing.Size(240, 17)
        '
        'dfCardNo
        '
        Me.dfCardNo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.dfCardNo.ForeColor = System.Drawing.Color.Black
        Me.dfCardNo.Location = New System.Drawing.Point(240, 0)
        Me.dfCardNo.Name = "dfCardNo"
        Me.dfCardNo.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfCardNo.ParentStyleUsing.UseFont = False
        Me.dfCardNo.ParentStyleUsing.UseForeColor = False
        Me.dfCardNo.Size = New System.Drawing.Size(88, 17)
        Me.dfCardNo.Text = "9999999999"
        '
        'dfTempCardNo
        '
        Me.dfTempCardNo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.dfTempCardNo.ForeColor = System.Drawing.Color.Black
        Me.dfTempCardNo.Location = New System.Drawing.Point(328, 0)
        Me.dfTempCardNo.Name = "dfTempCardNo"
        Me.dfTempCardNo.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfTempCardNo.ParentStyleUsing.UseFont = False
        Me.dfTempCardNo.ParentStyleUsing.UseForeColor = False
        Me.dfTempCardNo.Size = New System.Drawing.Size(120, 17)
        Me.dfTempCardNo.Text = "9999999999"
        '
        'dfDepartment
        '
        Me.dfDepartment.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.dfDepartment.ForeColor = System.Drawing.Color.Black
        Me.dfDepartment.Location = New System.Drawing.Point(448, 0)
        Me.dfDepartment.Name = "dfDepartment"
        Me.dfDepartment.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfDepartment.ParentStyleUsing.UseFont = False
        Me.dfDepartment.ParentStyleUsing.UseForeColor = False
        Me.dfDepartment.Size = New System.Drawing.Size(157, 17)
        '
        'dfNRIC
        '
        Me.dfNRIC.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.dfNRIC.ForeColor = System.Drawing.Color.Black
        Me.dfNRIC.Location = New System.Drawing.Point(605, 0)
        Me.dfNRIC.Name = "dfNRIC"
        Me.dfNRIC.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfNRIC.ParentStyleUsing.UseFont = False
        Me.dfNRIC.ParentStyleUsing.UseForeColor = False
        Me.dfNRIC.Size = New System.Drawing.Size(132, 17)
        Me.dfNRIC.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'dfExpiryDate
        '
        Me.dfExpiryDate.Font = New System.Drawing.Font("Arial", 6.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.dfExpiryDate.ForeColor = System.Drawing.Color.Black
        Me.dfExpiryDate.Location = New System.Drawing.Point(737, 0)
        Me.dfExpiryDate.Name = "dfExpiryDate"
        Me.dfExpiryDate.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfExpiryDate.ParentStyleUsing.UseFont = False
        Me.dfExpiryDate.ParentStyleUsing.UseForeColor = False
        Me.dfExpiryDate.Size = New System.Drawing.Size(101, 17)
        Me.dfExpiryDate.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'dfRegistryDate
        '
        Me.dfRegistryDate.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.dfRegistryDate.ForeColor = System.Drawing.Color.Black
        Me.dfRegistryDate.Location = New System.Drawing.Point(838, 0)
        Me.dfRegistryDate.Name = "dfRegistryDate"
        Me.dfRegistryDate.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfRegistryDate.ParentStyleUsing.UseFont = False
        Me.dfRegistryDate.ParentStyleUsing.UseForeColor = False
        Me.dfRegistryDate.Size = New System.Drawing.Size(93, 17)
        '
        'dfRemark
        '
        Me.dfRemark.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.dfRemark.ForeColor = System.Drawing.Color.Black
        Me.dfRemark.Location = New System.Drawing.Point(931, 0)
        Me.dfRemark.Name = "dfRemark"
        Me.dfRemark.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfRemark.ParentStyleUsing.UseFont = False
        Me.dfRemark.ParentStyleUsing.UseForeColor = False
        Me.dfRemark.Size = New System.Drawing.Size(204, 17)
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
        Me.xrTable1.Borders = CType(((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                        Or DevExpress.XtraPrinting.BorderSide.Right) _
                        Or DevExpress.XtraPrinting.BorderSide.Bottom) _
                        Or DevExpress.XtraPrinting.BorderSide.All), DevExpress.XtraPrinting.BorderSide)
        Me.xrTable1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.xrTable1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.xrTable1.Location = New System.Drawing.Point(4, 4)
        Me.xrTable1.Name = "xrTable1"
        Me.xrTable1.ParentStyleUsing.UseBackColor = False
        Me.xrTable1.ParentStyleUsing.UseBorders = False
        Me.xrTable1.ParentStyleUsing.UseFont = False
        Me.xrTable1.ParentStyleUsing.UseForeColor = False
        Me.xrTable1.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.xrTableRow1})
        Me.xrTable1.Size = New System.Drawing.Size(1135, 25)
        '
        'xrTableRow1
        '
        Me.xrTableRow1.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.col1, Me.col2, Me.col3, Me.col4, Me.col5, Me.col6, Me.col7, Me.col8})
        Me.xrTableRow1.Name = "xrTableRow1"
        Me.xrTableRow1.Size = New System.Drawing.Size(1135, 25)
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
        Me.col1.Size = New System.Drawing.Size(240, 25)
        Me.col1.Text = "Staff Name"
        Me.col1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'col2
        '
        Me.col2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.col2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.col2.Location = New System.Drawing.Point(240, 0)
        Me.col2.Name = "col2"
        Me.col2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.col2.ParentStyleUsing.UseFont = False
        Me.col2.ParentStyleUsing.UseForeColor = False
        Me.col2.Size = New System.Drawing.Size(88, 25)
        Me.col2.Text = "Card No"
        Me.col2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'col3
        '
        Me.col3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.col3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.col3.Location = New System.Drawing.Point(328, 0)
        Me.col3.Name = "col3"
        Me.col3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.col3.ParentStyleUsing.UseFont = False
        Me.col3.ParentStyleUsing.UseForeColor = False
        Me.col3.Size = New System.Drawing.Size(120, 25)
        Me.col3.Text = "Temp Card No"
        Me.col3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'col4
        '
        Me.col4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.col4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.col4.Location = New System.Drawing.Point(448, 0)
        Me.col4.Name = "col4"
        Me.col4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.col4.ParentStyleUsing.UseFont = False
        Me.col4.ParentStyleUsing.UseForeColor = False
        Me.col4.Size = New System.Drawing.Size(157, 25)
        Me.col4.Text = "Department"
        Me.col4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'col5
        '
        Me.col5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.col5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.col5.Location = New System.Drawing.Point(605, 0)
        Me.col5.Name = "col5"
        Me.col5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.col5.ParentStyleUsing.UseFont = False
        Me.col5.ParentStyleUsing.UseForeColor = False
        Me.col5.Size = New System.Drawing.Size(132, 25)
        Me.col5.Text = "NRIC/Passport"
        Me.col5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'col6
        '
        Me.col6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.col6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.col6.Location = New System.Drawing.Point(737, 0)
        Me.col6.Name = "col6"
        Me.col6.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.col6.ParentStyleUsing.UseFont = False
        Me.col6.ParentStyleUsing.UseForeColor = False
        Me.col6.Size = New System.Drawing.Size(101, 25)
        Me.col6.Text = "Expiry Date"
        Me.col6.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'col7
        '
        Me.col7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.col7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.col7.Location = New System.Drawing.Point(838, 0)
        Me.col7.Name = "col7"
        Me.col7.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.col7.ParentStyleUsing.UseFont = False
        Me.col7.ParentStyleUsing.UseForeColor = False
        Me.col7.Size = New System.Drawing.Size(93, 25)
        Me.col7.Text = "Assign Date"
        Me.col7.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'col8
        '
        Me.col8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.col8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.col8.Location = New System.Drawing.Point(946, 0)
        Me.col8.Name = "col8"
        Me.col8.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.col8.ParentStyleUsing.UseFont = False
        Me.col8.ParentStyleUsing.UseForeColor = False
        Me.col8.Size = New System.Drawing.Size(204, 25)
        Me.col8.Text = "Remark"
        Me.col8.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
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
        Me.lblHeaderCompanyName.Size = New System.Drawing.Size(1062, 25)
        Me.lblHeaderCompanyName.Text = "MINONO"
        Me.lblHeaderCompanyName.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'xrPageInfo1
        '
        Me.xrPageInfo1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.xrPageInfo1.Location = New System.Drawing.Point(779, 0)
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
        Me.ReportHeader.Height = 40
        Me.ReportHeader.Name = "ReportHeader"
        '
        'xrLine1
        '
        Me.xrLine1.Location = New System.Drawing.Point(4, 29)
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
        Me.xrLabel1.Size = New System.Drawing.Size(1062, 25)
        Me.xrLabel1.Text = "Temporary Card Report"
        Me.xrLabel1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'TempCardReport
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
    ''' Detail holds xrTable2, PageHeader holds xrTable1, and PageFooter has no controls and only
    ''' reserves 30 units.
    ''' </summary>
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents PageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    Friend WithEvents PageFooter As DevExpress.XtraReports.UI.PageFooterBand
End Class
