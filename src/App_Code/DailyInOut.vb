Imports System
Imports System.ComponentModel
Imports System.Drawing
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI
Imports System.Web.UI
Imports System.Data.SqlClient
Imports System.Configuration

''' <summary>
''' Attendance report with two data constructors: a DataTable overload and a DataSet overload that
''' bind different column names to the same cells.
''' </summary>
Public Class DailyInOut
    Inherits DevExpress.XtraReports.UI.XtraReport
    ''' <summary>
    ''' Builds the layout with its designer text only, with no data source, bindings or company
    ''' lookup.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()

    End Sub


    ''' <summary>
    ''' Builds the report over a DataTable whose columns are named StaffNo, Name, Date, WorkIn,
    ''' WorkOut, Remarks and DepartmentCode. InitializeComponent has to run first because it creates
    ''' every control and sets the English designer text that the steps below overwrite.
    ''' </summary>
    Public Sub New(ByVal aInfo As DataTable, ByVal datefrom As String, ByVal dateto As String, ByVal dept As String, ByVal aLang As String)
        MyBase.New()
        InitializeComponent()


        ' Only "pt-BR" and "es-ES" change the labels, matched exactly. Any other value keeps the
        ' English designer text.
        Select Case aLang
            ' Swaps in the captions for the report title (xrLabel1), the From/To captions
            ' (xrLabel2, xrLabel3), the six column titles in the page header and the department
            ' caption in the group header.
            Case "pt-BR"
                Me.xrLabel1.Text = "Relatorio Detalhado de Chegada e Saida"
                Me.xrLabel2.Text = "Data : "
                Me.xrLabel3.Text = "Para : "
                Me.xrTableCell6.Text = "Pessoal Nr"
                Me.xrTableCell1.Text = "Nome"
                Me.xrTableCell2.Text = "Data"
                Me.xrTableCell5.Text = "Hor. Entrada"
                Me.xrTableCell3.Text = "Hor. Saida"
                Me.xrTableCell4.Text = "Observação"
                Me.xrLabel7.Text = "Departamento"
            ' Sets the same controls as the "pt-BR" branch. xrTableCell6 gets the same text in
            ' both languages.
            Case "es-ES"
                Me.xrLabel1.Text = "Relatorio de llegada y de salida detallada"
                Me.xrLabel2.Text = "Fecha : "
                Me.xrLabel3.Text = "Para : "
                Me.xrTableCell6.Text = "Pessoal Nr"
                Me.xrTableCell1.Text = "Nombre"
                Me.xrTableCell2.Text = "Fecha"
                Me.xrTableCell5.Text = "Hor. Entrada"
                Me.xrTableCell3.Text = "Hor. Salida"
                Me.xrTableCell4.Text = "Observación"
                Me.xrLabel7.Text = "Departamento"
        End Select

        ' Both dates are shown exactly as passed in, with no parsing or formatting.
        Me.lblDateFrom.Text = datefrom
        ' lblDateTo sits at x 233, just right of the "To" caption at x 175, and is 83 wide, so a
        ' longer string may not fit.
        Me.lblDateTo.Text = dateto

        ' Specify the data source for the report.
        Me.DataSource = aInfo

        ' Every column named here must exist in aInfo. GroupHeader1 also groups on
        ' "DepartmentDesc", so the table needs that column too, even though the department label
        ' shows "DepartmentCode".
        Me.dfStaffNo.DataBindings.Add("Text", aInfo, "StaffNo")
        ' Each cell is bound to its own column by name, so renaming a column in the source query
        ' means changing the matching string here.
        Me.dfName.DataBindings.Add("Text", aInfo, "Name")
        Me.dfDate.DataBindings.Add("Text", aInfo, "Date")
        Me.dfWorkIn.DataBindings.Add("Text", aInfo, "WorkIn")
        Me.dfWorkOut.DataBindings.Add("Text", aInfo, "WorkOut")
        Me.dfRemark.DataBindings.Add("Text", aInfo, "Remarks")
        ' The department label has Underline style and shows "0" from the designer until this
        ' binding supplies a value.
        Me.lblDept.DataBindings.Add("Text", aInfo, "DepartmentCode")

        ' Same company lookup as the DataSet overload. Keep the two in step.
        Dim conn As New SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim sCompanyName As String = ""
        Dim strSQL As String

        ' If any step fails, the error is dropped and TopMargin is hidden, as for an empty name.
        Try
            ' Open is inside the Try, so a bad or missing connection string goes to the Catch
            ' rather than out of the constructor.
            conn.Open()
            ' Only the first column of the first row is read. Any further rows are ignored.
            strSQL = "Select table41_01 from table41"
            Dim mySqlCommand As SqlClient.SqlCommand
            mySqlCommand = New SqlClient.SqlCommand(strSQL, conn)
            Dim mySqlDataR As SqlClient.SqlDataReader

            ' The reader is closed before the Finally closes the connection.
            mySqlDataR = mySqlCommand.ExecuteReader()
            If mySqlDataR.Read Then
                sCompanyName = mySqlDataR.Item(0).ToString
            End If
            mySqlDataR.Close()

            ' No row, an empty value or a NULL value gives "" here. Hiding TopMargin then also
            ' hides xrPageInfo1, so the printed date/time disappears with the company name.
            If sCompanyName = "" Then
                Me.TopMargin.Visible = False
            Else
                ' Set to True explicitly rather than left at the designer default, so both
                ' outcomes assign the band's visibility.
                Me.TopMargin.Visible = True
                ' The designer placeholder text is replaced only when a name was read. Otherwise
                ' it stays but is not printed, because the band is hidden.
                Me.lblHeaderCompanyName.Text = sCompanyName
            End If

        Catch ex As Exception
            ' Any exception from Open, ExecuteReader or Read ends here, leaving the designer
            ' placeholder in lblHeaderCompanyName.
            Me.TopMargin.Visible = False
        Finally
            ' Runs on success and on error, so the connection is closed before the constructor
            ' returns.
            conn.Close()
        End Try

    End Sub


    ''' <summary>
    ''' The DataSet overload has no Remark binding, so dfRemark prints empty.
    ''' </summary>
    Public Sub New(ByVal aInfo As DataSet, ByVal datefrom As String, ByVal dateto As String, ByVal dept As String, ByVal aLang As String)
        ' Builds the report over a DataSet with the columns Region, Name, TrDate, TimeIn, TimeOut
        ' and DepartmentDesc. Layout, translations, dates and the company lookup match the
        ' DataTable overload.
        MyBase.New()
        InitializeComponent()

        ' Must carry the same captions as the DataTable overload's Select, or the two entry points
        ' print different headings for the same language.
        Select Case aLang
            Case "pt-BR"
                Me.xrLabel1.Text = "Relatorio Detalhado de Chegada e Saida"
                Me.xrLabel2.Text = "Data : "
                Me.xrLabel3.Text = "Para : "
                Me.xrTableCell6.Text = "Pessoal Nr"
                Me.xrTableCell1.Text = "Nome"
                Me.xrTableCell2.Text = "Data"
                Me.xrTableCell5.Text = "Hor. Entrada"
                Me.xrTableCell3.Text = "Hor. Saida"
                Me.xrTableCell4.Text = "Observação"
                Me.xrLabel7.Text = "Departamento"
            Case "es-ES"
                Me.xrLabel1.Text = "Relatorio de llegada y de salida detallada"
                Me.xrLabel2.Text = "Fecha : "
                Me.xrLabel3.Text = "Para : "
                Me.xrTableCell6.Text = "Pessoal Nr"
                Me.xrTableCell1.Text = "Nombre"
                Me.xrTableCell2.Text = "Fecha"
                Me.xrTableCell5.Text = "Hor. Entrada"
                Me.xrTableCell3.Text = "Hor. Salida"
                Me.xrTableCell4.Text = "Observación"
                Me.xrLabel7.Text = "Departamento"
        End Select

        Me.lblDateFrom.Text = datefrom
        Me.lblDateTo.Text = dateto

        ' Specify the data source for the report.
        Me.DataSource = aInfo

        ' The staff number cell shows the "Region" column in this overload.
        Me.dfStaffNo.DataBindings.Add("Text", aInfo, "Region")
        ' Date and time columns are named TrDate, TimeIn and TimeOut here, not Date, WorkIn and
        ' WorkOut as in the DataTable overload.
        Me.dfName.DataBindings.Add("Text", aInfo, "Name")
        Me.dfDate.DataBindings.Add("Text", aInfo, "TrDate")
        Me.dfWorkIn.DataBindings.Add("Text", aInfo, "TimeIn")
        Me.dfWorkOut.DataBindings.Add("Text", aInfo, "TimeOut")
        ' Bound to the same field GroupHeader1 groups on, so each header shows the department of
        ' its group.
        Me.lblDept.DataBindings.Add("Text", aInfo, "DepartmentDesc")

        'Lookup Company
        Dim conn As New SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))

        Dim sCompanyName As String = ""
        Dim strSQL As String

        ' Same error path as the DataTable overload. A failure or an empty first value hides
        ' TopMargin, and with it the page date/time.
        Try
            conn.Open()
            strSQL = "Select table41_01 from table41"
            Dim mySqlCommand As SqlClient.SqlCommand
            mySqlCommand = New SqlClient.SqlCommand(strSQL, conn)
            Dim mySqlDataR As SqlClient.SqlDataReader

            mySqlDataR = mySqlCommand.ExecuteReader()
            If mySqlDataR.Read Then
                sCompanyName = mySqlDataR.Item(0).ToString
            End If
            mySqlDataR.Close()

            If sCompanyName = "" Then
                Me.TopMargin.Visible = False
            Else
                Me.TopMargin.Visible = True
                Me.lblHeaderCompanyName.Text = sCompanyName
            End If

        Catch ex As Exception
            Me.TopMargin.Visible = False
        Finally
            conn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Releases the components container only on an explicit Dispose call, when disposing is True,
    ''' and only if it was ever created. The base class then disposes the report itself.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso (components IsNot Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Printed in the 51-unit top page margin, the same height as the band and as the top value in
    ''' Margins. The constructors hide it when no company name is found.
    ''' </summary>
    Private WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand
    Friend WithEvents xrPageInfo1 As DevExpress.XtraReports.UI.XRPageInfo
    Private WithEvents xrLabel7 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblDept As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrLabel2 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblDateFrom As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrLabel3 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblDateTo As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents xrLabel1 As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Uses CanShrink, so an empty or short name takes less vertical space inside TopMargin.
    ''' </summary>
    Friend WithEvents lblHeaderCompanyName As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Column titles in the page header. The cell widths 92, 234, 150, 107, 107 and 118 add up to
    ''' the table width 808, and each cell's x position is the running total: 0, 92, 326, 476, 583,
    ''' 690.
    ''' </summary>
    Private WithEvents xrTable1 As DevExpress.XtraReports.UI.XRTable
    Private WithEvents xrTableRow1 As DevExpress.XtraReports.UI.XRTableRow
    Private WithEvents xrTableCell6 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell1 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell2 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell5 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell3 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell4 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents ReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
    Private WithEvents xrTable2 As DevExpress.XtraReports.UI.XRTable
    Private WithEvents xrTableRow2 As DevExpress.XtraReports.UI.XRTableRow
    ''' <summary>
    ''' Detail-row cells use the same widths and x positions as the header cells above them.
    ''' Changing one column means changing both tables so the titles stay aligned over the data.
    ''' </summary>
    Private WithEvents dfStaffNo As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfName As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfDate As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfWorkIn As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfWorkOut As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfRemark As DevExpress.XtraReports.UI.XRTableCell
    ''' <summary>
    ''' Groups detail rows by DepartmentDesc in ascending order and repeats the department caption
    ''' and label at each change of value.
    ''' </summary>
    Private WithEvents GroupHeader1 As DevExpress.XtraReports.UI.GroupHeaderBand

    ''' <summary>
    ''' Component container released in Dispose. It may stay Nothing, which is why Dispose checks it
    ''' first.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resourceFileName As String = "DailyInOut.resx"
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand
        Me.xrTable2 = New DevExpress.XtraReports.UI.XRTable
        Me.xrTableRow2 = New DevExpress.XtraReports.UI.XRTableRow
        Me.dfStaffNo = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfName = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfDate = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfWorkIn = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfWorkOut = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfRemark = New DevExpress.XtraReports.UI.XRTableCell
        Me.PageHeader = New DevExpress.XtraReports.UI.PageHeaderBand
        Me.xrTable1 = New DevExpress.XtraReports.UI.XRTable
        Me.xrTableRow1 = New DevExpress.XtraReports.UI.XRTableRow
        Me.xrTableCell6 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell1 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell2 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell5 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell3 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell4 = New DevExpress.XtraReports.UI.XRTableCell
        Me.PageFooter = New DevExpress.XtraReports.UI.PageFooterBand
        Me.TopMargin = New DevExpress.XtraReports.UI.TopMarginBand
        Me.lblHeaderCompanyName = New DevExpress.XtraReports.UI.XRLabel
        Me.xrPageInfo1 = New DevExpress.XtraReports.UI.XRPageInfo
        Me.xrLabel1 = New DevExpress.XtraReports.UI.XRLabel
        Me.lblDateTo = New DevExpress.XtraReports.UI.XRLabel
        Me.xrLabel3 = New DevExpress.XtraReports.UI.XRLabel
        Me.lblDateFrom = New DevExpress.XtraReports.UI.XRLabel
        Me.xrLabel2 = New DevExpress.XtraReports.UI.XRLabel
        Me.lblDept = New DevExpress.XtraReports.UI.XRLabel
        Me.xrLabel7 = New DevExpress.XtraReports.UI.XRLabel
        Me.ReportHeader = New DevExpress.XtraReports.UI.ReportHeaderBand
        Me.GroupHeader1 = New DevExpress.XtraReports.UI.GroupHeaderBand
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
        Me.xrTable2.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.xrTable2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrTable2.Location = New System.Drawing.Point(8, 0)
        Me.xrTable2.Name = "xrTable2"
        Me.xrTable2.ParentStyleUsing.UseBorders = False
        Me.xrTable2.ParentStyleUsing.UseFont = False
        Me.xrTable2.ParentStyleUsing.UseForeColor = False
        Me.xrTable2.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.xrTableRow2})
        Me.xrTable2.Size = New System.Drawing.Size(808, 25)
        '
        'xrTableRow2
        '
        Me.xrTableRow2.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.dfStaffNo, Me.dfName, Me.dfDate, Me.dfWorkIn, Me.dfWorkOut, Me.dfRemark})
        Me.xrTableRow2.Name = "xrTableRow2"
        Me.xrTableRow2.Size = New System.Drawing.Size(808, 25)
        '
        'dfStaffNo
        '
        Me.dfStaffNo.Font = New System.Drawing.Font("Times New Roman", 10.0!)
        Me.dfStaffNo.ForeColor = System.Drawing.Color.Black
        Me.dfStaffNo.Location = New System.Drawing.Point(0, 0)
        Me.dfStaffNo.Name = "dfStaffNo"
        Me.dfStaffNo.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfStaffNo.ParentStyleUsing.UseFont = False
        Me.dfStaffNo.ParentStyleUsing.UseForeColor = False
        Me.dfStaffNo.Size = New System.Drawing.Size(92, 25)
        Me.dfStaffNo.Text = "9999999999"
        '
        'dfName
        '
        Me.dfName.Font = New System.Drawing.Font("Times New Roman", 10.0!)
        Me.dfName.ForeColor = System.Drawing.Color.Black
        Me.dfName.Location = New System.Drawing.Point(92, 0)
        Me.dfName.Name = "dfName"
        Me.dfName.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfName.ParentStyleUsing.UseFont = False
        Me.dfName.ParentStyleUsing.UseForeColor = False
        Me.dfName.Size = New System.Drawing.Size(234, 25)
        '
        'dfDate
        '
        Me.dfDate.Font = New System.Drawing.Font("Times New Roman", 10.0!)
        Me.dfDate.ForeColor = System.Drawing.Color.Black
        Me.dfDate.Location = New System.Drawing.Point(326, 0)
        Me.dfDate.Name = "dfDate"
        Me.dfDate.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfDate.ParentStyleUsing.UseFont = False
        Me.dfDate.ParentStyleUsing.UseForeColor = False
        Me.dfDate.Size = New System.Drawing.Size(150, 25)
        Me.dfDate.Text = "99/99/9999 (999)"
        '
        'dfWorkIn
        '
        Me.dfWorkIn.Font = New System.Drawing.Font("Times New Roman", 10.0!)
        Me.dfWorkIn.ForeColor = System.Drawing.Color.Black
        Me.dfWorkIn.Location = New System.Drawing.Point(476, 0)
        Me.dfWorkIn.Name = "dfWorkIn"
        Me.dfWorkIn.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfWorkIn.ParentStyleUsing.UseFont = False
        Me.dfWorkIn.ParentStyleUsing.UseForeColor = False
        Me.dfWorkIn.Size = New System.Drawing.Size(107, 25)
        Me.dfWorkIn.Text = "12:00:00"
        '
        'dfWorkOut
        '
        Me.dfWorkOut.Font = New System.Drawing.Font("Times New Roman", 10.0!)
        Me.dfWorkOut.ForeColor = System.Drawing.Color.Black
        Me.dfWorkOut.Location = New System.Drawing.Point(583, 0)
        Me.dfWorkOut.Name = "dfWorkOut"
        Me.dfWorkOut.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfWorkOut.ParentStyleUsing.UseFont = False
        Me.dfWorkOut.ParentStyleUsing.UseForeColor = False
        Me.dfWorkOut.Size = New System.Drawing.Size(107, 25)
        Me.dfWorkOut.Text = "12:00:00"
        '
        'dfRemark
        '
        Me.dfRemark.Font = New System.Drawing.Font("Times New Roman", 10.0!)
        Me.dfRemark.ForeColor = System.Drawing.Color.Black
        Me.dfRemark.Location = New System.Drawing.Point(690, 0)
        Me.dfRemark.Name = "dfRemark"
        Me.dfRemark.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfRemark.ParentStyleUsing.UseFont = False
        Me.dfRemark.ParentStyleUsing.UseForeColor = False
        Me.dfRemark.Size = New System.Drawing.Size(118, 25)
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrTable1})
        Me.PageHeader.Height = 33
        Me.PageHeader.Name = "PageHeader"
        '
        'xrTable1
        '
        Me.xrTable1.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.xrTable1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrTable1.Location = New System.Drawing.Point(8, 8)
        Me.xrTable1.Name = "xrTable1"
        Me.xrTable1.ParentStyleUsing.UseBorders = False
        Me.xrTable1.ParentStyleUsing.UseForeColor = False
        Me.xrTable1.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.xrTableRow1})
        Me.xrTable1.Size = New System.Drawing.Size(808, 25)
        '
        'xrTableRow1
        '
        Me.xrTableRow1.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.xrTableCell6, Me.xrTableCell1, Me.xrTableCell2, Me.xrTableCell5, Me.xrTableCell3, Me.xrTableCell4})
        Me.xrTableRow1.Name = "xrTableRow1"
        Me.xrTableRow1.Size = New System.Drawing.Size(808, 25)
        '
        'xrTableCell6
        '
        Me.xrTableCell6.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell6.Location = New System.Drawing.Point(0, 0)
        Me.xrTableCell6.Name = "xrTableCell6"
        Me.xrTableCell6.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell6.ParentStyleUsing.UseFont = False
        Me.xrTableCell6.Size = New System.Drawing.Size(92, 25)
        Me.xrTableCell6.Text = "Staff No"
        '
        'xrTableCell1
        '
        Me.xrTableCell1.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrTableCell1.Location = New System.Drawing.Point(92, 0)
        Me.xrTableCell1.Name = "xrTableCell1"
        Me.xrTableCell1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell1.ParentStyleUsing.UseFont = False
        Me.xrTableCell1.ParentStyleUsing.UseForeColor = False
        Me.xrTableCell1.Size = New System.Drawing.Size(234, 25)
        Me.xrTableCell1.Text = "Staff Name"
        '
        'xrTableCell2
        '
        Me.xrTableCell2.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell2.Location = New System.Drawing.Point(326, 0)
        Me.xrTableCell2.Name = "xrTableCell2"
        Me.xrTableCell2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell2.ParentStyleUsing.UseFont = False
        Me.xrTableCell2.Size = New System.Drawing.Size(150, 25)
        Me.xrTableCell2.Text = "Date"
        '
        'xrTableCell5
        '
        Me.xrTableCell5.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell5.Location = New System.Drawing.Point(476, 0)
        Me.xrTableCell5.Name = "xrTableCell5"
        Me.xrTableCell5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell5.ParentStyleUsing.UseFont = False
        Me.xrTableCell5.Size = New System.Drawing.Size(107, 25)
        Me.xrTableCell5.Text = "Work In"
        '
        'xrTableCell3
        '
        Me.xrTableCell3.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell3.Location = New System.Drawing.Point(583, 0)
        Me.xrTableCell3.Name = "xrTableCell3"
        Me.xrTableCell3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell3.ParentStyleUsing.UseFont = False
        Me.xrTableCell3.Size = New System.Drawing.Size(107, 25)
        Me.xrTableCell3.Text = "Work Out"
        '
        'xrTableCell4
        '
        Me.xrTableCell4.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell4.Location = New System.Drawing.Point(690, 0)
        Me.xrTableCell4.Name = "xrTableCell4"
        Me.xrTableCell4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell4.ParentStyleUsing.UseFont = False
        Me.xrTableCell4.Size = New System.Drawing.Size(118, 25)
        Me.xrTableCell4.Text = "Remarks"
        '
        'PageFooter
        '
        Me.PageFooter.Height = 30
        Me.PageFooter.Name = "PageFooter"
        '
        'TopMargin
        '
        Me.TopMargin.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.lblHeaderCompanyName, Me.xrPageInfo1})
        Me.TopMargin.Height = 51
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
        Me.lblHeaderCompanyName.Size = New System.Drawing.Size(792, 33)
        Me.lblHeaderCompanyName.Text = "BLUEHARBOR"
        Me.lblHeaderCompanyName.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'xrPageInfo1
        '
        Me.xrPageInfo1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.xrPageInfo1.Location = New System.Drawing.Point(650, 0)
        Me.xrPageInfo1.Name = "xrPageInfo1"
        Me.xrPageInfo1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrPageInfo1.PageInfo = DevExpress.XtraPrinting.PageInfo.DateTime
        Me.xrPageInfo1.ParentStyleUsing.UseFont = False
        Me.xrPageInfo1.Size = New System.Drawing.Size(145, 16)
        Me.xrPageInfo1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'xrLabel1
        '
        Me.xrLabel1.CanShrink = True
        Me.xrLabel1.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.xrLabel1.ForeColor = System.Drawing.SystemColors.Desktop
        Me.xrLabel1.Location = New System.Drawing.Point(8, 0)
        Me.xrLabel1.Name = "xrLabel1"
        Me.xrLabel1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel1.ParentStyleUsing.UseFont = False
        Me.xrLabel1.ParentStyleUsing.UseForeColor = False
        Me.xrLabel1.Size = New System.Drawing.Size(408, 33)
        Me.xrLabel1.Text = "Daily In/Out Report"
        Me.xrLabel1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lblDateTo
        '
        Me.lblDateTo.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblDateTo.Location = New System.Drawing.Point(233, 42)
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
        Me.xrLabel3.Location = New System.Drawing.Point(175, 42)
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
        Me.lblDateFrom.Location = New System.Drawing.Point(75, 42)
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
        Me.xrLabel2.Location = New System.Drawing.Point(8, 42)
        Me.xrLabel2.Name = "xrLabel2"
        Me.xrLabel2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel2.ParentStyleUsing.UseFont = False
        Me.xrLabel2.ParentStyleUsing.UseForeColor = False
        Me.xrLabel2.Size = New System.Drawing.Size(60, 17)
        Me.xrLabel2.Text = "From :"
        '
        'lblDept
        '
        Me.lblDept.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblDept.Location = New System.Drawing.Point(117, 8)
        Me.lblDept.Name = "lblDept"
        Me.lblDept.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblDept.ParentStyleUsing.UseFont = False
        Me.lblDept.Size = New System.Drawing.Size(242, 17)
        Me.lblDept.Text = "0"
        '
        'xrLabel7
        '
        Me.xrLabel7.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.xrLabel7.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrLabel7.Location = New System.Drawing.Point(8, 8)
        Me.xrLabel7.Name = "xrLabel7"
        Me.xrLabel7.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel7.ParentStyleUsing.UseFont = False
        Me.xrLabel7.ParentStyleUsing.UseForeColor = False
        Me.xrLabel7.Size = New System.Drawing.Size(100, 17)
        Me.xrLabel7.Text = "Department :"
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.lblDateTo, Me.xrLabel3, Me.lblDateFrom, Me.xrLabel2, Me.xrLabel1})
        Me.ReportHeader.Height = 65
        Me.ReportHeader.Name = "ReportHeader"
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrLabel7, Me.lblDept})
        Me.GroupHeader1.GroupFields.AddRange(New DevExpress.XtraReports.UI.GroupField() {New DevExpress.XtraReports.UI.GroupField("DepartmentDesc", DevExpress.XtraReports.UI.XRColumnSortOrder.Ascending)})
        Me.GroupHeader1.Height = 31
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'DailyInOut
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.PageHeader, Me.PageFooter, Me.TopMargin, Me.ReportHeader, Me.GroupHeader1})
        Me.Margins = New System.Drawing.Printing.Margins(20, 10, 51, 100)
        CType(Me.xrTable2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xrTable1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    ''' <summary>
    ''' Holds xrTable2, so it prints one 25-high row for each record in the data source.
    ''' </summary>
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    ''' <summary>
    ''' Holds xrTable1, so the column titles repeat at the top of every page.
    ''' </summary>
    Friend WithEvents PageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    ''' <summary>
    ''' Reserves 30 units at the bottom of each page and contains no controls.
    ''' </summary>
    Friend WithEvents PageFooter As DevExpress.XtraReports.UI.PageFooterBand
End Class
