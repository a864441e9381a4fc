' Shows alarm records for a chosen date range in a DevExpress report viewer. The page sets its
' culture from the session language value, or en-US when that value is empty. Every load then
' queries alarm rows joined to transaction names and keeps the result in session. It passes that
' data and the same language to the report. Any failure stores the message in session and
' redirects to an info page.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Data.SqlClient
Imports authManager
Imports DevExpress.XtraReports.UI

Imports System.Configuration

Partial Class Report_AlarmReport
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Culture is applied here, before controls load, so date formats and report text follow the
    ''' session language.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim Bahasa As String
        If Session("DL") <> "" Then
            Bahasa = Session("DL").ToString
        Else
            Bahasa = "en-US"
        End If
        Me.UICulture = Bahasa
        Me.Culture = Bahasa
        System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(Bahasa)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(Bahasa)
        MyBase.InitializeCulture()
    End Sub
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim dt As Date
        If Not Page.IsPostBack Then
            ' Defaults to today only on the first request, so postbacks keep the user's chosen
            ' range.
            cboDateFrom.Value = Date.Today
            cboDateTo.Value = Date.Today
        End If

        Try
            Dim cn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            Dim sqlstring As String
            Dim DA As SqlDataAdapter
            Dim ds As DataSet
            Dim report As AlarmReport

            Dim dFrom, dTo As String

            dt = cboDateTo.Value

            dFrom = Format(cboDateFrom.Value, "yyyy-MM-dd")
            ' One day is added so that the exclusive upper bound covers the whole To day: a To of
            ' day D filters times before midnight of D+1.
            dTo = Format(dt.AddDays(1), "yyyy-MM-dd")

            sqlstring = "SELECT * FROM (SELECT Table40_01 as TagName,Table40_02 as Remark,Table40_05 As UserName,Table40_06 As AlarmID,CONVERT(datetime, Table40_04, 120) AS AKTIME, CONVERT(datetime, Table40_03, 111) AS AKTransactionTime,[Transaction] FROM Table40 LEFT join tbltransaction on table40.table40_06 like tbltransaction.ID) AS AlarmTable"
            ' The filter runs on the outer alias because AKTransactionTime exists only as a
            ' converted column in the subquery.
            sqlstring &= " Where AKTransactionTime >= @dFrom AND AKTransactionTime < @dTo"

            DA = New SqlDataAdapter(sqlstring, cn)
            DA.SelectCommand.Parameters.AddWithValue("@dFrom", dFrom)
            DA.SelectCommand.Parameters.AddWithValue("@dTo", dTo)
            ds = New DataSet

            DA.Fill(ds, "RAlarmList")
            Session("RAlarmList") = ds
            cn.Close()

            report = New AlarmReport(CType(Session("RAlarmList"), DataSet), If(Session("DL") <> "", Session("DL").ToString, "en-US"))
            ReportViewer1.Report = report

        Catch ex As Exception
            Session("Error") = ex.Message.ToString
            Response.Redirect("~/info.aspx")
        End Try

    End Sub

End Class
