Imports DevExpress.XtraReports.UI

''' <summary>
''' Report 244 of Report.aspx: each card's days with every scan of the day, the layout of
''' MonthlyTimeAttendanceReport2 over the DataSet of sp_rpt_daily_combine_detail_status.
''' </summary>
Public Class FirstInLastOut2
    Inherits MonthlyTimeAttendanceReport2

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' datefrom and dateto come as dd/MM/yyyy text in the current culture, as Report.aspx formats
    ''' them.
    ''' </summary>
    Public Sub New(ByVal aInfo As DataSet, ByVal datefrom As String, ByVal dateto As String, ByVal cardfrom As String, ByVal cardto As String, ByVal aLang As String)
        MyBase.New(aInfo.Tables(0), DateTime.ParseExact(datefrom, "dd/MM/yyyy", Globalization.CultureInfo.CurrentCulture), DateTime.ParseExact(dateto, "dd/MM/yyyy", Globalization.CultureInfo.CurrentCulture), cardfrom, cardto, aLang)
    End Sub
End Class
