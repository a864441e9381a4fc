Imports System.Configuration
Imports System.Data
Imports System.Data.SqlClient
Imports DevExpress.XtraReports.UI
''' <summary>
''' Prints a report of records laid out as date/time, transaction, reason and remark rows, grouped
''' and sorted by Name, with the name and card number printed once above each group.
''' InitializeComponent must run first in both constructors, because every binding and heading
''' change afterwards writes to controls it creates. The data constructor binds the given DataSet's
''' columns to the row and group cells and replaces the headings for pt-BR or es-ES. It then reads
''' one value from the database, which decides whether the top margin band is shown and what company
''' name it prints.
''' </summary>
Public Class ManualEntry
    Inherits DevExpress.XtraReports.UI.XtraReport

    ''' <summary>
    ''' This parameterless form keeps the designer defaults: no data, English headings and the
    ''' sample company name.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' aInfo supplies the rows and the bound columns Name, CardNo, TrDateTime, TRANSACTIONS,
    ''' LateReasonDescription and Remarks. aLang picks the heading language.
    ''' </summary>
    Public Sub New(ByVal aInfo As DataSet, ByVal aLang As String)
        MyBase.New()
        InitializeComponent()
        ' The report source and every binding below use the same aInfo object, so supplying
        ' different data means changing all of them together.
        Me.DataSource = aInfo
        ' GroupHeader1 groups and sorts ascending on this same "Name" column, so renaming the
        ' column means changing both places.
        dfName.DataBindings.Add("Text", aInfo, "Name")
        ' The group header is keyed only on Name, so one CardNo value is printed per Name group
        ' even if a name has rows with different card numbers.
        dfCardNo.DataBindings.Add("Text", aInfo, "CardNo")
        ' These four cells match the widths of the four heading cells: 132, 235, 217 and 191,
        ' giving edges at 132, 367 and 584 and a total of 775. A width change must be made in both
        ' tables.
        dfDateTime.DataBindings.Add("Text", aInfo, "TrDateTime")
        dfTransaction.DataBindings.Add("Text", aInfo, "TRANSACTIONS")
        dfReason.DataBindings.Add("Text", aInfo, "LateReasonDescription")
        dfRemark.DataBindings.Add("Text", aInfo, "Remarks")
        ' Any other code, including zh-CN, keeps the English designer headings.
        Select Case aLang
            ' xrTableCell6 and xrTableCell9 are the labels in front of dfName and dfCardNo in the
            ' group header, not page headings.
            Case "pt-BR"
                Me.xrLabel1.Text = "Relatorio de Entrada Manual"
                xrTableCell1.Text = "Data Horario"
                xrTableCell2.Text = "Transacao"
                xrTableCell3.Text = "Motivo"
                xrTableCell4.Text = "Observacao"
                xrTableCell6.Text = "Nome : "
                xrTableCell9.Text = "Cartao Nr :"

            Case "es-ES"
                Me.xrLabel1.Text = "Entrada de informe Manual"
                xrTableCell1.Text = "Fecha Hora"
                xrTableCell2.Text = "Transación"
                xrTableCell3.Text = "Motivo"
                xrTableCell4.Text = "observación"
                xrTableCell6.Text = "Nombre : "
                xrTableCell9.Text = "Nro. Tarjeta :"

            Case "zh-CN"

        End Select
        ' The connection string comes from the "ConnStr" app setting, and this query runs each
        ' time the data constructor builds a report.
        Dim m_con As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim sqlCmd As SqlCommand
        Dim sqlReader As SqlDataReader
        Dim sCompanyName As String = ""
        Dim sSQL As String
        ' Any error is swallowed, and the top margin is then hidden, as for an empty name.
        Try
            m_con.Open()
            ' The query has no WHERE or ORDER BY clause, so the server decides which row comes
            ' back first.
            sSQL = "Select table41_01 from table41"
            sqlCmd = New SqlCommand(sSQL, m_con)
            sqlReader = sqlCmd.ExecuteReader()
            ' Only the first row of table41 is read, and any further rows are ignored.
            If sqlReader.Read Then
                sCompanyName = sqlReader(0).ToString
            End If
            sqlReader.Close()
            ' An empty name hides the whole top margin band. That band also holds the page number
            ' and print date, so they disappear with it. A missing row or a NULL value also ends
            ' up here, because DBNull converts to an empty string.
            If sCompanyName = "" Then
                Me.TopMargin.Visible = False
            Else
                Me.TopMargin.Visible = True
                ' The designer text "SAMPLE COMPANY" is overwritten here, so it appears only when
                ' the parameterless constructor is used.
                Me.lblHeaderCompanyName.Text = sCompanyName
            End If
        Catch ex As Exception
            ' This gives the same output as an empty company name, so a database failure and a
            ' missing name cannot be told apart on the printed page.
            Me.TopMargin.Visible = False
        Finally
            ' This runs on success and on failure, so the connection is closed either way.
            m_con.Close()
        End Try
    End Sub

    'XtraReport overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components can be Nothing here, because InitializeComponent never assigns it.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents xrPageInfo1 As DevExpress.XtraReports.UI.XRPageInfo
    Private WithEvents ReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
    Friend WithEvents PageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    Friend WithEvents xrLabel1 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrTable1 As DevExpress.XtraReports.UI.XRTable
    Private WithEvents xrTableRow1 As DevExpress.XtraReports.UI.XRTableRow
    Private WithEvents xrTableCell1 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell2 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell3 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell4 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTable2 As DevExpress.XtraReports.UI.XRTable
    Private WithEvents xrTableRow3 As DevExpress.XtraReports.UI.XRTableRow
    Private WithEvents dfDateTime As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfTransaction As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfReason As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfRemark As DevExpress.XtraReports.UI.XRTableCell
    ''' <summary>
    ''' The band's height of 63 equals the top page margin of 63 set in InitializeComponent, so
    ''' changing one means checking the other.
    ''' </summary>
    Private WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand
    Friend WithEvents lblHeaderCompanyName As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents GroupHeader1 As DevExpress.XtraReports.UI.GroupHeaderBand
    Private WithEvents xrTable3 As DevExpress.XtraReports.UI.XRTable
    Private WithEvents xrTableRow4 As DevExpress.XtraReports.UI.XRTableRow
    Private WithEvents xrTableCell6 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfName As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell9 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfCardNo As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrLine1 As DevExpress.XtraReports.UI.XRLine
    Private WithEvents xrPageInfo4 As DevExpress.XtraReports.UI.XRPageInfo
    Private WithEvents xrLabel2 As DevExpress.XtraReports.UI.XRLabel

    'Required by the Web Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Web Form Designer
    'It can be modified using the Web Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resourceFileName As String = "ManualEntry.resx"
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand
        Me.xrTable2 = New DevExpress.XtraReports.UI.XRTable
        Me.xrTableRow3 = New DevExpress.XtraReports.UI.XRTableRow
        Me.dfDateTime = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfTransaction = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfReason = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfRemark = New DevExpress.XtraReports.UI.XRTableCell
        Me.PageFooter = New DevExpress.XtraReports.UI.PageFooterBand
        Me.xrPageInfo1 = New DevExpress.XtraReports.UI.XRPageInfo
        Me.ReportHeader = New DevExpress.XtraReports.UI.ReportHeaderBand
        Me.xrLabel1 = New DevExpress.XtraReports.UI.XRLabel
        Me.PageHeader = New DevExpress.XtraReports.UI.PageHeaderBand
        Me.xrTable1 = New DevExpress.XtraReports.UI.XRTable
        Me.xrTableRow1 = New DevExpress.XtraReports.UI.XRTableRow
        Me.xrTableCell1 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell2 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell3 = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell4 = New DevExpress.XtraReports.UI.XRTableCell
        Me.TopMargin = New DevExpress.XtraReports.UI.TopMarginBand
        Me.xrPageInfo4 = New DevExpress.XtraReports.UI.XRPageInfo
        Me.xrLabel2 = New DevExpress.XtraReports.UI.XRLabel
        Me.lblHeaderCompanyName = New DevExpress.XtraReports.UI.XRLabel
        Me.GroupHeader1 = New DevExpress.XtraReports.UI.GroupHeaderBand
        Me.xrLine1 = New DevExpress.XtraReports.UI.XRLine
        Me.xrTable3 = New DevExpress.XtraReports.UI.XRTable
        Me.xrTableRow4 = New DevExpress.XtraReports.UI.XRTableRow
        Me.xrTableCell6 = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfName = New DevExpress.XtraReports.UI.XRTableCell
        Me.xrTableCell9 = New DevExpress.XtraReports.UI.XRTableCell
        Me.dfCardNo = New DevExpress.XtraReports.UI.XRTableCell
        CType(Me.xrTable2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xrTable1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xrTable3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrTable2})
        Me.Detail.Height = 28
        Me.Detail.Name = "Detail"
        '
        'xrTable2
        '
        Me.xrTable2.Location = New System.Drawing.Point(8, 0)
        Me.xrTable2.Name = "xrTable2"
        Me.xrTable2.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.xrTableRow3})
        Me.xrTable2.Size = New System.Drawing.Size(775, 25)
        '
        'xrTableRow3
        '
        Me.xrTableRow3.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.dfDateTime, Me.dfTransaction, Me.dfReason, Me.dfRemark})
        Me.xrTableRow3.Name = "xrTableRow3"
        Me.xrTableRow3.Size = New System.Drawing.Size(775, 25)
        '
        'dfDateTime
        '
        Me.dfDateTime.Location = New System.Drawing.Point(0, 0)
        Me.dfDateTime.Name = "dfDateTime"
        Me.dfDateTime.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfDateTime.Size = New System.Drawing.Size(132, 25)
        '
        'dfTransaction
        '
        Me.dfTransaction.Location = New System.Drawing.Point(132, 0)
        Me.dfTransaction.Name = "dfTransaction"
        Me.dfTransaction.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfTransaction.Size = New System.Drawing.Size(235, 25)
        '
        'dfReason
        '
        Me.dfReason.Location = New System.Drawing.Point(367, 0)
        Me.dfReason.Name = "dfReason"
        Me.dfReason.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfReason.Size = New System.Drawing.Size(217, 25)
        '
        'dfRemark
        '
        Me.dfRemark.Location = New System.Drawing.Point(584, 0)
        Me.dfRemark.Name = "dfRemark"
        Me.dfRemark.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfRemark.Size = New System.Drawing.Size(191, 25)
        '
        'PageFooter
        '
        Me.PageFooter.Height = 30
        Me.PageFooter.Name = "PageFooter"
        '
        'xrPageInfo1
        '
        Me.xrPageInfo1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.xrPageInfo1.Location = New System.Drawing.Point(500, 0)
        Me.xrPageInfo1.Name = "xrPageInfo1"
        Me.xrPageInfo1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrPageInfo1.PageInfo = DevExpress.XtraPrinting.PageInfo.DateTime
        Me.xrPageInfo1.ParentStyleUsing.UseFont = False
        Me.xrPageInfo1.Size = New System.Drawing.Size(286, 16)
        Me.xrPageInfo1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrLabel1})
        Me.ReportHeader.Height = 44
        Me.ReportHeader.Name = "ReportHeader"
        '
        'xrLabel1
        '
        Me.xrLabel1.CanShrink = True
        Me.xrLabel1.Font = New System.Drawing.Font("Tahoma", 18.0!)
        Me.xrLabel1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrLabel1.Location = New System.Drawing.Point(8, 8)
        Me.xrLabel1.Name = "xrLabel1"
        Me.xrLabel1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel1.ParentStyleUsing.UseFont = False
        Me.xrLabel1.ParentStyleUsing.UseForeColor = False
        Me.xrLabel1.Size = New System.Drawing.Size(775, 33)
        Me.xrLabel1.Text = "Manual Entry Report"
        Me.xrLabel1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrTable1})
        Me.PageHeader.Height = 40
        Me.PageHeader.Name = "PageHeader"
        '
        'xrTable1
        '
        Me.xrTable1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrTable1.Location = New System.Drawing.Point(8, 8)
        Me.xrTable1.Name = "xrTable1"
        Me.xrTable1.ParentStyleUsing.UseForeColor = False
        Me.xrTable1.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.xrTableRow1})
        Me.xrTable1.Size = New System.Drawing.Size(775, 25)
        '
        'xrTableRow1
        '
        Me.xrTableRow1.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.xrTableCell1, Me.xrTableCell2, Me.xrTableCell3, Me.xrTableCell4})
        Me.xrTableRow1.Name = "xrTableRow1"
        Me.xrTableRow1.Size = New System.Drawing.Size(775, 25)
        '
        'xrTableCell1
        '
        Me.xrTableCell1.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrTableCell1.Location = New System.Drawing.Point(0, 0)
        Me.xrTableCell1.Name = "xrTableCell1"
        Me.xrTableCell1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell1.ParentStyleUsing.UseFont = False
        Me.xrTableCell1.ParentStyleUsing.UseForeColor = False
        Me.xrTableCell1.Size = New System.Drawing.Size(132, 25)
        Me.xrTableCell1.Text = "Date Time"
        '
        'xrTableCell2
        '
        Me.xrTableCell2.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell2.Location = New System.Drawing.Point(132, 0)
        Me.xrTableCell2.Name = "xrTableCell2"
        Me.xrTableCell2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell2.ParentStyleUsing.UseFont = False
        Me.xrTableCell2.Size = New System.Drawing.Size(235, 25)
        Me.xrTableCell2.Text = "Transaction"
        '
        'xrTableCell3
        '
        Me.xrTableCell3.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell3.Location = New System.Drawing.Point(367, 0)
        Me.xrTableCell3.Name = "xrTableCell3"
        Me.xrTableCell3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell3.ParentStyleUsing.UseFont = False
        Me.xrTableCell3.Size = New System.Drawing.Size(217, 25)
        Me.xrTableCell3.Text = "Reason"
        '
        'xrTableCell4
        '
        Me.xrTableCell4.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell4.Location = New System.Drawing.Point(584, 0)
        Me.xrTableCell4.Name = "xrTableCell4"
        Me.xrTableCell4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell4.ParentStyleUsing.UseFont = False
        Me.xrTableCell4.Size = New System.Drawing.Size(191, 25)
        Me.xrTableCell4.Text = "Remark"
        '
        'TopMargin
        '
        Me.TopMargin.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrPageInfo4, Me.xrLabel2, Me.lblHeaderCompanyName, Me.xrPageInfo1})
        Me.TopMargin.Height = 63
        Me.TopMargin.Name = "TopMargin"
        '
        'xrPageInfo4
        '
        Me.xrPageInfo4.Location = New System.Drawing.Point(92, 0)
        Me.xrPageInfo4.Name = "xrPageInfo4"
        Me.xrPageInfo4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrPageInfo4.PageInfo = DevExpress.XtraPrinting.PageInfo.Number
        Me.xrPageInfo4.ParentStyleUsing.UseFont = False
        Me.xrPageInfo4.Size = New System.Drawing.Size(100, 17)
        '
        'xrLabel2
        '
        Me.xrLabel2.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.xrLabel2.Location = New System.Drawing.Point(8, 0)
        Me.xrLabel2.Name = "xrLabel2"
        Me.xrLabel2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrLabel2.ParentStyleUsing.UseFont = False
        Me.xrLabel2.Size = New System.Drawing.Size(83, 17)
        Me.xrLabel2.Text = "Page No :"
        '
        'lblHeaderCompanyName
        '
        Me.lblHeaderCompanyName.CanShrink = True
        Me.lblHeaderCompanyName.Font = New System.Drawing.Font("Tahoma", 18.0!)
        Me.lblHeaderCompanyName.Location = New System.Drawing.Point(8, 25)
        Me.lblHeaderCompanyName.Name = "lblHeaderCompanyName"
        Me.lblHeaderCompanyName.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblHeaderCompanyName.ParentStyleUsing.UseFont = False
        Me.lblHeaderCompanyName.ParentStyleUsing.UseForeColor = False
        Me.lblHeaderCompanyName.Size = New System.Drawing.Size(775, 33)
        Me.lblHeaderCompanyName.Text = "SAMPLE COMPANY"
        Me.lblHeaderCompanyName.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrLine1, Me.xrTable3})
        Me.GroupHeader1.GroupFields.AddRange(New DevExpress.XtraReports.UI.GroupField() {New DevExpress.XtraReports.UI.GroupField("Name", DevExpress.XtraReports.UI.XRColumnSortOrder.Ascending)})
        Me.GroupHeader1.Height = 22
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'xrLine1
        '
        Me.xrLine1.Location = New System.Drawing.Point(8, 17)
        Me.xrLine1.Name = "xrLine1"
        Me.xrLine1.Size = New System.Drawing.Size(783, 2)
        '
        'xrTable3
        '
        Me.xrTable3.Location = New System.Drawing.Point(8, 0)
        Me.xrTable3.Name = "xrTable3"
        Me.xrTable3.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.xrTableRow4})
        Me.xrTable3.Size = New System.Drawing.Size(733, 17)
        '
        'xrTableRow4
        '
        Me.xrTableRow4.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.xrTableCell6, Me.dfName, Me.xrTableCell9, Me.dfCardNo})
        Me.xrTableRow4.Name = "xrTableRow4"
        Me.xrTableRow4.Size = New System.Drawing.Size(733, 17)
        '
        'xrTableCell6
        '
        Me.xrTableCell6.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell6.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrTableCell6.Location = New System.Drawing.Point(0, 0)
        Me.xrTableCell6.Name = "xrTableCell6"
        Me.xrTableCell6.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell6.ParentStyleUsing.UseFont = False
        Me.xrTableCell6.ParentStyleUsing.UseForeColor = False
        Me.xrTableCell6.Size = New System.Drawing.Size(75, 17)
        Me.xrTableCell6.Text = "Name :"
        '
        'dfName
        '
        Me.dfName.Font = New System.Drawing.Font("Times New Roman", 11.0!)
        Me.dfName.Location = New System.Drawing.Point(75, 0)
        Me.dfName.Name = "dfName"
        Me.dfName.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfName.ParentStyleUsing.UseFont = False
        Me.dfName.Size = New System.Drawing.Size(333, 17)
        Me.dfName.Text = "dfName"
        '
        'xrTableCell9
        '
        Me.xrTableCell9.Font = New System.Drawing.Font("Times New Roman", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrTableCell9.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.xrTableCell9.Location = New System.Drawing.Point(408, 0)
        Me.xrTableCell9.Name = "xrTableCell9"
        Me.xrTableCell9.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrTableCell9.ParentStyleUsing.UseFont = False
        Me.xrTableCell9.ParentStyleUsing.UseForeColor = False
        Me.xrTableCell9.Size = New System.Drawing.Size(84, 17)
        Me.xrTableCell9.Text = "Card No :"
        '
        'dfCardNo
        '
        Me.dfCardNo.Font = New System.Drawing.Font("Times New Roman", 11.0!)
        Me.dfCardNo.Location = New System.Drawing.Point(492, 0)
        Me.dfCardNo.Name = "dfCardNo"
        Me.dfCardNo.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.dfCardNo.ParentStyleUsing.UseFont = False
        Me.dfCardNo.Size = New System.Drawing.Size(241, 17)
        Me.dfCardNo.Text = "dfCardNo"
        '
        'ManualEntry
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.PageFooter, Me.ReportHeader, Me.PageHeader, Me.TopMargin, Me.GroupHeader1})
        Me.Margins = New System.Drawing.Printing.Margins(50, 0, 63, 50)
        CType(Me.xrTable2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xrTable1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xrTable3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    ''' <summary>
    ''' Detail repeats once per data row and holds only xrTable2, the bound row cells.
    ''' </summary>
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    ''' <summary>
    ''' PageFooter holds no controls and only reserves 30 units at the bottom of each page.
    ''' </summary>
    Friend WithEvents PageFooter As DevExpress.XtraReports.UI.PageFooterBand

    Private Function GetResourceManager() As System.Resources.ResourceManager
        Return Resources.ManualEntry.ResourceManager
    End Function
End Class
