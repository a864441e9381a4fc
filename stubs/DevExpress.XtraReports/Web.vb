' Stand-in for DevExpress.XtraReports.Web (ReportViewer, ReportToolbar): ASP.NET controls that
' show a report's printed pages as an HTML table and write them as PDF.
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports DevExpress.XtraReports.UI

Namespace DevExpress.XtraReports.Web

    Public Class ReportViewer
        Inherits WebControl

        Public Property Report As XtraReport

        Private Sub EnsureDocument()
            If Report.Pages.Count = 0 Then Report.CreateDocument()
        End Sub

        ''' <summary>Sends the report as a PDF file in place of the page.</summary>
        Public Sub WritePdfTo(ByVal response As HttpResponse)
            Dim ms As New IO.MemoryStream()
            If Report IsNot Nothing Then
                EnsureDocument()
                Report.ExportToPdf(ms)
            End If
            response.Clear()
            response.ContentType = "application/pdf"
            response.AddHeader("Content-Disposition", "inline; filename=report.pdf")
            response.BinaryWrite(ms.ToArray())
            response.End()
        End Sub

        Protected Overrides Sub RenderContents(ByVal writer As HtmlTextWriter)
            If Report Is Nothing Then Return
            EnsureDocument()
            writer.Write("<table class=""ReportViewer"">")
            Dim n As Integer = 0
            For Each p In Report.Pages
                n += 1
                If n > 1 Then writer.Write("<tr class=""PageBreak""><td><hr /></td></tr>")
                For Each line In p.TextLines()
                    writer.Write("<tr>")
                    For Each it In line
                        Dim style As String = If(it.Bold, "font-weight:bold;", "")
                        If it.ForeColor.ToArgb() <> Drawing.Color.Black.ToArgb() Then style &= String.Format("color:#{0:x2}{1:x2}{2:x2};", it.ForeColor.R, it.ForeColor.G, it.ForeColor.B)
                        writer.Write("<td" & If(style = "", "", " style=""" & style & """") & ">")
                        writer.Write(HttpUtility.HtmlEncode(it.Text).Replace(vbLf, "<br />"))
                        writer.Write("</td>")
                    Next
                    writer.Write("</tr>")
                Next
            Next
            writer.Write("</table>")
        End Sub
    End Class

    Public Class ReportToolbar
        Inherits WebControl

        Public Property ReportViewer As ReportViewer
    End Class

End Namespace
