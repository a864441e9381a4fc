Imports DevExpress.XtraReports.UI

''' <summary>
''' Report 22 of Report.aspx: first in and last out of each card per day, from the rows of
''' sp_rpt_daily_combine_detail_status / sp_mix_rpt_daily_combine_detail_status. It is the
''' first-in/last-out layout (DailyFILO) over the procedure's DataSet: TrDate, StaffNo, Name,
''' DepartmentDesc, CardNo, DefinedTimeIn, DefinedTimeOut, TimeIn, TimeOut, Status, TotalHour.
''' </summary>
Public Class FirstInLastOut
    Inherits DailyFILO

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The dates are shown as given (dd/MM/yyyy). The captions follow Session("DL"), as DailyFILO
    ''' reads them, so aLang is not used; the department is the one chosen, as for report 21.
    ''' </summary>
    Public Sub New(ByVal aInfo As DataSet, ByVal datefrom As String, ByVal dateto As String, ByVal cardfrom As String, ByVal cardto As String, ByVal aLang As String)
        MyBase.New(aInfo.Tables(0), datefrom, dateto, cardfrom, cardto, System.Web.HttpContext.Current.Session("rDepartmentDesc"))
    End Sub
End Class
