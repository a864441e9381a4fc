Imports System
Imports System.Collections.Generic
Imports System.Data
Imports System.Linq
Imports System.ComponentModel
Imports DevExpress.XtraReports.UI


Imports System.Configuration
Imports System.Data.SqlClient

''' <summary>
''' Landscape overtime report: one detail row per record, grouped by CardNo with a per-card total of
''' OTMin in the group footer.
''' </summary>
Public Class DailyOverTime
    Inherits DevExpress.XtraReports.UI.XtraReport

#Region " Designer generated code "

    ''' <summary>
    ''' Used by the designer. It binds no data and keeps the placeholder texts.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' The date and card bounds are only printed, never used to filter rows, so aInfo must already
    ''' hold just the requested range.
    ''' </summary>
    Public Sub New(ByVal aInfo As DataSet, ByVal datefrom As String, ByVal dateto As String, ByVal cardfrom As String, ByVal cardto As String, ByVal aTitle As String, ByVal aLang As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The compare is exact and case-sensitive, so any value other than "pt-BR" or "es-ES"
        ' keeps the English texts from InitializeComponent, including "pt-br" and Nothing.
        ' InitializeComponent must run first, because it creates every control touched here.
        Dim lang As String = aLang

        'label for En is not need to change
        If (lang = "pt-BR") Then
            ' xrLabel2 and xrLabel7 caption the date and card lines, and xrLabel3 and xrLabel4 are
            ' the separators between each from and to value.
            xrLabel2.Text = "Data : "
            xrLabel3.Text = "Para : "
            xrLabel7.Text = "Cartao : "

            xrLabel4.Text = "Para : "


            'table header
            xrTableCell6.Text = "Data"
            ' Header cells are named out of column order. Left to right, the row holds
            ' xrTableCell6, 1, 2, 5, 4, 3, 7, 8 and 9, which line up with dfDate through dfMinute
            ' in the detail row.
            xrTableCell1.Text = "Departamento"
            xrTableCell2.Text = "No Cartao"
            xrTableCell5.Text = "Nome"
            xrTableCell4.Text = "Dia"
            xrTableCell3.Text = "Hor. Entrada"
            xrTableCell7.Text = "Hor. Saida"
            xrTableCell8.Text = "OT Ent"
            xrTableCell9.Text = "tempo"

            lblTitle.Text = "Diario - Hora Extra"
        ElseIf (lang = "es-ES") Then
            ' This branch sets the same fourteen texts as the pt-BR branch. A new language needs
            ' all of them, or the ones it misses stay English.
            xrLabel2.Text = "Fecha : "
            xrLabel3.Text = "Para : "
            xrLabel7.Text = "Tarjeta : "
            xrLabel4.Text = "Para : "
            'table header
            xrTableCell6.Text = "Fecha"
            xrTableCell1.Text = "Departamento"
            xrTableCell2.Text = "Tarjeta Nro."
            xrTableCell5.Text = "Nombre"
            xrTableCell4.Text = "Dia"
            xrTableCell3.Text = "Hor. Ent"
            xrTableCell7.Text = "Hor. Sali"
            xrTableCell8.Text = "OT Ent"
            xrTableCell9.Text = "tiempo"
            lblTitle.Text = "Informe diario de horas extraordinarias"
        End If

        ' The bounds are printed as given, with no parsing, so an empty string leaves its label
        ' blank.
        lblDateFrom.Text = datefrom
        lblDateTo.Text = dateto

        lblCardFrom.Text = cardfrom
        lblCardTo.Text = cardto
        ' This runs after the language block, so aTitle is the title that prints in every
        ' language.
        lblTitle.Text = aTitle

        ' aInfo is both the report DataSource and the source of every binding below, so the bands
        ' and the bound cells walk the same rows.
        Me.DataSource = aInfo
        ' The column names must match the columns in aInfo. CardNo is also the group field, so
        ' rows print sorted ascending by card.
        dfDate.DataBindings.Add("Text", aInfo, "TrDate")
        dfDept.DataBindings.Add("Text", aInfo, "DepartmentDesc")
        dfName.DataBindings.Add("Text", aInfo, "Name")
        dfCardNo.DataBindings.Add("Text", aInfo, "CardNo")
        dfDay.DataBindings.Add("Text", aInfo, "Day")
        dfOTIn.DataBindings.Add("Text", aInfo, "OTIn")
        ' dfMinute shows each row's own OTMin value, the same column that lblSummaryIt adds up for
        ' each card.
        dfMinute.DataBindings.Add("Text", aInfo, "OTMin")
        ' The group-running summary in GroupFooter1 restarts for each card. For example, OTMin
        ' rows of 30 and 45 for one card print 75.
        lblSummaryIt.DataBindings.Add("Text", aInfo, "OTMin")

        ' No binding sets a format string, so each value prints in its default text form.
        dfTimeIn.DataBindings.Add("Text", aInfo, "TimeIn")
        dfTimeOut.DataBindings.Add("Text", aInfo, "TimeOut")

        '-- 20130530
        Dim conn2 As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        ' Only the first column of the first row is used. No row, or a NULL value, leaves this
        ' empty.
        Dim HeaderCompanyName As String = ""
        ' Every failure from Open through reading the row is caught, so an unreachable database or
        ' a missing table only hides the top margin and the report still builds.
        Try
            conn2.Open()
            ' The query has no WHERE or ORDER BY, so if the table holds several rows, the server
            ' decides which one comes first.
            Dim sSQL As String = "Select table41_01 from table41"
            Dim comm2 As New SqlCommand(sSQL, conn2)
            Dim RS2 As SqlDataReader = comm2.ExecuteReader
            If RS2.Read Then
                HeaderCompanyName = RS2(0).ToString
            End If
            RS2.Close()

            ' Hiding TopMargin also hides xrPageInfo1, so the print date disappears along with the
            ' company name.
            If HeaderCompanyName = "" Then
                TopMargin.Visible = False
            Else
                TopMargin.Visible = True
                ' Replaces the "Company Name" placeholder, and with TopMargin visible the print
                ' date shows as well.
                lblHeaderCompanyName.Text = HeaderCompanyName
            End If

        Catch ex As Exception
            TopMargin.Visible = False
        Finally
            ' Runs whether the query succeeds or throws. After an exception, TopMargin is hidden,
            ' as when no company name is found.
            conn2.Close()
        End Try

    End Sub

    'Overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components is disposed only when disposing is True, while MyBase.Dispose runs in either
        ' case.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Private WithEvents ReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
    Private WithEvents lblCardTo As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrLabel4 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblCardFrom As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrLabel7 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrLabel2 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblDateFrom As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrLabel3 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblDateTo As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Prints the current date and time, right-aligned at the top of each page inside TopMargin.
    ''' </summary>
    Friend WithEvents xrPageInfo1 As DevExpress.XtraReports.UI.XRPageInfo
    Friend WithEvents lblTitle As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrLine1 As DevExpress.XtraReports.UI.XRLine
    Private WithEvents xrTable1 As DevExpress.XtraReports.UI.XRTable
    Private WithEvents xrTableRow1 As DevExpress.XtraReports.UI.XRTableRow
    Private WithEvents xrTableCell6 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell1 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell2 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell5 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell4 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell3 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell7 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell8 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell9 As DevExpress.XtraReports.UI.XRTableCell
    ''' <summary>
    ''' Both tables use nine cells at the same offsets. The widths 75+175+117+192+150+83+82+68+75
    ''' sum to 1017, so a table starting at x=4 ends at 1021. That fits inside the 1025 left between
    ''' the 58 and 17 margins of the 1100-wide landscape page.
    ''' </summary>
    Private WithEvents xrTable2 As DevExpress.XtraReports.UI.XRTable
    Private WithEvents xrTableRow2 As DevExpress.XtraReports.UI.XRTableRow
    Private WithEvents dfDate As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfDept As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfCardNo As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfName As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfDay As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfTimeIn As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfTimeOut As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfOTIn As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfMinute As DevExpress.XtraReports.UI.XRTableCell
    ''' <summary>
    ''' Only the parameterized constructor sets its visibility, so the parameterless one leaves it
    ''' visible with the placeholder name.
    ''' </summary>
    Private WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand
    Friend WithEvents lblHeaderCompanyName As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' This band is hidden and exists for its CardNo group field, which sorts the rows and starts a
    ''' new group footer each time the card changes.
    ''' </summary>
    Private WithEvents GroupHeader1 As DevExpress.XtraReports.UI.GroupHeaderBand
    Private WithEvents GroupFooter1 As DevExpress.XtraReports.UI.GroupFooterBand
    Private WithEvents xrLabel6 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblSummaryIt As DevExpress.XtraReports.UI.XRLabel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resourceFileName As String = "DailyOverTime.resx"
        Dim XrSummary1 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary()
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand()
        Me.xrTable2 = New DevExpress.XtraReports.UI.XRTable()
        Me.xrTableRow2 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.dfDate = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfDept = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfCardNo = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfName = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfDay = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfTimeIn = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfTimeOut = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfOTIn = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfMinute = New DevExpress.XtraReports.UI.XRTableCell()
        Me.PageHeader = New DevExpress.XtraReports.UI.PageHeaderBand()
        Me.xrTable1 = New DevExpress.XtraReports.UI.XRTable()
        Me.xrTableRow1 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.xrTableCell6 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell1 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell2 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell5 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell4 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell3 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell7 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell8 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell9 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.PageFooter = New DevExpress.XtraReports.UI.PageFooterBand()
        Me.ReportHeader = New DevExpress.XtraReports.UI.ReportHeaderBand()
        Me.xrLine1 = New DevExpress.XtraReports.UI.XRLine()
        Me.lblCardTo = New DevExpress.XtraReports.UI.XRLabel()
        Me.xrLabel4 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblCardFrom = New DevExpress.XtraReports.UI.XRLabel()
        Me.xrLabel7 = New DevExpress.XtraReports.UI.XRLabel()
        Me.xrLabel2 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblDateFrom = New DevExpress.XtraReports.UI.XRLabel()
        Me.xrLabel3 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblDateTo = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblTitle = New DevExpress.XtraReports.UI.XRLabel()
        Me.xrPageInfo1 = New DevExpress.XtraReports.UI.XRPageInfo()
        Me.TopMargin = New DevExpress.XtraReports.UI.TopMarginBand()
        Me.lblHeaderCompanyName = New DevExpress.XtraReports.UI.XRLabel()
        Me.GroupHeader1 = New DevExpress.XtraReports.UI.GroupHeaderBand()
        Me.GroupFooter1 = New DevExpress.XtraReports.UI.GroupFooterBand()
        Me.xrLabel6 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblSummaryIt = New DevExpress.XtraReports.UI.XRLabel()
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
        Me.xrTable2.Location = New System.Drawing.Point(4, 0)
        Me.xrTable2.Name = "xrTable2"
        Me.xrTable2.ParentStyleUsing.UseFont = False
        Me.xrTable2.ParentStyleUsing.UseForeColor = False
        Me.xrTable2.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.xrTableRow2})
        Me.xrTable2.Size = New System.Drawing.Size(1017, 25)
        '
        'xrTableRow2
        '
        Me.xrTableRow2.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.dfDate, Me.dfDept, Me.dfCardNo, Me.dfName, Me.dfDay, Me.dfTimeIn, Me.dfTimeOut, Me.dfOTIn, Me.dfMinute})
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
        '
        'dfDay
        '
        Me.dfDay.Font = New System.Drawing.Font("Times New Roman", 8.5!, System.Drawing.FontStyle.Bold)
        Me.dfDay.Location = New System.Drawing.Point(559, 0)
        Me.dfDay.Name = "dfDay"
        Me.dfDay.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfDay.ParentStyleUsing.UseFont = False
        Me.dfDay.Size = New System.Drawing.Size(150, 25)
        Me.dfDay.Text = "POE1"
        '
        'dfTimeIn
        '
        Me.dfTimeIn.Font = New System.Drawing.Font("Times New Roman", 8.5!, System.Drawing.FontStyle.Bold)
        Me.dfTimeIn.Location = New System.Drawing.Point(709, 0)
        Me.dfTimeIn.Name = "dfTimeIn"
        Me.dfTimeIn.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfTimeIn.ParentStyleUsing.UseFont = False
        Me.dfTimeIn.Size = New System.Drawing.Size(83, 25)
        Me.dfTimeIn.Text = "Lunch Out"
        '
        'dfTimeOut
        '
        Me.dfTimeOut.Font = New System.Drawing.Font("Times New Roman", 8.5!, System.Drawing.FontStyle.Bold)
        Me.dfTimeOut.Location = New System.Drawing.Point(792, 0)
        Me.dfTimeOut.Name = "dfTimeOut"
        Me.dfTimeOut.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfTimeOut.ParentStyleUsing.UseFont = False
        Me.dfTimeOut.Size = New System.Drawing.Size(82, 25)
        Me.dfTimeOut.Text = "Lunch In"
        '
        'dfOTIn
        '
        Me.dfOTIn.Font = New System.Drawing.Font("Times New Roman", 8.5!, System.Drawing.FontStyle.Bold)
        Me.dfOTIn.Location = New System.Drawing.Point(874, 0)
        Me.dfOTIn.Name = "dfOTIn"
        Me.dfOTIn.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfOTIn.ParentStyleUsing.UseFont = False
        Me.dfOTIn.Size = New System.Drawing.Size(68, 25)
        Me.dfOTIn.Text = "Time Out"
        '
        'dfMinute
        '
        Me.dfMinute.Font = New System.Drawing.Font("Times New Roman", 8.5!, System.Drawing.FontStyle.Bold)
        Me.dfMinute.Location = New System.Drawing.Point(942, 0)
        Me.dfMinute.Name = "dfMinute"
        Me.dfMinute.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfMinute.ParentStyleUsing.UseFont = False
        Me.dfMinute.Size = New System.Drawing.Size(75, 25)
        Me.dfMinute.Text = "Time In"
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrTable1})
        Me.PageHeader.Height = 34
        Me.PageHeader.Name = "PageHeader"
        '
        'xrTable1
        '
        Me.xrTable1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrTable1.Location = New System.Drawing.Point(4, 8)
        Me.xrTable1.Name = "xrTable1"
        Me.xrTable1.ParentStyleUsing.UseForeColor = False
        Me.xrTable1.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.xrTableRow1})
        Me.xrTable1.Size = New System.Drawing.Size(1017, 25)
        '
        'xrTableRow1
        '
        Me.xrTableRow1.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.xrTableCell6, Me.xrTableCell1, Me.xrTableCell2, Me.xrTableCell5, Me.xrTableCell4, Me.xrTableCell3, Me.xrTableCell7, Me.xrTableCell8, Me.xrTableCell9})
        Me.xrTableRow1.Name = "xrTableRow1"
        Me.xrTableRow1.Size = New System.Drawing.Size(1017, 25)
        '
        'xrTableCell6
        '
        Me.xrTableCell6.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell6.Location = New System.Drawing.Point(0, 0)
        Me.xrTableCell6.Name = "xrTableCell6"
        Me.xrTableCell6.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell6.ParentStyleUsing.UseFont = False
        Me.xrTableCell6.Size = New System.Drawing.Size(75, 25)
        Me.xrTableCell6.Text = "Date"
        '
        'xrTableCell1
        '
        Me.xrTableCell1.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrTableCell1.Location = New System.Drawing.Point(75, 0)
        Me.xrTableCell1.Name = "xrTableCell1"
        Me.xrTableCell1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell1.ParentStyleUsing.UseFont = False
        Me.xrTableCell1.ParentStyleUsing.UseForeColor = False
        Me.xrTableCell1.Size = New System.Drawing.Size(175, 25)
        Me.xrTableCell1.Text = "Department"
        '
        'xrTableCell2
        '
        Me.xrTableCell2.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell2.Location = New System.Drawing.Point(250, 0)
        Me.xrTableCell2.Name = "xrTableCell2"
        Me.xrTableCell2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell2.ParentStyleUsing.UseFont = False
        Me.xrTableCell2.Size = New System.Drawing.Size(117, 25)
        Me.xrTableCell2.Text = "Card No"
        '
        'xrTableCell5
        '
        Me.xrTableCell5.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell5.Location = New System.Drawing.Point(367, 0)
        Me.xrTableCell5.Name = "xrTableCell5"
        Me.xrTableCell5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell5.ParentStyleUsing.UseFont = False
        Me.xrTableCell5.Size = New System.Drawing.Size(192, 25)
        Me.xrTableCell5.Text = "Name"
        '
        'xrTableCell4
        '
        Me.xrTableCell4.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell4.Location = New System.Drawing.Point(559, 0)
        Me.xrTableCell4.Name = "xrTableCell4"
        Me.xrTableCell4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell4.ParentStyleUsing.UseFont = False
        Me.xrTableCell4.Size = New System.Drawing.Size(150, 25)
        Me.xrTableCell4.Text = "Day"
        '
        'xrTableCell3
        '
        Me.xrTableCell3.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell3.Location = New System.Drawing.Point(709, 0)
        Me.xrTableCell3.Name = "xrTableCell3"
        Me.xrTableCell3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell3.ParentStyleUsing.UseFont = False
        Me.xrTableCell3.Size = New System.Drawing.Size(83, 25)
        Me.xrTableCell3.Text = "Time In"
        '
        'xrTableCell7
        '
        Me.xrTableCell7.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell7.Location = New System.Drawing.Point(792, 0)
        Me.xrTableCell7.Name = "xrTableCell7"
        Me.xrTableCell7.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell7.ParentStyleUsing.UseFont = False
        Me.xrTableCell7.Size = New System.Drawing.Size(82, 25)
        Me.xrTableCell7.Text = "Time Out"
        '
        'xrTableCell8
        '
        Me.xrTableCell8.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell8.Location = New System.Drawing.Point(874, 0)
        Me.xrTableCell8.Name = "xrTableCell8"
        Me.xrTableCell8.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell8.ParentStyleUsing.UseFont = False
        Me.xrTableCell8.Size = New System.Drawing.Size(68, 25)
        Me.xrTableCell8.Text = "OT In"
        '
        'xrTableCell9
        '
        Me.xrTableCell9.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell9.Location = New System.Drawing.Point(942, 0)
        Me.xrTableCell9.Name = "xrTableCell9"
        Me.xrTableCell9.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell9.ParentStyleUsing.UseFont = False
        Me.xrTableCell9.Size = New System.Drawing.Size(75, 25)
        Me.xrTableCell9.Text = "Time(m)"
        '
        'PageFooter
        '
        Me.PageFooter.Height = 30
        Me.PageFooter.Name = "PageFooter"
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrLine1, Me.lblCardTo, Me.xrLabel4, Me.lblCardFrom, Me.xrLabel7, Me.xrLabel2, Me.lblDateFrom, Me.xrLabel3, Me.lblDateTo, Me.lblTitle})
        Me.ReportHeader.Height = 113
        Me.ReportHeader.Name = "ReportHeader"
        '
        'xrLine1
        '
        Me.xrLine1.Location = New System.Drawing.Point(0, 100)
        Me.xrLine1.Name = "xrLine1"
        Me.xrLine1.Size = New System.Drawing.Size(1012, 8)
        '
        'lblCardTo
        '
        Me.lblCardTo.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblCardTo.Location = New System.Drawing.Point(229, 75)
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
        Me.xrLabel4.Location = New System.Drawing.Point(179, 75)
        Me.xrLabel4.Name = "xrLabel4"
        Me.xrLabel4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel4.ParentStyleUsing.UseFont = False
        Me.xrLabel4.ParentStyleUsing.UseForeColor = False
        Me.xrLabel4.Size = New System.Drawing.Size(42, 17)
        Me.xrLabel4.Text = "To"
        '
        'lblCardFrom
        '
        Me.lblCardFrom.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblCardFrom.Location = New System.Drawing.Point(79, 75)
        Me.lblCardFrom.Name = "lblCardFrom"
        Me.lblCardFrom.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblCardFrom.ParentStyleUsing.UseFont = False
        Me.lblCardFrom.Size = New System.Drawing.Size(83, 17)
        Me.lblCardFrom.Text = "0"
        '
        'xrLabel7
        '
        Me.xrLabel7.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.xrLabel7.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrLabel7.Location = New System.Drawing.Point(12, 75)
        Me.xrLabel7.Name = "xrLabel7"
        Me.xrLabel7.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel7.ParentStyleUsing.UseFont = False
        Me.xrLabel7.ParentStyleUsing.UseForeColor = False
        Me.xrLabel7.Size = New System.Drawing.Size(58, 17)
        Me.xrLabel7.Text = "Card :"
        '
        'xrLabel2
        '
        Me.xrLabel2.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.xrLabel2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrLabel2.Location = New System.Drawing.Point(12, 50)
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
        Me.lblDateFrom.Location = New System.Drawing.Point(79, 50)
        Me.lblDateFrom.Name = "lblDateFrom"
        Me.lblDateFrom.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblDateFrom.ParentStyleUsing.UseFont = False
        Me.lblDateFrom.Size = New System.Drawing.Size(83, 17)
        Me.lblDateFrom.Text = "11/11/1111"
        '
        'xrLabel3
        '
        Me.xrLabel3.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.xrLabel3.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrLabel3.Location = New System.Drawing.Point(179, 50)
        Me.xrLabel3.Name = "xrLabel3"
        Me.xrLabel3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel3.ParentStyleUsing.UseFont = False
        Me.xrLabel3.ParentStyleUsing.UseForeColor = False
        Me.xrLabel3.Size = New System.Drawing.Size(42, 17)
        Me.xrLabel3.Text = "To"
        '
        'lblDateTo
        '
        Me.lblDateTo.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblDateTo.Location = New System.Drawing.Point(229, 50)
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
        Me.lblTitle.Location = New System.Drawing.Point(21, 8)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblTitle.ParentStyleUsing.UseFont = False
        Me.lblTitle.ParentStyleUsing.UseForeColor = False
        Me.lblTitle.Size = New System.Drawing.Size(983, 33)
        Me.lblTitle.Text = "Daily Overtime Report"
        Me.lblTitle.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'xrPageInfo1
        '
        Me.xrPageInfo1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.xrPageInfo1.Location = New System.Drawing.Point(750, 0)
        Me.xrPageInfo1.Name = "xrPageInfo1"
        Me.xrPageInfo1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrPageInfo1.PageInfo = DevExpress.XtraPrinting.PageInfo.DateTime
        Me.xrPageInfo1.ParentStyleUsing.UseFont = False
        Me.xrPageInfo1.Size = New System.Drawing.Size(253, 16)
        Me.xrPageInfo1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'TopMargin
        '
        Me.TopMargin.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrPageInfo1, Me.lblHeaderCompanyName})
        Me.TopMargin.Name = "TopMargin"
        '
        'lblHeaderCompanyName
        '
        Me.lblHeaderCompanyName.CanShrink = True
        Me.lblHeaderCompanyName.Font = New System.Drawing.Font("Tahoma", 18.0!)
        Me.lblHeaderCompanyName.Location = New System.Drawing.Point(25, 25)
        Me.lblHeaderCompanyName.Name = "lblHeaderCompanyName"
        Me.lblHeaderCompanyName.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblHeaderCompanyName.ParentStyleUsing.UseFont = False
        Me.lblHeaderCompanyName.ParentStyleUsing.UseForeColor = False
        Me.lblHeaderCompanyName.Size = New System.Drawing.Size(983, 33)
        Me.lblHeaderCompanyName.Text = "Company Name"
        Me.lblHeaderCompanyName.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'GroupHeader1
        '
        Me.GroupHeader1.GroupFields.AddRange(New DevExpress.XtraReports.UI.GroupField() {New DevExpress.XtraReports.UI.GroupField("CardNo", DevExpress.XtraReports.UI.XRColumnSortOrder.Ascending)})
        Me.GroupHeader1.Height = 15
        Me.GroupHeader1.Name = "GroupHeader1"
        Me.GroupHeader1.Visible = False
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrLabel6, Me.lblSummaryIt})
        Me.GroupFooter1.Height = 31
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
        Me.xrLabel6.Size = New System.Drawing.Size(108, 17)
        Me.xrLabel6.Text = "Total OT (m) : "
        '
        'lblSummaryIt
        '
        Me.lblSummaryIt.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblSummaryIt.Location = New System.Drawing.Point(125, 8)
        Me.lblSummaryIt.Name = "lblSummaryIt"
        Me.lblSummaryIt.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblSummaryIt.ParentStyleUsing.UseFont = False
        Me.lblSummaryIt.Size = New System.Drawing.Size(83, 17)
        XrSummary1.Running = DevExpress.XtraReports.UI.SummaryRunning.Group
        Me.lblSummaryIt.Summary = XrSummary1
        Me.lblSummaryIt.Text = "lblSummaryIt"
        '
        'DailyOverTime
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.PageHeader, Me.PageFooter, Me.ReportHeader, Me.TopMargin, Me.GroupHeader1, Me.GroupFooter1})
        Me.Landscape = True
        Me.Margins = New System.Drawing.Printing.Margins(58, 17, 100, 58)
        Me.PageHeight = 850
        Me.PageWidth = 1100
        CType(Me.xrTable2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xrTable1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents PageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    ''' <summary>
    ''' PageFooter holds no controls and only reserves 30 units at the bottom of each page.
    ''' </summary>
    Friend WithEvents PageFooter As DevExpress.XtraReports.UI.PageFooterBand

#End Region

End Class
