' Stand-in for DevExpress.XtraReports.UI XtraReport and its bands: holds the layout the report
' classes build and prints it plainly (CreateDocument): bands stacked down the page, one detail
' band per data row, group header/footer per change of the group fields, running Sum/Count
' summaries, BeforePrint events per printed band and control.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.IO
Imports DevExpress.XtraPrinting

Namespace DevExpress.XtraReports.UI

    Public MustInherit Class Band
        Inherits XRControl
    End Class

    Public Class DetailBand
        Inherits Band
    End Class

    Public Class PageHeaderBand
        Inherits Band
    End Class

    Public Class PageFooterBand
        Inherits Band
    End Class

    Public Class ReportHeaderBand
        Inherits Band
    End Class

    Public Class TopMarginBand
        Inherits Band
    End Class

    Public Enum XRColumnSortOrder
        None
        Ascending
        Descending
    End Enum

    ''' <summary>
    ''' Stored on the group header but never read when printing, so WholePage does not keep a group
    ''' together on one page as DevExpress does; DevExpress's WithFirstDetail value is also absent.
    ''' </summary>
    Public Enum GroupUnion
        None
        WholePage
    End Enum

    Public Class GroupField
        Public Property FieldName As String
        Public Property SortOrder As XRColumnSortOrder
        Public Sub New(ByVal fieldName As String, ByVal sortOrder As XRColumnSortOrder)
            Me.FieldName = fieldName : Me.SortOrder = sortOrder
        End Sub
    End Class

    Public Class GroupFieldCollection
        Inherits Collection(Of GroupField)
        Public Sub AddRange(ByVal fields As GroupField())
            For Each f In fields
                Add(f)
            Next
        End Sub
    End Class

    Public Class GroupHeaderBand
        Inherits Band
        Public ReadOnly Property GroupFields As New GroupFieldCollection
        Public Property GroupUnion As GroupUnion
    End Class

    Public Class GroupFooterBand
        Inherits Band
    End Class

    Public Class BandCollection
        Inherits Collection(Of Band)
        Public Sub AddRange(ByVal bands As Band())
            For Each b In bands
                Add(b)
            Next
        End Sub
    End Class

    Public Class XtraReport
        Inherits Component
        Implements ISupportInitialize

        Public ReadOnly Property Bands As New BandCollection
        Public Property DataSource As Object
        Public Property DataMember As String
        Public Property Margins As New Margins(100, 100, 100, 100)
        Public Property PageWidth As Integer = 850
        Public Property PageHeight As Integer = 1100
        Public Property PaperKind As PaperKind = PaperKind.Letter
        Public Property Landscape As Boolean
        Public Property Font As Font
        Public ReadOnly Property StyleSheet As New XRControlStyleSheet
        Public ReadOnly Property Watermark As New XRWatermark
        ''' <summary>The printed pages, filled by CreateDocument.</summary>
        Public ReadOnly Property Pages As New List(Of Page)
        Public ReadOnly Property PrintingSystem As New PrintingSystem

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ' Printing state.
        Private curTable As DataTable
        Private curRow As DataRow
        Private page As Page
        Private pageNo As Integer
        Private y As Single
        Private summaries As List(Of XRLabel)

        ''' <summary>The value of a column of the row being printed (Nothing when there is none).</summary>
        Public Function GetCurrentColumnValue(ByVal columnName As String) As Object
            If curRow Is Nothing OrElse Not curRow.Table.Columns.Contains(columnName) Then Return Nothing
            Return curRow(columnName)
        End Function

        Public Sub ExportToPdf(ByVal stream As Stream)
            If Pages.Count = 0 Then CreateDocument()
            Dim w As New PdfWriter()
            w.Write(Pages, stream)
        End Sub

        Public Sub ExportToPdf(ByVal path As String)
            Using fs As New FileStream(path, FileMode.Create)
                ExportToPdf(fs)
            End Using
        End Sub

        ''' <summary>
        ''' Only A4 and Letter set the size here, and any other paper kind falls back to PageWidth
        ''' and PageHeight, whereas DevExpress takes the size of each standard paper kind.
        ''' </summary>
        Private Function PaperSize() As SizeF
            Dim w As Single = PageWidth, h As Single = PageHeight
            Select Case PaperKind
                Case PaperKind.A4 : w = 827 : h = 1169
                Case PaperKind.Letter : w = 850 : h = 1100
            End Select
            If Landscape Then Return New SizeF(Math.Max(w, h), Math.Min(w, h))
            Return New SizeF(w, h)
        End Function

        Private Shared Function ResolveTable(ByVal source As Object, ByVal member As String) As DataTable
            If TypeOf source Is DataTable Then Return CType(source, DataTable)
            If TypeOf source Is DataView Then Return CType(source, DataView).ToTable()
            If TypeOf source Is DataSet Then
                Dim ds As DataSet = CType(source, DataSet)
                If Not String.IsNullOrEmpty(member) AndAlso ds.Tables.Contains(member) Then Return ds.Tables(member)
                If ds.Tables.Count > 0 Then Return ds.Tables(0)
            End If
            Return Nothing
        End Function

        Private Shared Function AllControls(ByVal c As XRControl) As IEnumerable(Of XRControl)
            Return c.Children.SelectMany(Function(k) (New XRControl() {k}).Concat(AllControls(k)))
        End Function

        Private Function BindingValue(ByVal b As XRBinding) As Object
            Dim t As DataTable = ResolveTable(b.DataSource, Nothing)
            If t Is Nothing Then Return Nothing
            Dim member As String = b.DataMember
            If Not t.Columns.Contains(member) AndAlso member.Contains(".") Then member = member.Substring(member.LastIndexOf("."c) + 1)
            If Not t.Columns.Contains(member) Then Return Nothing
            Dim row As DataRow = curRow
            If row Is Nothing OrElse row.Table IsNot t Then row = If(t.Rows.Count > 0, t.Rows(0), Nothing)
            If row Is Nothing Then Return Nothing
            Return row(member)
        End Function

        Private Shared Function CompareValues(ByVal a As Object, ByVal b As Object) As Integer
            Dim an As Boolean = a Is Nothing OrElse IsDBNull(a), bn As Boolean = b Is Nothing OrElse IsDBNull(b)
            If an OrElse bn Then Return If(an, 0, 1) - If(bn, 0, 1)
            If a.GetType() Is b.GetType() AndAlso TypeOf a Is IComparable Then Return CType(a, IComparable).CompareTo(b)
            Return String.Compare(a.ToString(), b.ToString(), StringComparison.CurrentCulture)
        End Function

        Private Shared Function GroupValue(ByVal row As DataRow, ByVal field As String) As Object
            If row Is Nothing OrElse Not row.Table.Columns.Contains(field) Then Return Nothing
            Return row(field)
        End Function

        ''' <summary>Lays the report out on pages (Pages), as a printer would get it.</summary>
        Public Sub CreateDocument()
            Pages.Clear()
            pageNo = 0
            Dim topMargin = Bands.OfType(Of TopMarginBand)().FirstOrDefault()
            Dim reportHeader = Bands.OfType(Of ReportHeaderBand)().FirstOrDefault()
            Dim pageHeader = Bands.OfType(Of PageHeaderBand)().FirstOrDefault()
            Dim pageFooter = Bands.OfType(Of PageFooterBand)().FirstOrDefault()
            ' Only the first band of each kind is printed here, so a single grouping level is
            ' supported, whereas DevExpress nests several group header and footer bands for
            ' several levels.
            Dim groupHeader = Bands.OfType(Of GroupHeaderBand)().FirstOrDefault()
            Dim groupFooter = Bands.OfType(Of GroupFooterBand)().FirstOrDefault()
            Dim detail = Bands.OfType(Of DetailBand)().FirstOrDefault()

            ' The data: the report's source, else the source of the first bound control.
            Dim source As Object = DataSource
            If source Is Nothing Then
                source = Bands.SelectMany(Function(b) AllControls(b)).SelectMany(Function(c) c.DataBindings).Select(Function(b) b.DataSource).FirstOrDefault()
            End If
            curTable = ResolveTable(source, DataMember)
            Dim rows As New List(Of DataRow)
            If curTable Is Nothing Then
                rows.Add(Nothing)
            Else
                rows.AddRange(curTable.Rows.Cast(Of DataRow)())
                If groupHeader IsNot Nothing Then
                    For Each gf In groupHeader.GroupFields.Reverse()
                        If gf.SortOrder = XRColumnSortOrder.None Then Continue For
                        Dim f As String = gf.FieldName, sign As Integer = If(gf.SortOrder = XRColumnSortOrder.Descending, -1, 1)
                        Dim idx = rows.Select(Function(r, i) New With {r, i}).ToList()
                        idx.Sort(Function(p, q)
                                     Dim c = sign * CompareValues(GroupValue(p.r, f), GroupValue(q.r, f))
                                     Return If(c <> 0, c, p.i.CompareTo(q.i))
                                 End Function)
                        rows = idx.Select(Function(p) p.r).ToList()
                    Next
                End If
            End If
            Dim keyChanged = Function(a As DataRow, b As DataRow) groupHeader.GroupFields.Any(Function(gf) CompareValues(GroupValue(a, gf.FieldName), GroupValue(b, gf.FieldName)) <> 0)

            summaries = Bands.SelectMany(Function(b) AllControls(b)).OfType(Of XRLabel)().Where(Function(c) c.Summary IsNot Nothing AndAlso c.Summary.Running <> SummaryRunning.None).ToList()
            For Each s In summaries
                s.Summary.Reset()
            Next

            curRow = If(rows.Count > 0, rows(0), Nothing)
            Dim sz = PaperSize()
            Dim bottom As Single = sz.Height - Margins.Bottom - If(pageFooter IsNot Nothing AndAlso pageFooter.Visible, pageFooter.Height, 0)
            ' The report header comes first on the first page, above the page header.
            Dim startPage = Sub()
                                page = New Page(sz.Width, sz.Height)
                                Pages.Add(page)
                                pageNo += 1
                                If topMargin IsNot Nothing Then
                                    y = 0
                                    PrintBand(topMargin)
                                End If
                                y = Margins.Top
                                If pageNo = 1 Then PrintBand(reportHeader)
                                PrintBand(pageHeader)
                            End Sub
            Dim endPage = Sub()
                              If pageFooter IsNot Nothing Then
                                  y = sz.Height - Margins.Bottom - pageFooter.Height
                                  PrintBand(pageFooter)
                              End If
                          End Sub
            Dim print = Sub(band As Band)
                            If band Is Nothing OrElse band.Height <= 0 AndAlso band.Controls.Count = 0 Then Return
                            If y + BandHeight(band) > bottom AndAlso y > Margins.Top Then
                                endPage()
                                startPage()
                            End If
                            PrintBand(band)
                        End Sub

            startPage()
            For i As Integer = 0 To rows.Count - 1
                curRow = rows(i)
                Dim newGroup As Boolean = groupHeader IsNot Nothing AndAlso (i = 0 OrElse keyChanged(rows(i - 1), rows(i)))
                If newGroup Then
                    For Each s In summaries.Where(Function(c) c.Summary.Running = SummaryRunning.Group)
                        s.Summary.Reset()
                    Next
                    print(groupHeader)
                End If
                For Each s In summaries
                    Dim b = s.DataBindings.FirstOrDefault(Function(x) x.PropertyName = "Text")
                    If b IsNot Nothing Then s.Summary.AddValue(BindingValue(b))
                Next
                print(detail)
                Dim lastOfGroup As Boolean = i = rows.Count - 1 OrElse (groupHeader IsNot Nothing AndAlso keyChanged(rows(i), rows(i + 1)))
                If groupFooter IsNot Nothing AndAlso lastOfGroup Then print(groupFooter)
            Next
            endPage()
        End Sub

        Private Shared Function BandHeight(ByVal band As Band) As Single
            If band.Height > 0 Then Return band.Height
            Return band.Controls.Select(Function(c) CSng(c.Location.Y + c.Size.Height)).DefaultIfEmpty(0).Max()
        End Function

        ''' <summary>Raises the band's BeforePrint and prints it at the current height (unless hidden or cancelled).</summary>
        Private Sub PrintBand(ByVal band As Band)
            If band Is Nothing Then Return
            Dim e As New PrintEventArgs()
            band.RaiseBeforePrint(e)
            If e.Cancel OrElse Not band.Visible Then Return
            PrintControls(band.Controls, Margins.Left, y)
            y += BandHeight(band)
        End Sub

        Private Sub PrintControls(ByVal controls As IEnumerable(Of XRControl), ByVal ox As Single, ByVal oy As Single)
            ' The first control of a collection lies on top: print it last.
            For Each c In controls.Reverse()
                PrintControl(c, ox + c.Location.X, oy + c.Location.Y, c.Size.Width, c.Size.Height)
            Next
        End Sub

        Private Sub PrintControl(ByVal c As XRControl, ByVal x As Single, ByVal top As Single, ByVal w As Single, ByVal h As Single)
            ' Bound values and summaries first, then the control's BeforePrint (which may change them).
            For Each b In c.DataBindings
                Dim v = BindingValue(b)
                If b.PropertyName = "Image" AndAlso TypeOf c Is XRPictureBox Then
                    If TypeOf v Is Byte() AndAlso CType(v, Byte()).Length > 0 Then
                        Try
                            CType(c, XRPictureBox).Image = Image.FromStream(New MemoryStream(CType(v, Byte())))
                        Catch ex As Exception
                            CType(c, XRPictureBox).Image = Nothing
                        End Try
                    ElseIf TypeOf v Is Image Then
                        CType(c, XRPictureBox).Image = CType(v, Image)
                    Else
                        CType(c, XRPictureBox).Image = Nothing
                    End If
                ElseIf b.PropertyName = "Text" Then
                    If v Is Nothing OrElse IsDBNull(v) Then
                        c.Text = ""
                    ElseIf String.IsNullOrEmpty(b.FormatString) Then
                        c.Text = Convert.ToString(v)
                    Else
                        c.Text = String.Format(b.FormatString, v)
                    End If
                End If
            Next
            Dim lbl = TryCast(c, XRLabel)
            If lbl IsNot Nothing AndAlso lbl.Summary IsNot Nothing AndAlso lbl.Summary.Running <> SummaryRunning.None AndAlso c.DataBindings.Count > 0 Then
                c.Text = lbl.Summary.ResultText()
            End If
            Dim pi = TryCast(c, XRPageInfo)
            If pi IsNot Nothing Then
                If pi.PageInfo = PageInfo.DateTime Then pi.Text = DateTime.Now.ToString()
                If pi.PageInfo = PageInfo.Number Then pi.Text = pageNo.ToString()
            End If
            Dim e As New PrintEventArgs()
            c.RaiseBeforePrint(e)
            If e.Cancel OrElse Not c.Visible Then Return

            If TypeOf c Is XRLine Then
                page.Items.Add(New PageItem With {.X = x, .Y = top, .Width = w, .Height = h, .IsLine = True, .ForeColor = c.EffectiveForeColor()})
                Return
            End If
            If Not c.BackColor.IsEmpty Then
                page.Items.Add(New PageItem With {.X = x, .Y = top, .Width = w, .Height = h, .BackColor = c.BackColor})
            End If
            Dim pic = TryCast(c, XRPictureBox)
            If pic IsNot Nothing Then
                If pic.Image IsNot Nothing Then
                    Dim iw As Single = w, ih As Single = h
                    ' Any mode but StretchImage draws the image at its pixel size read at 96 dpi
                    ' with each side capped at the control's, at the top left unless CenterImage;
                    ' for example, a 192-pixel-wide image takes 200 units. DevExpress's zoom and
                    ' squeeze modes instead scale the image to fit while keeping its aspect ratio.
                    If pic.Sizing <> ImageSizeMode.StretchImage Then
                        iw = Math.Min(w, pic.Image.Width * 100.0F / 96) : ih = Math.Min(h, pic.Image.Height * 100.0F / 96)
                    End If
                    Dim ix As Single = x, iy As Single = top
                    If pic.Sizing = ImageSizeMode.CenterImage Then ix = x + (w - iw) / 2 : iy = top + (h - ih) / 2
                    page.Items.Add(New PageItem With {.X = ix, .Y = iy, .Width = iw, .Height = ih, .Image = pic.Image})
                End If
                Return
            End If
            Dim table = TryCast(c, XRTable)
            If table IsNot Nothing Then
                Dim ry As Single = top
                For Each row In table.Rows
                    Dim rh As Single = If(row.Size.Height > 0, row.Size.Height, h / Math.Max(1, table.Rows.Count))
                    Dim rowArgs As New PrintEventArgs()
                    row.RaiseBeforePrint(rowArgs)
                    If Not rowArgs.Cancel AndAlso row.Visible Then
                        Dim fixedW As Single = row.Cells.Sum(Function(k) k.Size.Width)
                        Dim free As Integer = row.Cells.Where(Function(k) k.Size.Width <= 0).Count()
                        Dim cx As Single = x
                        Dim cells As New List(Of Tuple(Of XRTableCell, Single))
                        For Each cell In row.Cells
                            Dim cw As Single = If(cell.Size.Width > 0, cell.Size.Width, Math.Max(0, w - fixedW) / Math.Max(1, free))
                            cells.Add(Tuple.Create(cell, cx))
                            cx += cw
                        Next
                        For Each t In Enumerable.Reverse(cells)
                            Dim cw As Single = If(t.Item1.Size.Width > 0, t.Item1.Size.Width, Math.Max(0, w - fixedW) / Math.Max(1, free))
                            PrintControl(t.Item1, t.Item2, ry, cw, rh)
                        Next
                    End If
                    ry += rh
                Next
                Return
            End If
            If TypeOf c Is XRLabel Then
                Dim f = c.EffectiveFont()
                If f Is Nothing Then f = Font
                page.Items.Add(New PageItem With {.X = x, .Y = top, .Width = w, .Height = h, .Text = c.Text,
                    .FontSize = If(f Is Nothing, 9.75F, f.SizeInPoints), .Bold = f IsNot Nothing AndAlso f.Bold,
                    .ForeColor = c.EffectiveForeColor(), .Alignment = c.TextAlignment})
            End If
            PrintControls(c.Controls, x, top)
        End Sub

    End Class

End Namespace
