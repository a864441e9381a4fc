' Renders a front and a back badge report for the BID request parameter and writes them as one PDF
' straight into the response.
Imports VCPLLib.clsDB
Imports VCPLLib.clsVariables
Imports System.Data.SqlClient
Imports System.Web.UI

Imports System.Collections.Generic

Imports DevExpress.XtraReports.UI


Partial Public Class BadgePrinting
    Inherits System.Web.UI.Page


    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim TmpBadgeID As String = Request.Params("BID").ToString
        Dim aReportF As New vBadgeFront(TmpBadgeID)
        aReportF.CreateDocument()

        Dim aReportB As New vBadgeBack
        aReportB.CreateDocument()

        ' Appending the back's pages after the front's gives the viewer one document holding both
        ' sides.
        aReportF.Pages.AddRange(aReportB.Pages)
        aReportF.PrintingSystem.ContinuousPageNumbering = True 'OPTIONAL

        ReportViewer1.Report = aReportF

        ReportViewer1.WritePdfTo(Response)
    End Sub

End Class
