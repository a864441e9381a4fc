' Page for choosing a date range for a visitor report. The culture comes from the session value
' "DL" and falls back to en-US. Both date pickers default to today on first load. On OK, the page
' builds a query over VisitorDetailsTmp filtered on VisitorDetails_11, stores it in session under
' "VisitorReportSQL", and redirects to VisitorReportDetail.aspx.
Imports System.Web
Imports System.Web.Security
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.WebControls.WebParts
Imports System.Web.UI.HtmlControls
Imports DevExpress.Web.ASPxEditors
Imports DevExpress.Web.ASPxGridView
Imports DevExpress.Utils
Imports System.Globalization
Imports ACMSLib
Imports SystemParamLib


Partial Class VisitorReportView
    Inherits System.Web.UI.Page

    Protected Overrides Sub InitializeCulture()
        Dim lang As String

        ' A missing session value is Nothing, which VB compares as equal to "", so it also selects
        ' the en-US default.
        If Session("DL") <> "" Then
            lang = Session("DL").ToString
        Else
            lang = "en-US"
        End If
        UICulture = lang
        Culture = lang
        ' CreateSpecificCulture turns a neutral name such as "en" into a specific culture, which
        ' thread formatting needs.
        System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(lang)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo(lang)
        MyBase.InitializeCulture()
    End Sub


    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Setting the dates only on first load keeps the user's chosen dates across postbacks.
        If Not Page.IsPostBack Then
            StartDate.Value = Date.Now
            EndDate.Value = Date.Now
        End If
    End Sub

    Protected Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Response.Redirect("~/main.aspx")
    End Sub

    Protected Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Dim SDate As String
        Dim sSQL As String = ""

        ' Both dates become yyyy/MM/dd text, so the filter compares strings, and this ordering
        ' matches date order only if VisitorDetails_11 uses that same format.
        SDate = Format(CDate(StartDate.Value), "yyyy/MM/dd")
        Dim EDate As String = Format(CDate(EndDate.Value), "yyyy/MM/dd")

        ' TrDateTime joins VisitorDetails_11 and VisitorDetails_12 with a space into one display
        ' value.
        sSQL = "SELECT VisitorDetails_11+' '+VisitorDetails_12 as TrDateTime , " & _
            "CardNo, PinCardNo, AccessLevel, Name, IDNo, ExpiryDate, Company, Title, ContactNo, " & _
            "HostCardNo, HostName, VisitorDetails_01, VisitorDetails_02, VisitorDetails_03, VisitorDetails_04, " & _
            "VisitorDetails_05, VisitorDetails_06, VisitorDetails_07, VisitorDetails_08,VisitorDetails_09, VisitorDetails_10, " & _
            "VisitorDetails_11, VisitorDetails_12, VisitorDetails_13, VisitorDetails_14, VisitorDetails_15 " & _
            "FROM VisitorDetailsTmp"
        sSQL = sSQL & " Where VisitorDetails_11 >= '" & SDate & "' AND VisitorDetails_11 <= '" & EDate & "'"
        ' The query goes to the detail page through session state, not through the URL.
        Session("VisitorReportSQL") = sSQL

        Response.Redirect("VisitorReportDetail.aspx")

    End Sub

End Class
