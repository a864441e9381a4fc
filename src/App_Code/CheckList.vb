Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraPrinting

Imports System.Data.SqlClient
Imports System.Data.Sql
Imports System.Configuration
Imports System.Web


''' <summary>
''' Landscape attendance check-list report on a custom 1169 by 827 page with margins 30, 0, 50, 0.
''' The bands print in this order: TopMargin, PageHeader, GroupHeader1 (once per card), Detail (one
''' row per record), GroupFooter1, then PageFooter.
''' </summary>
Public Class CheckList
    Inherits DevExpress.XtraReports.UI.XtraReport
    ''' <summary>
    ''' Set only by the two data constructors. After the parameterless constructor it keeps the Date
    ''' default value.
    ''' </summary>
    Public aDateFrom As Date
    ''' <summary>
    ''' Carries the company name and print date. The constructors show or hide it depending on the
    ''' table41 lookup.
    ''' </summary>
    Private WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand

    ''' <summary>
    ''' Lives in TopMargin. Its designer text is replaced only when the table41 lookup returns a
    ''' non-empty value.
    ''' </summary>
    Friend WithEvents lblHeaderCompanyName As DevExpress.XtraReports.UI.XRLabel
    Public aDateTo As Date
    Private WithEvents xrTableCell23 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfOTOut As DevExpress.XtraReports.UI.XRTableCell
    ''' <summary>
    ''' Not assigned anywhere in this class, so it holds whatever a caller stores in it.
    ''' </summary>
    Public DSSummary As DataSet

    ''' <summary>
    ''' Start date in year-first "yyyy/MM/dd" order, so two such strings compare as text in date
    ''' order. It is filled alongside the printed "dd/MM/yyyy" form.
    ''' </summary>
    Private ddatefrom As String

    Private WithEvents xrTableCell9 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfDay As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell1 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfNormalHour As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell11 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell12 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell13 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell14 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell15 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfOT3 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfOT4 As DevExpress.XtraReports.UI.XRTableCell
    ''' <summary>
    ''' Widest detail cell (219). It holds the status codes spelled out by the two legend lines in
    ''' PageFooter.
    ''' </summary>
    Private WithEvents dfStatus As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfOT1 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfOT2 As DevExpress.XtraReports.UI.XRTableCell
    ''' <summary>
    ''' xrLabel7 and xrLabel8 are the two legend lines in PageFooter. xrLabel8 prints above xrLabel7
    ''' (y 12 against 29), below the rule xrLine2.
    ''' </summary>
    Private WithEvents xrLabel7 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrLabel8 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrLine2 As DevExpress.XtraReports.UI.XRLine
    Private ddateto As String

    ''' <summary>
    ''' Builds the layout only. No data source, bindings or company lookup, so TopMargin stays
    ''' visible with the label's designer text.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Builds the report from a DataSet. Header labels are chosen from Session("DL") rather than
    ''' from aLang. Any value other than "pt-BR" or "es-ES", including no value, keeps the
    ''' designer's English text. HttpContext.Current must be set, so this can only run inside a web
    ''' request.
    ''' </summary>
    Public Sub New(ByVal ainfo As DataSet, ByVal datefrom As Date, ByVal dateto As Date, ByVal cardfrom As String, ByVal cardto As String, ByVal aLang As String)
        InitializeComponent()
        ' Session values are compared late-bound. A missing key gives Nothing, which matches
        ' neither language.
        If HttpContext.Current.Session("DL") = "pt-BR" Then
            ' Only Text changes. Fonts, widths and positions stay as InitializeComponent set them,
            ' so a translation must fit the designer width; lblDate, for example, is 65 wide.
            Me.lblDate.Text = "Data"
            Me.lblCard.Text = "Cartao"
            Me.lblto.Text = "Para"
            Me.lblto2.Text = "Para"

            ' These cells belong to the header table xrTable1. The OT 1 to OT 4 cells
            ' (xrTableCell11, 12, 13 and 15) are not assigned in either branch, so they keep their
            ' designer text in every language.
            Me.xrTableCell9.Text = "Dia"
            Me.xrTableCell6.Text = "Data"
            Me.xrTableCell3.Text = "Hor. Ent"
            Me.xrTableCell7.Text = "Hor. Sai"
            Me.xrTableCell5.Text = "Alm. Sai"
            Me.xrTableCell8.Text = "Alm. Ent"
            Me.xrTableCell2.Text = "OT.Ent"
            Me.xrTableCell23.Text = "OT.Sai"
            Me.xrTableCell1.Text = "Normal Hour"
            Me.xrTableCell14.Text = "Estado"

            ' xrLabel6 and xrLabel9 are the captions in GroupHeader1, printed left of dfName and
            ' dfCardNo.
            Me.xrLabel6.Text = "Nome"
            Me.xrLabel9.Text = "Cartao Nr"


        ElseIf HttpContext.Current.Session("DL") = "es-ES" Then
            ' This branch sets the same controls as the pt-BR branch, one for one. A new
            ' translatable caption needs a line in both branches.
            Me.lblDate.Text = "Fecha"
            Me.lblCard.Text = "Tarjeta"
            Me.lblto.Text = "Para"
            Me.lblto2.Text = "Para"

            Me.xrTableCell9.Text = "Dia"
            Me.xrTableCell6.Text = "Fecha"
            Me.xrTableCell3.Text = "Hor. Ent"
            Me.xrTableCell7.Text = "Hor. Sai"
            Me.xrTableCell5.Text = "Alm. Sai"
            Me.xrTableCell8.Text = "Alm. Ent"
            Me.xrTableCell2.Text = "OT.Ent"
            Me.xrTableCell23.Text = "OT.Sai"
            Me.xrTableCell1.Text = "Normal Hour"
            Me.xrTableCell14.Text = "Estado"

            Me.xrLabel6.Text = "Nombre"
            Me.xrLabel9.Text = "Tarjeta Nro"
        End If

        ' Public copies of the range, kept as Date values alongside the formatted strings below.
        aDateFrom = datefrom
        aDateTo = dateto


        ' The "/" in these patterns is the current culture's date separator, so the printed text
        ' follows the thread culture.
        Me.lblDateFrom.Text = Format(datefrom, "dd/MM/yyyy")
        Me.lblDateTo.Text = Format(dateto, "dd/MM/yyyy")
        ' Same date as the printed label, but year first. For day 7 of month 9, lblDateFrom gets
        ' "07/09/yyyy" and ddatefrom gets "yyyy/09/07".
        ddatefrom = Format(datefrom, "yyyy/MM/dd")
        ddateto = Format(dateto, "yyyy/MM/dd")

        ' The card range is printed exactly as passed. It is not checked against the rows in
        ' ainfo.
        Me.lblCardFrom.Text = cardfrom
        Me.lblCardTo.Text = cardto

        ' Each bound column name must exist in the source table. GroupHeader1 also groups on
        ' "CardNo", so that column is needed even though it is bound separately.
        Me.DataSource = ainfo
        Me.dfDay.DataBindings.Add("Text", ainfo, "TrDay")
        Me.dfDate.DataBindings.Add("Text", ainfo, "TrDate")
        Me.dfName.DataBindings.Add("Text", ainfo, "Name")
        ' dfCardNo sits in GroupHeader1, so it shows the CardNo of the group being printed.
        Me.dfCardNo.DataBindings.Add("Text", ainfo, "CardNo")

        Me.dfTimeIn.DataBindings.Add("Text", ainfo, "TimeIn")
        Me.dfTimeOut.DataBindings.Add("Text", ainfo, "TimeOut")
        Me.dfLunchOut.DataBindings.Add("Text", ainfo, "LunchOut")
        Me.dfLunchIn.DataBindings.Add("Text", ainfo, "LunchIn")
        Me.dfOTIn.DataBindings.Add("Text", ainfo, "OTIn")
        Me.dfOTOut.DataBindings.Add("Text", ainfo, "OTOut")
        ' This overload fills the hours cell from "NormalHour"; the DataTable overload reads
        ' "TotalHour" instead.
        Me.dfNormalHour.DataBindings.Add("Text", ainfo, "NormalHour")
        Me.dfOT1.DataBindings.Add("Text", ainfo, "OT1")
        Me.dfOT2.DataBindings.Add("Text", ainfo, "OT2")
        Me.dfOT3.DataBindings.Add("Text", ainfo, "OT3")
        Me.dfOT4.DataBindings.Add("Text", ainfo, "OT4")
        Me.dfStatus.DataBindings.Add("Text", ainfo, "Status")

        ' The connection string is read from appSettings "ConnStr", not from the connectionStrings
        ' section.
        Dim locconnection As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        ' Starts as "" so that any path that never reads a row hides the margin band.
        Dim sCompanyName As String = ""
        Dim locstrsql As String
        Dim locCommand As SqlCommand
        Dim locreader As SqlDataReader
        Try
            ' If Open throws, control jumps to the Catch, which hides TopMargin; the report is
            ' still built.
            locconnection.Open()

            'cari nama perusahaan
            locstrsql = "Select table41_01 from table41"
            locCommand = New SqlCommand(locstrsql, locconnection)
            ' The query has no filter, so any number of rows may come back, but only the first is
            ' read below.
            locreader = locCommand.ExecuteReader

            ' Only the first row of table41 is used. With no row or a NULL value, sCompanyName stays "" and
            ' the margin band is hidden.
            If locreader.Read Then
                sCompanyName = locreader.Item(0).ToString
            End If
            ' The reader is closed before the band is changed, so the connection is free again
            ' before Finally closes it.
            locreader.Close()

            ' TopMargin holds both the company name and xrPageInfo1. Hiding it for an empty name
            ' also drops the printed date/time.
            If sCompanyName = "" Then
                Me.TopMargin.Visible = False
            Else
                Me.TopMargin.Visible = True
                Me.lblHeaderCompanyName.Text = sCompanyName
            End If

        Catch ex As Exception
            ' Any failure (configuration, connection, missing table or column) ends up here. The
            ' exception is discarded and only the band is hidden, so callers never see the error.
            Me.TopMargin.Visible = False
        Finally
            ' Runs even when Open failed. Closing also releases a reader left open by an
            ' exception.
            locconnection.Close()
        End Try
    End Sub
    ''' <summary>
    ''' DataTable variant. It sets no translated labels, so headers stay in English. The hours cell
    ''' reads the "TotalHour" column here, not "NormalHour".
    ''' </summary>
    Public Sub New(ByVal ainfo As DataTable, ByVal datefrom As Date, ByVal dateto As Date, ByVal cardfrom As String, ByVal cardto As String, ByVal aLang As String)
        InitializeComponent()

        ' Every step after InitializeComponent repeats the DataSet constructor, apart from the
        ' missing language branch and the hours column. A change to the shared steps has to be
        ' made in both places.
        aDateFrom = datefrom
        aDateTo = dateto


        Me.lblDateFrom.Text = Format(datefrom, "dd/MM/yyyy")
        Me.lblDateTo.Text = Format(dateto, "dd/MM/yyyy")
        ddatefrom = Format(datefrom, "yyyy/MM/dd")
        ddateto = Format(dateto, "yyyy/MM/dd")

        Me.lblCardFrom.Text = cardfrom
        Me.lblCardTo.Text = cardto

        Me.DataSource = ainfo
        Me.dfDay.DataBindings.Add("Text", ainfo, "TrDay")
        Me.dfDate.DataBindings.Add("Text", ainfo, "TrDate")
        Me.dfName.DataBindings.Add("Text", ainfo, "Name")
        Me.dfCardNo.DataBindings.Add("Text", ainfo, "CardNo")

        Me.dfTimeIn.DataBindings.Add("Text", ainfo, "TimeIn")
        Me.dfTimeOut.DataBindings.Add("Text", ainfo, "TimeOut")
        Me.dfLunchOut.DataBindings.Add("Text", ainfo, "LunchOut")
        Me.dfLunchIn.DataBindings.Add("Text", ainfo, "LunchIn")
        Me.dfOTIn.DataBindings.Add("Text", ainfo, "OTIn")
        Me.dfOTOut.DataBindings.Add("Text", ainfo, "OTOut")
        ' Same cell as in the DataSet overload, bound to a different column, so a DataTable source
        ' must supply "TotalHour".
        Me.dfNormalHour.DataBindings.Add("Text", ainfo, "TotalHour")
        Me.dfOT1.DataBindings.Add("Text", ainfo, "OT1")
        Me.dfOT2.DataBindings.Add("Text", ainfo, "OT2")
        Me.dfOT3.DataBindings.Add("Text", ainfo, "OT3")
        Me.dfOT4.DataBindings.Add("Text", ainfo, "OT4")
        Me.dfStatus.DataBindings.Add("Text", ainfo, "Status")

        ' Same company-name lookup as in the DataSet overload, with the same rules: first row
        ' only, an empty name hides TopMargin, and any error hides it too.
        Dim locconnection As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim sCompanyName As String = ""
        Dim locstrsql As String
        Dim locCommand As SqlCommand
        Dim locreader As SqlDataReader
        Try
            locconnection.Open()

            'cari nama perusahaan
            locstrsql = "Select table41_01 from table41"
            locCommand = New SqlCommand(locstrsql, locconnection)
            locreader = locCommand.ExecuteReader

            If locreader.Read Then
                sCompanyName = locreader.Item(0).ToString
            End If
            locreader.Close()

            If sCompanyName = "" Then
                Me.TopMargin.Visible = False
            Else
                Me.TopMargin.Visible = True
                Me.lblHeaderCompanyName.Text = sCompanyName
            End If

        Catch ex As Exception
            Me.TopMargin.Visible = False
        Finally
            locconnection.Close()
        End Try
    End Sub
#Region " Designer generated code "

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When disposing is True, the designer container is released first; MyBase.Dispose then
        ' runs in both cases.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Designer
    Private components As System.ComponentModel.IContainer


    ''' <summary>
    ''' Prints the current date and time, right-aligned in TopMargin. It disappears whenever the
    ''' constructors hide that band.
    ''' </summary>
    Friend WithEvents xrPageInfo1 As DevExpress.XtraReports.UI.XRPageInfo
    Friend WithEvents xrLabel1 As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Column header row in PageHeader, so it repeats at the top of every page, above the detail
    ''' rows.
    ''' </summary>
    Private WithEvents xrTable1 As DevExpress.XtraReports.UI.XRTable
    Private WithEvents xrTableRow1 As DevExpress.XtraReports.UI.XRTableRow
    Private WithEvents xrTableCell6 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell3 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell7 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell2 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrLabel6 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents dfName As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrLabel9 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents dfCardNo As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' Groups rows by CardNo ascending, so each employee's name and card number print once above
    ''' that employee's days. WholePage keeps a group on one page when it fits.
    ''' </summary>
    Private WithEvents GroupHeader1 As DevExpress.XtraReports.UI.GroupHeaderBand
    Private WithEvents xrLine1 As DevExpress.XtraReports.UI.XRLine
    Private WithEvents lblCardTo As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblto2 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblCardFrom As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblCard As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblDate As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblDateFrom As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblto As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents lblDateTo As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrTableCell5 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell8 As DevExpress.XtraReports.UI.XRTableCell
    ''' <summary>
    ''' Detail cells line up with the header cells in xrTable1 by x position (0, 58, 134, 199, 269,
    ''' 350, 431, 496, 561, 676, 731, 786, 841, 896). Moving or resizing a column needs the same
    ''' change in both tables.
    ''' </summary>
    Private WithEvents xrTable2 As DevExpress.XtraReports.UI.XRTable
    Private WithEvents xrTableRow2 As DevExpress.XtraReports.UI.XRTableRow
    Private WithEvents dfDate As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfTimeIn As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfTimeOut As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfLunchOut As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfLunchIn As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfOTIn As DevExpress.XtraReports.UI.XRTableCell
    ''' <summary>
    ''' Has no controls. Its height of 6 only leaves a gap after each card's rows.
    ''' </summary>
    Private WithEvents GroupFooter1 As DevExpress.XtraReports.UI.GroupFooterBand

    'NOTE: The following procedure is required by the Designer
    'It can be modified using the Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resourceFileName As String = "CheckList.resx"
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand()
        Me.xrTable2 = New DevExpress.XtraReports.UI.XRTable()
        Me.xrTableRow2 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.dfDay = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfDate = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfTimeIn = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfTimeOut = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfLunchOut = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfLunchIn = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfOTIn = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfOTOut = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfNormalHour = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfOT1 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfOT2 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfOT3 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfOT4 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.dfStatus = New DevExpress.XtraReports.UI.XRTableCell()
        Me.PageHeader = New DevExpress.XtraReports.UI.PageHeaderBand()
        Me.lblCardTo = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblto2 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblCardFrom = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblDateFrom = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblto = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblDateTo = New DevExpress.XtraReports.UI.XRLabel()
        Me.xrLine1 = New DevExpress.XtraReports.UI.XRLine()
        Me.lblCard = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblDate = New DevExpress.XtraReports.UI.XRLabel()
        Me.xrLabel1 = New DevExpress.XtraReports.UI.XRLabel()
        Me.xrTable1 = New DevExpress.XtraReports.UI.XRTable()
        Me.xrTableRow1 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.xrTableCell9 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell6 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell3 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell7 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell5 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell8 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell2 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell23 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell1 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell11 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell12 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell13 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell15 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.xrTableCell14 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.PageFooter = New DevExpress.XtraReports.UI.PageFooterBand()
        Me.xrLabel7 = New DevExpress.XtraReports.UI.XRLabel()
        Me.xrLabel8 = New DevExpress.XtraReports.UI.XRLabel()
        Me.xrLine2 = New DevExpress.XtraReports.UI.XRLine()
        Me.xrPageInfo1 = New DevExpress.XtraReports.UI.XRPageInfo()
        Me.xrLabel6 = New DevExpress.XtraReports.UI.XRLabel()
        Me.dfName = New DevExpress.XtraReports.UI.XRLabel()
        Me.dfCardNo = New DevExpress.XtraReports.UI.XRLabel()
        Me.xrLabel9 = New DevExpress.XtraReports.UI.XRLabel()
        Me.GroupHeader1 = New DevExpress.XtraReports.UI.GroupHeaderBand()
        Me.GroupFooter1 = New DevExpress.XtraReports.UI.GroupFooterBand()
        Me.TopMargin = New DevExpress.XtraReports.UI.TopMarginBand()
        Me.lblHeaderCompanyName = New DevExpress.XtraReports.UI.XRLabel()
        CType(Me.xrTable2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xrTable1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrTable2})
        Me.Detail.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.Detail.Height = 25
        Me.Detail.Name = "Detail"
        Me.Detail.ParentStyleUsing.UseForeColor = False
        '
        'xrTable2
        '
        Me.xrTable2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.xrTable2.Location = New System.Drawing.Point(8, 0)
        Me.xrTable2.Name = "xrTable2"
        Me.xrTable2.ParentStyleUsing.UseBorderColor = False
        Me.xrTable2.ParentStyleUsing.UseFont = False
        Me.xrTable2.ParentStyleUsing.UseForeColor = False
        Me.xrTable2.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.xrTableRow2})
        Me.xrTable2.Size = New System.Drawing.Size(1115, 25)
        '
        'xrTableRow2
        '
        Me.xrTableRow2.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.dfDay, Me.dfDate, Me.dfTimeIn, Me.dfTimeOut, Me.dfLunchOut, Me.dfLunchIn, Me.dfOTIn, Me.dfOTOut, Me.dfNormalHour, Me.dfOT1, Me.dfOT2, Me.dfOT3, Me.dfOT4, Me.dfStatus})
        Me.xrTableRow2.Name = "xrTableRow2"
        Me.xrTableRow2.Size = New System.Drawing.Size(1115, 25)
        '
        'dfDay
        '
        Me.dfDay.Font = New System.Drawing.Font("Times New Roman", 9.0!)
        Me.dfDay.Location = New System.Drawing.Point(0, 0)
        Me.dfDay.Name = "dfDay"
        Me.dfDay.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfDay.ParentStyleUsing.UseFont = False
        Me.dfDay.Size = New System.Drawing.Size(58, 25)
        Me.dfDay.WordWrap = False
        '
        'dfDate
        '
        Me.dfDate.Font = New System.Drawing.Font("Times New Roman", 10.0!)
        Me.dfDate.Location = New System.Drawing.Point(58, 0)
        Me.dfDate.Name = "dfDate"
        Me.dfDate.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfDate.ParentStyleUsing.UseFont = False
        Me.dfDate.Size = New System.Drawing.Size(76, 25)
        Me.dfDate.Text = "00/00/0000"
        '
        'dfTimeIn
        '
        Me.dfTimeIn.Font = New System.Drawing.Font("Times New Roman", 10.0!)
        Me.dfTimeIn.Location = New System.Drawing.Point(134, 0)
        Me.dfTimeIn.Name = "dfTimeIn"
        Me.dfTimeIn.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfTimeIn.ParentStyleUsing.UseFont = False
        Me.dfTimeIn.Size = New System.Drawing.Size(65, 25)
        Me.dfTimeIn.Text = "00:00:00"
        '
        'dfTimeOut
        '
        Me.dfTimeOut.Font = New System.Drawing.Font("Times New Roman", 10.0!)
        Me.dfTimeOut.Location = New System.Drawing.Point(199, 0)
        Me.dfTimeOut.Name = "dfTimeOut"
        Me.dfTimeOut.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfTimeOut.ParentStyleUsing.UseFont = False
        Me.dfTimeOut.Size = New System.Drawing.Size(70, 25)
        Me.dfTimeOut.Text = "00:00:00"
        '
        'dfLunchOut
        '
        Me.dfLunchOut.Font = New System.Drawing.Font("Times New Roman", 10.0!)
        Me.dfLunchOut.Location = New System.Drawing.Point(269, 0)
        Me.dfLunchOut.Name = "dfLunchOut"
        Me.dfLunchOut.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfLunchOut.ParentStyleUsing.UseFont = False
        Me.dfLunchOut.Size = New System.Drawing.Size(81, 25)
        Me.dfLunchOut.Text = "00:00:00"
        '
        'dfLunchIn
        '
        Me.dfLunchIn.Font = New System.Drawing.Font("Times New Roman", 10.0!)
        Me.dfLunchIn.Location = New System.Drawing.Point(350, 0)
        Me.dfLunchIn.Name = "dfLunchIn"
        Me.dfLunchIn.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfLunchIn.ParentStyleUsing.UseFont = False
        Me.dfLunchIn.Size = New System.Drawing.Size(81, 25)
        Me.dfLunchIn.Text = "00:00:00"
        '
        'dfOTIn
        '
        Me.dfOTIn.Font = New System.Drawing.Font("Times New Roman", 10.0!)
        Me.dfOTIn.Location = New System.Drawing.Point(431, 0)
        Me.dfOTIn.Name = "dfOTIn"
        Me.dfOTIn.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfOTIn.ParentStyleUsing.UseFont = False
        Me.dfOTIn.Size = New System.Drawing.Size(65, 25)
        Me.dfOTIn.Text = "00:00:00"
        '
        'dfOTOut
        '
        Me.dfOTOut.Font = New System.Drawing.Font("Times New Roman", 10.0!)
        Me.dfOTOut.Location = New System.Drawing.Point(496, 0)
        Me.dfOTOut.Name = "dfOTOut"
        Me.dfOTOut.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfOTOut.ParentStyleUsing.UseFont = False
        Me.dfOTOut.Size = New System.Drawing.Size(65, 25)
        Me.dfOTOut.Text = "00:00:00"
        '
        'dfNormalHour
        '
        Me.dfNormalHour.Font = New System.Drawing.Font("Times New Roman", 10.0!)
        Me.dfNormalHour.Location = New System.Drawing.Point(561, 0)
        Me.dfNormalHour.Name = "dfNormalHour"
        Me.dfNormalHour.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfNormalHour.ParentStyleUsing.UseFont = False
        Me.dfNormalHour.Size = New System.Drawing.Size(115, 25)
        '
        'dfOT1
        '
        Me.dfOT1.Font = New System.Drawing.Font("Times New Roman", 10.0!)
        Me.dfOT1.Location = New System.Drawing.Point(676, 0)
        Me.dfOT1.Name = "dfOT1"
        Me.dfOT1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfOT1.ParentStyleUsing.UseFont = False
        Me.dfOT1.Size = New System.Drawing.Size(55, 25)
        '
        'dfOT2
        '
        Me.dfOT2.Font = New System.Drawing.Font("Times New Roman", 10.0!)
        Me.dfOT2.Location = New System.Drawing.Point(731, 0)
        Me.dfOT2.Name = "dfOT2"
        Me.dfOT2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfOT2.ParentStyleUsing.UseFont = False
        Me.dfOT2.Size = New System.Drawing.Size(55, 25)
        '
        'dfOT3
        '
        Me.dfOT3.Font = New System.Drawing.Font("Times New Roman", 10.0!)
        Me.dfOT3.Location = New System.Drawing.Point(786, 0)
        Me.dfOT3.Name = "dfOT3"
        Me.dfOT3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfOT3.ParentStyleUsing.UseFont = False
        Me.dfOT3.Size = New System.Drawing.Size(55, 25)
        '
        'dfOT4
        '
        Me.dfOT4.Font = New System.Drawing.Font("Times New Roman", 10.0!)
        Me.dfOT4.Location = New System.Drawing.Point(841, 0)
        Me.dfOT4.Name = "dfOT4"
        Me.dfOT4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfOT4.ParentStyleUsing.UseFont = False
        Me.dfOT4.Size = New System.Drawing.Size(55, 25)
        '
        'dfStatus
        '
        Me.dfStatus.Font = New System.Drawing.Font("Times New Roman", 10.0!)
        Me.dfStatus.Location = New System.Drawing.Point(896, 0)
        Me.dfStatus.Name = "dfStatus"
        Me.dfStatus.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfStatus.ParentStyleUsing.UseFont = False
        Me.dfStatus.Size = New System.Drawing.Size(219, 25)
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.lblCardTo, Me.lblto2, Me.lblCardFrom, Me.lblDateFrom, Me.lblto, Me.lblDateTo, Me.xrLine1, Me.lblCard, Me.lblDate, Me.xrLabel1, Me.xrTable1})
        Me.PageHeader.Height = 125
        Me.PageHeader.Name = "PageHeader"
        '
        'lblCardTo
        '
        Me.lblCardTo.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblCardTo.Location = New System.Drawing.Point(233, 67)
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
        Me.lblto2.Location = New System.Drawing.Point(185, 67)
        Me.lblto2.Name = "lblto2"
        Me.lblto2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblto2.ParentStyleUsing.UseFont = False
        Me.lblto2.ParentStyleUsing.UseForeColor = False
        Me.lblto2.Size = New System.Drawing.Size(48, 17)
        Me.lblto2.Text = "To"
        '
        'lblCardFrom
        '
        Me.lblCardFrom.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblCardFrom.Location = New System.Drawing.Point(85, 67)
        Me.lblCardFrom.Name = "lblCardFrom"
        Me.lblCardFrom.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblCardFrom.ParentStyleUsing.UseFont = False
        Me.lblCardFrom.Size = New System.Drawing.Size(83, 17)
        Me.lblCardFrom.Text = "0"
        '
        'lblDateFrom
        '
        Me.lblDateFrom.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblDateFrom.Location = New System.Drawing.Point(85, 42)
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
        Me.lblto.Location = New System.Drawing.Point(185, 42)
        Me.lblto.Name = "lblto"
        Me.lblto.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblto.ParentStyleUsing.UseFont = False
        Me.lblto.ParentStyleUsing.UseForeColor = False
        Me.lblto.Size = New System.Drawing.Size(48, 17)
        Me.lblto.Text = "To"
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
        'xrLine1
        '
        Me.xrLine1.Location = New System.Drawing.Point(8, 88)
        Me.xrLine1.Name = "xrLine1"
        Me.xrLine1.Size = New System.Drawing.Size(1112, 8)
        '
        'lblCard
        '
        Me.lblCard.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblCard.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblCard.Location = New System.Drawing.Point(12, 67)
        Me.lblCard.Name = "lblCard"
        Me.lblCard.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblCard.ParentStyleUsing.UseFont = False
        Me.lblCard.ParentStyleUsing.UseForeColor = False
        Me.lblCard.Size = New System.Drawing.Size(65, 17)
        Me.lblCard.Text = "Card :"
        '
        'lblDate
        '
        Me.lblDate.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblDate.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblDate.Location = New System.Drawing.Point(12, 42)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblDate.ParentStyleUsing.UseFont = False
        Me.lblDate.ParentStyleUsing.UseForeColor = False
        Me.lblDate.Size = New System.Drawing.Size(65, 17)
        Me.lblDate.Text = "Date :"
        '
        'xrLabel1
        '
        Me.xrLabel1.CanShrink = True
        Me.xrLabel1.Font = New System.Drawing.Font("Tahoma", 18.0!)
        Me.xrLabel1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrLabel1.Location = New System.Drawing.Point(21, 0)
        Me.xrLabel1.Name = "xrLabel1"
        Me.xrLabel1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel1.ParentStyleUsing.UseFont = False
        Me.xrLabel1.ParentStyleUsing.UseForeColor = False
        Me.xrLabel1.Size = New System.Drawing.Size(975, 33)
        Me.xrLabel1.Text = "Employee Attendance Check List"
        Me.xrLabel1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrTable1
        '
        Me.xrTable1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.xrTable1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrTable1.Location = New System.Drawing.Point(8, 100)
        Me.xrTable1.Name = "xrTable1"
        Me.xrTable1.ParentStyleUsing.UseBackColor = False
        Me.xrTable1.ParentStyleUsing.UseForeColor = False
        Me.xrTable1.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.xrTableRow1})
        Me.xrTable1.Size = New System.Drawing.Size(1117, 25)
        '
        'xrTableRow1
        '
        Me.xrTableRow1.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.xrTableCell9, Me.xrTableCell6, Me.xrTableCell3, Me.xrTableCell7, Me.xrTableCell5, Me.xrTableCell8, Me.xrTableCell2, Me.xrTableCell23, Me.xrTableCell1, Me.xrTableCell11, Me.xrTableCell12, Me.xrTableCell13, Me.xrTableCell15, Me.xrTableCell14})
        Me.xrTableRow1.Name = "xrTableRow1"
        Me.xrTableRow1.Size = New System.Drawing.Size(1117, 25)
        '
        'xrTableCell9
        '
        Me.xrTableCell9.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell9.Location = New System.Drawing.Point(0, 0)
        Me.xrTableCell9.Name = "xrTableCell9"
        Me.xrTableCell9.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell9.ParentStyleUsing.UseFont = False
        Me.xrTableCell9.Size = New System.Drawing.Size(58, 25)
        Me.xrTableCell9.Text = "Day"
        '
        'xrTableCell6
        '
        Me.xrTableCell6.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell6.Location = New System.Drawing.Point(58, 0)
        Me.xrTableCell6.Name = "xrTableCell6"
        Me.xrTableCell6.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell6.ParentStyleUsing.UseFont = False
        Me.xrTableCell6.Size = New System.Drawing.Size(76, 25)
        Me.xrTableCell6.Text = "Date"
        '
        'xrTableCell3
        '
        Me.xrTableCell3.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell3.Location = New System.Drawing.Point(134, 0)
        Me.xrTableCell3.Name = "xrTableCell3"
        Me.xrTableCell3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell3.ParentStyleUsing.UseFont = False
        Me.xrTableCell3.Size = New System.Drawing.Size(65, 25)
        Me.xrTableCell3.Text = "Time In"
        '
        'xrTableCell7
        '
        Me.xrTableCell7.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell7.Location = New System.Drawing.Point(199, 0)
        Me.xrTableCell7.Name = "xrTableCell7"
        Me.xrTableCell7.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell7.ParentStyleUsing.UseFont = False
        Me.xrTableCell7.Size = New System.Drawing.Size(70, 25)
        Me.xrTableCell7.Text = "Time Out"
        '
        'xrTableCell5
        '
        Me.xrTableCell5.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell5.Location = New System.Drawing.Point(269, 0)
        Me.xrTableCell5.Name = "xrTableCell5"
        Me.xrTableCell5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell5.ParentStyleUsing.UseFont = False
        Me.xrTableCell5.Size = New System.Drawing.Size(81, 25)
        Me.xrTableCell5.Text = "Lunch Out"
        '
        'xrTableCell8
        '
        Me.xrTableCell8.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell8.Location = New System.Drawing.Point(350, 0)
        Me.xrTableCell8.Name = "xrTableCell8"
        Me.xrTableCell8.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell8.ParentStyleUsing.UseFont = False
        Me.xrTableCell8.Size = New System.Drawing.Size(81, 25)
        Me.xrTableCell8.Text = "Lunch In"
        '
        'xrTableCell2
        '
        Me.xrTableCell2.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell2.Location = New System.Drawing.Point(431, 0)
        Me.xrTableCell2.Name = "xrTableCell2"
        Me.xrTableCell2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell2.ParentStyleUsing.UseFont = False
        Me.xrTableCell2.Size = New System.Drawing.Size(65, 25)
        Me.xrTableCell2.Text = "OT In"
        '
        'xrTableCell23
        '
        Me.xrTableCell23.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell23.Location = New System.Drawing.Point(496, 0)
        Me.xrTableCell23.Name = "xrTableCell23"
        Me.xrTableCell23.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell23.ParentStyleUsing.UseFont = False
        Me.xrTableCell23.Size = New System.Drawing.Size(65, 25)
        Me.xrTableCell23.Text = "OT Out"
        '
        'xrTableCell1
        '
        Me.xrTableCell1.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell1.Location = New System.Drawing.Point(561, 0)
        Me.xrTableCell1.Name = "xrTableCell1"
        Me.xrTableCell1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell1.ParentStyleUsing.UseFont = False
        Me.xrTableCell1.Size = New System.Drawing.Size(115, 25)
        Me.xrTableCell1.Text = "Normal Hour"
        '
        'xrTableCell11
        '
        Me.xrTableCell11.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell11.Location = New System.Drawing.Point(676, 0)
        Me.xrTableCell11.Name = "xrTableCell11"
        Me.xrTableCell11.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell11.ParentStyleUsing.UseFont = False
        Me.xrTableCell11.Size = New System.Drawing.Size(55, 25)
        Me.xrTableCell11.Text = "OT 1"
        '
        'xrTableCell12
        '
        Me.xrTableCell12.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell12.Location = New System.Drawing.Point(731, 0)
        Me.xrTableCell12.Name = "xrTableCell12"
        Me.xrTableCell12.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell12.ParentStyleUsing.UseFont = False
        Me.xrTableCell12.Size = New System.Drawing.Size(55, 25)
        Me.xrTableCell12.Text = "OT 2"
        '
        'xrTableCell13
        '
        Me.xrTableCell13.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell13.Location = New System.Drawing.Point(786, 0)
        Me.xrTableCell13.Name = "xrTableCell13"
        Me.xrTableCell13.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell13.ParentStyleUsing.UseFont = False
        Me.xrTableCell13.Size = New System.Drawing.Size(55, 25)
        Me.xrTableCell13.Text = "OT 3"
        '
        'xrTableCell15
        '
        Me.xrTableCell15.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell15.Location = New System.Drawing.Point(841, 0)
        Me.xrTableCell15.Name = "xrTableCell15"
        Me.xrTableCell15.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell15.ParentStyleUsing.UseFont = False
        Me.xrTableCell15.Size = New System.Drawing.Size(55, 25)
        Me.xrTableCell15.Text = "OT 4"
        '
        'xrTableCell14
        '
        Me.xrTableCell14.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell14.Location = New System.Drawing.Point(896, 0)
        Me.xrTableCell14.Name = "xrTableCell14"
        Me.xrTableCell14.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell14.ParentStyleUsing.UseFont = False
        Me.xrTableCell14.Size = New System.Drawing.Size(221, 25)
        Me.xrTableCell14.Text = "Status"
        '
        'PageFooter
        '
        Me.PageFooter.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrLabel7, Me.xrLabel8, Me.xrLine2})
        Me.PageFooter.Height = 60
        Me.PageFooter.Name = "PageFooter"
        '
        'xrLabel7
        '
        Me.xrLabel7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.xrLabel7.Location = New System.Drawing.Point(8, 29)
        Me.xrLabel7.Name = "xrLabel7"
        Me.xrLabel7.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel7.ParentStyleUsing.UseFont = False
        Me.xrLabel7.Size = New System.Drawing.Size(1031, 17)
        Me.xrLabel7.Text = "AL = Annual Leave, ML = Medical Leave, HL = Hospitalised Leave, TL = Maternity Le" & _
            "ave, UL = Unpay Leave, OL = Other Leave, OS = OutStation"
        '
        'xrLabel8
        '
        Me.xrLabel8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.xrLabel8.Location = New System.Drawing.Point(8, 12)
        Me.xrLabel8.Name = "xrLabel8"
        Me.xrLabel8.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel8.ParentStyleUsing.UseFont = False
        Me.xrLabel8.Size = New System.Drawing.Size(1031, 17)
        Me.xrLabel8.Text = "AB = Absent, EL = Early In, EO = Early Out, ID = Incomplete, LEO = Lunch Early Ou" & _
            "t, LLI = Lunch Late In, LO = Late Out, LI = Late In, NW = Off Day / Holiday"
        '
        'xrLine2
        '
        Me.xrLine2.Location = New System.Drawing.Point(8, 6)
        Me.xrLine2.Name = "xrLine2"
        Me.xrLine2.Size = New System.Drawing.Size(1102, 4)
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
        'xrLabel6
        '
        Me.xrLabel6.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrLabel6.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrLabel6.Location = New System.Drawing.Point(8, 0)
        Me.xrLabel6.Name = "xrLabel6"
        Me.xrLabel6.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel6.ParentStyleUsing.UseFont = False
        Me.xrLabel6.ParentStyleUsing.UseForeColor = False
        Me.xrLabel6.Size = New System.Drawing.Size(100, 25)
        Me.xrLabel6.Text = "Name :"
        '
        'dfName
        '
        Me.dfName.Font = New System.Drawing.Font("Times New Roman", 11.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.dfName.Location = New System.Drawing.Point(113, 0)
        Me.dfName.Name = "dfName"
        Me.dfName.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfName.ParentStyleUsing.UseFont = False
        Me.dfName.Size = New System.Drawing.Size(183, 25)
        '
        'dfCardNo
        '
        Me.dfCardNo.Font = New System.Drawing.Font("Times New Roman", 11.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.dfCardNo.Location = New System.Drawing.Point(421, 0)
        Me.dfCardNo.Name = "dfCardNo"
        Me.dfCardNo.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfCardNo.ParentStyleUsing.UseFont = False
        Me.dfCardNo.Size = New System.Drawing.Size(183, 25)
        Me.dfCardNo.Text = "11/11/1111"
        '
        'xrLabel9
        '
        Me.xrLabel9.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrLabel9.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrLabel9.Location = New System.Drawing.Point(317, 0)
        Me.xrLabel9.Name = "xrLabel9"
        Me.xrLabel9.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel9.ParentStyleUsing.UseFont = False
        Me.xrLabel9.ParentStyleUsing.UseForeColor = False
        Me.xrLabel9.Size = New System.Drawing.Size(100, 25)
        Me.xrLabel9.Text = "Card No :"
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.dfName, Me.xrLabel9, Me.xrLabel6, Me.dfCardNo})
        Me.GroupHeader1.GroupFields.AddRange(New DevExpress.XtraReports.UI.GroupField() {New DevExpress.XtraReports.UI.GroupField("CardNo", DevExpress.XtraReports.UI.XRColumnSortOrder.Ascending)})
        Me.GroupHeader1.GroupUnion = DevExpress.XtraReports.UI.GroupUnion.WholePage
        Me.GroupHeader1.Height = 25
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Height = 6
        Me.GroupFooter1.Name = "GroupFooter1"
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
        Me.lblHeaderCompanyName.Text = "MINONO"
        Me.lblHeaderCompanyName.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'CheckList
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.PageHeader, Me.PageFooter, Me.GroupHeader1, Me.GroupFooter1, Me.TopMargin})
        Me.Landscape = True
        Me.Margins = New System.Drawing.Printing.Margins(30, 0, 50, 0)
        Me.PageHeight = 827
        Me.PageWidth = 1169
        Me.PaperKind = System.Drawing.Printing.PaperKind.Custom
        CType(Me.xrTable2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xrTable1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    ''' <summary>
    ''' Each record prints one 25-high row from xrTable2; the band height matches the table height.
    ''' </summary>
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    ''' <summary>
    ''' Height 125. It holds the title, the date and card range labels with their captions, the rule
    ''' xrLine1 at y 88, and the header table at y 100.
    ''' </summary>
    Friend WithEvents PageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    ''' <summary>
    ''' Height 60. It holds the rule and the two status-code legend lines, printed on every page.
    ''' </summary>
    Friend WithEvents PageFooter As DevExpress.XtraReports.UI.PageFooterBand
#End Region
End Class
