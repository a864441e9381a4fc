' Declares the state of a DevExpress XtraReport subclass and holds no logic of its own. It exposes
' a public date range (aDateFrom, aDateTo) and a DataSet (DSSummary) that outside code can assign
' directly. Its layout controls are declared WithEvents, so handlers can bind to their events
' through Handles clauses: the bands, labels, a page-info field and the table rows and cells.
' Private strings and a Double complete the per-instance state.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports DevExpress.XtraPrinting.BarCode
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI
Imports System.Math

Partial Public Class MonthlyTimeAttendanceReport
    Inherits DevExpress.XtraReports.UI.XtraReport
    ''' <summary>
    ''' Public DateTime field, so the code that creates the report can set it directly. Until it is
    ''' assigned it holds DateTime.MinValue.
    ''' </summary>
    Public aDateFrom As DateTime
    ''' <summary>
    ''' WithEvents lets a method subscribe to this band's events with a Handles clause. Private
    ''' limits access to this class, while the Friend fields are visible across the assembly.
    ''' </summary>
    Private WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand
    Friend WithEvents lblHeaderCompanyName As DevExpress.XtraReports.UI.XRLabel
    Public aDateTo As DateTime
    Private WithEvents dfReason As DevExpress.XtraReports.UI.XRTableCell
    ''' <summary>
    ''' Public DataSet that stays Nothing until something assigns it, so any code reading it must
    ''' first check that it has been set.
    ''' </summary>
    Public DSSummary As DataSet
    ''' <summary>
    ''' A class-level Dim is Private by default in Visual Basic, and a String field starts as
    ''' Nothing.
    ''' </summary>
    Dim ddatefrom As String
    Private WithEvents xrTable1 As DevExpress.XtraReports.UI.XRTable
    Private WithEvents xrTableRow1 As DevExpress.XtraReports.UI.XRTableRow
    Private WithEvents xr4 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xr6 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xr7 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xr8 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xr9 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xr10 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xr11 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xr12 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfDay As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xr5 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xr2 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents dfDept As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xr13 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfRemark As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTable4 As DevExpress.XtraReports.UI.XRTable
    Private WithEvents xrTableRow4 As DevExpress.XtraReports.UI.XRTableRow
    Private WithEvents dfOT1 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfOT2 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfOT3 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfOT4 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfLate As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfEarly As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfNPH As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents dfAL As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell10 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableRow3 As DevExpress.XtraReports.UI.XRTableRow
    Private WithEvents xrTableCell11 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell12 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents SumOffDay As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell14 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell15 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell16 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell17 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell18 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell19 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableRow5 As DevExpress.XtraReports.UI.XRTableRow
    Private WithEvents xrTableCell20 As DevExpress.XtraReports.UI.XRTableCell
    Private WithEvents xrTableCell21 As DevExpress.XtraReports.UI.XRTableCell
    ''' <summary>
    ''' Private String field, like ddatefrom, that also starts as Nothing.
    ''' </summary>
    Dim ddateto As String
    Friend WithEvents xrPageInfo1 As DevExpress.XtraReports.UI.XRPageInfo
    Friend WithEvents lbltitle As DevExpress.XtraReports.UI.XRLabel
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' In an XtraReport, the Detail band prints once for each row of the data source. The page
    ''' header and footer bands print on every page.
    ''' </summary>
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents PageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    Friend WithEvents PageFooter As DevExpress.XtraReports.UI.PageFooterBand
    ''' <summary>
    ''' Private Double that starts at 0 for each new report instance.
    ''' </summary>
    Dim GrandShortMin As Double
End Class
