' Stands in for DevExpress.Web.ASPxGridView.Export.ASPxGridViewExporter: writes the rows of the
' grid named by GridViewID (its visible data columns, display texts of every row) to the HTTP
' response as an attachment named after the file name given:
'   XLS  an HTML table, content type application/vnd.ms-excel (.xls)
'   PDF  a plain PDF listing the header and the rows as lines of text (.pdf)
'   CSV  comma separated values, headers when Settings.ShowColumnHeaders (.csv)
Imports System.IO
Imports System.Text
Imports System.Globalization

Namespace DevExpress.Web.ASPxGridView.Export

    Public Class ASPxGridViewExporter
        Inherits Control

        Public Property GridViewID As String = ""
        Public Property Landscape As Boolean

        ''' <summary>The grid to export (looked up by GridViewID from the naming containers up).</summary>
        Public ReadOnly Property GridView As ASPxGridView
            Get
                Dim c As Control = Me
                Do While c IsNot Nothing
                    Dim nc As Control = If(c.NamingContainer, c)
                    Dim g As ASPxGridView = TryCast(nc.FindControl(GridViewID), ASPxGridView)
                    If g IsNot Nothing Then Return g
                    If c Is nc Then Exit Do
                    c = nc
                Loop
                If Page IsNot Nothing Then Return TryCast(FindDeep(Page, GridViewID), ASPxGridView)
                Return Nothing
            End Get
        End Property

        Friend Shared Function FindDeep(root As Control, id As String) As Control
            For Each c As Control In root.Controls
                If c.ID = id Then Return c
                Dim f As Control = FindDeep(c, id)
                If f IsNot Nothing Then Return f
            Next
            Return Nothing
        End Function

        Private Function Table(ByRef headers As List(Of String)) As List(Of List(Of String))
            Dim g As ASPxGridView = GridView
            If g Is Nothing Then Throw New InvalidOperationException("The grid '" & GridViewID & "' to export was not found.")
            Return g.ExportTable(headers)
        End Function

        ' ---- XLS ---------------------------------------------------------------------------

        Public Sub WriteXlsToResponse(fileName As String)
            Dim headers As List(Of String) = Nothing
            Dim rows As List(Of List(Of String)) = Table(headers)
            Dim sb As New StringBuilder()
            ' The XLS export is an HTML table sent with an Excel content type. DevExpress instead
            ' writes a native Excel workbook laid out like the grid.
            sb.Append("<html><head><meta http-equiv=""Content-Type"" content=""text/html; charset=utf-8"" /></head><body><table border=""1"">")
            If GridView.Settings.ShowColumnHeaders Then
                sb.Append("<tr>")
                For Each h As String In headers
                    sb.Append("<th>").Append(HttpUtility.HtmlEncode(h)).Append("</th>")
                Next
                sb.Append("</tr>")
            End If
            For Each r As List(Of String) In rows
                sb.Append("<tr>")
                For Each v As String In r
                    sb.Append("<td>").Append(HttpUtility.HtmlEncode(v)).Append("</td>")
                Next
                sb.Append("</tr>")
            Next
            sb.Append("</table></body></html>")
            WriteToResponse(fileName, ".xls", "application/vnd.ms-excel", Encoding.UTF8.GetBytes(sb.ToString()))
        End Sub

        ' ---- CSV ---------------------------------------------------------------------------

        Public Sub WriteCsvToResponse(fileName As String)
            Dim headers As List(Of String) = Nothing
            Dim rows As List(Of List(Of String)) = Table(headers)
            Dim sb As New StringBuilder()
            If GridView.Settings.ShowColumnHeaders Then sb.Append(String.Join(",", headers.Select(AddressOf CsvField))).Append(vbCrLf)
            For Each r As List(Of String) In rows
                sb.Append(String.Join(",", r.Select(AddressOf CsvField))).Append(vbCrLf)
            Next
            WriteToResponse(fileName, ".csv", "text/csv", Encoding.UTF8.GetBytes(sb.ToString()))
        End Sub

        Private Shared Function CsvField(s As String) As String
            If s.IndexOfAny(New Char() {","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then Return """" & s.Replace("""", """""") & """"
            Return s
        End Function

        ' ---- PDF ---------------------------------------------------------------------------

        Public Sub WritePdfToResponse(fileName As String)
            Dim headers As List(Of String) = Nothing
            Dim rows As List(Of List(Of String)) = Table(headers)
            Dim lines As New List(Of String)()
            If GridView.Settings.ShowColumnHeaders Then lines.Add(String.Join(" | ", headers))
            For Each r As List(Of String) In rows
                lines.Add(String.Join(" | ", r))
            Next
            ' Each row becomes one line of text, cut off at the page width. DevExpress instead
            ' draws the grid's headers and cells as a table in the PDF.
            WriteToResponse(fileName, ".pdf", "application/pdf", SimplePdf.Build(lines, Landscape))
        End Sub

        Private Sub WriteToResponse(fileName As String, ext As String, contentType As String, data As Byte())
            Dim resp As HttpResponse = HttpContext.Current.Response
            If String.IsNullOrEmpty(fileName) Then fileName = If(ID, "export")
            resp.Clear()
            resp.ContentType = contentType
            resp.AddHeader("Content-Disposition", "attachment; filename=""" & fileName.Replace("""", "'") & ext & """")
            resp.BinaryWrite(data)
            resp.End()
        End Sub

        Protected Overrides Sub Render(writer As HtmlTextWriter)
        End Sub
    End Class

    ''' <summary>Writes lines of text as a PDF (Helvetica 9pt, as many pages as needed).</summary>
    Friend Module SimplePdf
        Friend Function Build(lines As List(Of String), landscape As Boolean) As Byte()
            Dim w As Integer = If(landscape, 842, 595)
            Dim h As Integer = If(landscape, 595, 842)
            Dim perPage As Integer = (h - 72) \ 12
            Dim maxChars As Integer = (w - 72) \ 5
            Dim pages As New List(Of List(Of String))()
            For i As Integer = 0 To Math.Max(lines.Count, 1) - 1 Step perPage
                pages.Add(lines.Skip(i).Take(perPage).ToList())
            Next
            Dim enc As Encoding = Encoding.GetEncoding(28591)
            Dim objs As New List(Of Byte())()
            ' 1 catalog, 2 pages, 3 font, then page/content pairs
            Dim kids As New StringBuilder()
            For p As Integer = 0 To pages.Count - 1
                kids.Append(4 + p * 2).Append(" 0 R ")
            Next
            objs.Add(enc.GetBytes("<< /Type /Catalog /Pages 2 0 R >>"))
            objs.Add(enc.GetBytes("<< /Type /Pages /Kids [" & kids.ToString().Trim() & "] /Count " & pages.Count & " >>"))
            objs.Add(enc.GetBytes("<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica /Encoding /WinAnsiEncoding >>"))
            For p As Integer = 0 To pages.Count - 1
                Dim content As New StringBuilder("BT /F1 9 Tf 12 TL 36 " & (h - 36) & " Td" & vbLf)
                For Each line As String In pages(p)
                    Dim s As String = If(line.Length > maxChars, line.Substring(0, maxChars), line)
                    content.Append("(").Append(s.Replace("\", "\\").Replace("(", "\(").Replace(")", "\)").Replace(vbCr, " ").Replace(vbLf, " ")).Append(") Tj T*").Append(vbLf)
                Next
                content.Append("ET")
                Dim cb As Byte() = enc.GetBytes(content.ToString())
                objs.Add(enc.GetBytes("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 " & w & " " & h & "] /Resources << /Font << /F1 3 0 R >> >> /Contents " & (5 + p * 2) & " 0 R >>"))
                Dim stm As New MemoryStream()
                Dim head As Byte() = enc.GetBytes("<< /Length " & cb.Length & " >>" & vbLf & "stream" & vbLf)
                stm.Write(head, 0, head.Length)
                stm.Write(cb, 0, cb.Length)
                Dim tail As Byte() = enc.GetBytes(vbLf & "endstream")
                stm.Write(tail, 0, tail.Length)
                objs.Add(stm.ToArray())
            Next
            Dim ms As New MemoryStream()
            Dim write As Action(Of String) = Sub(t)
                                                 Dim b As Byte() = enc.GetBytes(t)
                                                 ms.Write(b, 0, b.Length)
                                             End Sub
            write("%PDF-1.4" & vbLf)
            Dim offsets As New List(Of Long)()
            For i As Integer = 0 To objs.Count - 1
                offsets.Add(ms.Position)
                write((i + 1) & " 0 obj" & vbLf)
                ms.Write(objs(i), 0, objs(i).Length)
                write(vbLf & "endobj" & vbLf)
            Next
            Dim xref As Long = ms.Position
            write("xref" & vbLf & "0 " & (objs.Count + 1) & vbLf & "0000000000 65535 f " & vbLf)
            For Each o As Long In offsets
                write(o.ToString("0000000000", CultureInfo.InvariantCulture) & " 00000 n " & vbLf)
            Next
            write("trailer" & vbLf & "<< /Size " & (objs.Count + 1) & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF" & vbLf)
            Return ms.ToArray()
        End Function
    End Module
End Namespace
