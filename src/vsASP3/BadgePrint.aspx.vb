Imports System.Data.SqlClient

Partial Public Class BadgePrintings
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' BID and TID must both be sent; a missing one yields Nothing and ToString throws.
        Dim mReport As New vcBadgeFront(Request.Params("BID").ToString(), Request.Params("TID").ToString())
        mReport.CreateDocument()
        Dim m2Report As New vBadgeBack
        m2Report.CreateDocument()
        ' Each report must be built before its pages exist, and the back pages are appended after
        ' the front pages.
        mReport.Pages.AddRange(m2Report.Pages)

        mReport.PrintingSystem.ContinuousPageNumbering = True
        ReportViewer1.Report = mReport
        ReportViewer1.WritePdfTo(Response)

    End Sub
End Class
