' Stands in for DevExpress.Web.ASPxGridView.ASPxGridView: a grid that binds its DataSource and
' renders its rows as an HTML table of its columns (FieldName/Caption; all fields when no column
' is declared). The bound rows (every field of the source) are kept in view state, so
' GetRowValues, GetSelectedFieldValues and the exporter work on postback without rebinding.
'
' Posted state (read on every postback):
'   <UniqueID>$FR   the focused row's visible index (a click on a row sets it; AllowFocusedRow)
'   <UniqueID>$SEL  the selected rows' visible indexes, comma separated (the select check boxes)
'   <UniqueID>$E$<FieldName>  the edit form's values (inline editing)
' Postback events: __EVENTTARGET = the grid's UniqueID and __EVENTARGUMENT =
'   "#FILTER" apply the filter row (<UniqueID>$F$<FieldName> texts, Settings.ShowFilterRow);
'   "#PAGE:<n>" go to page n (0-based); "#EDIT:<i>" edit row i; "#UPDATE" save the edit form
'   (raises RowUpdating); "#CANCEL" leave editing; "#FOCUS:<i>" focus row i (raises
'   FocusedRowChanged); anything else is a custom callback: raises CustomCallback with that
'   argument as e.Parameters (client: grid.PerformCallback(p)).
' Client GetRowValues(visibleIndex, "F1;F2", callback) answers from the field values of the
'   current page's rows, rendered with the client object.
Imports System.Collections.Specialized
Imports System.Globalization
Imports DevExpress.Web.ASPxClasses
Imports DevExpress.Web.ASPxEditors
Imports DevExpress.Web.Data

Namespace DevExpress.Web.ASPxGridView

    Public Enum GridViewRowType
        Data
        Group
        Detail
        Preview
        Footer
        Filter
        EmptyDataRow
        Header
        Title
    End Enum

    Public Class ASPxGridViewCustomCallbackEventArgs
        Inherits EventArgs
        Public Sub New(parameters As String)
            Me.Parameters = parameters
        End Sub
        Public ReadOnly Property Parameters As String
    End Class

    Public Delegate Sub ASPxGridViewCustomCallbackEventHandler(sender As Object, e As ASPxGridViewCustomCallbackEventArgs)

    ''' <summary>Values of one row, by field name.</summary>
    Public MustInherit Class ASPxGridViewRowEventArgsBase
        Inherits EventArgs
        Friend ReadOnly Grid As ASPxGridView
        Private ReadOnly _visibleIndex As Integer
        Friend Sub New(grid As ASPxGridView, visibleIndex As Integer)
            Me.Grid = grid
            _visibleIndex = visibleIndex
        End Sub
        Public ReadOnly Property VisibleIndex As Integer
            Get
                Return _visibleIndex
            End Get
        End Property
        Public Function GetValue(fieldName As String) As Object
            Return Grid.GetRowValues(_visibleIndex, fieldName)
        End Function
    End Class

    Public Class ASPxGridViewTableRowEventArgs
        Inherits ASPxGridViewRowEventArgsBase
        Friend Sub New(grid As ASPxGridView, visibleIndex As Integer, rowType As GridViewRowType, row As TableRow)
            MyBase.New(grid, visibleIndex)
            Me.RowType = rowType
            Me.Row = row
        End Sub
        Public ReadOnly Property RowType As GridViewRowType
        Public ReadOnly Property Row As TableRow
    End Class

    Public Delegate Sub ASPxGridViewTableRowEventHandler(sender As Object, e As ASPxGridViewTableRowEventArgs)

    Public Class ASPxGridViewColumnDisplayTextEventArgs
        Inherits EventArgs
        Private ReadOnly _grid As ASPxGridView
        Friend Sub New(grid As ASPxGridView, column As GridViewDataColumn, visibleRowIndex As Integer, value As Object, displayText As String)
            _grid = grid
            Me.Column = column
            Me.VisibleRowIndex = visibleRowIndex
            Me.Value = value
            Me.DisplayText = displayText
        End Sub
        Public ReadOnly Property Column As GridViewDataColumn
        Public ReadOnly Property VisibleRowIndex As Integer
        Public ReadOnly Property Value As Object
        Public Property DisplayText As String
        Public Function GetFieldValue(fieldName As String) As Object
            Return _grid.GetRowValues(VisibleRowIndex, fieldName)
        End Function
        Public Function GetFieldValue(visibleRowIndex As Integer, fieldName As String) As Object
            Return _grid.GetRowValues(visibleRowIndex, fieldName)
        End Function
    End Class

    Public Delegate Sub ASPxGridViewColumnDisplayTextEventHandler(sender As Object, e As ASPxGridViewColumnDisplayTextEventArgs)

    Public Class ASPxGridViewEditorEventArgs
        Inherits ASPxGridViewRowEventArgsBase
        Friend Sub New(grid As ASPxGridView, visibleIndex As Integer, column As GridViewDataColumn, editor As ASPxEditBase, value As Object)
            MyBase.New(grid, visibleIndex)
            Me.Column = column
            Me.Editor = editor
            Me.Value = value
        End Sub
        Public ReadOnly Property Column As GridViewDataColumn
        Public ReadOnly Property Editor As ASPxEditBase
        Public ReadOnly Property Value As Object
    End Class

    Public Delegate Sub ASPxGridViewEditorEventHandler(sender As Object, e As ASPxGridViewEditorEventArgs)

    ''' <summary>The selected rows of a grid (visible indexes).</summary>
    Public Class GridViewSelection
        Private ReadOnly _grid As ASPxGridView
        Friend Sub New(grid As ASPxGridView)
            _grid = grid
        End Sub
        Private ReadOnly Property Rows As List(Of Integer)
            Get
                Return _grid.SelectedRows
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return Rows.Count
            End Get
        End Property
        Public Sub SelectRow(visibleIndex As Integer)
            SetSelection(visibleIndex, True)
        End Sub
        Public Sub SetSelection(visibleIndex As Integer, selected As Boolean)
            If visibleIndex < 0 OrElse visibleIndex >= _grid.VisibleRowCount Then Return
            Dim l As List(Of Integer) = Rows
            If selected AndAlso Not l.Contains(visibleIndex) Then
                l.Add(visibleIndex)
                l.Sort()
            ElseIf Not selected Then
                l.Remove(visibleIndex)
            End If
            _grid.SelectedRows = l
        End Sub
        Public Sub SelectAll()
            Dim l As New List(Of Integer)()
            For i As Integer = 0 To _grid.VisibleRowCount - 1
                l.Add(i)
            Next
            _grid.SelectedRows = l
        End Sub
        Public Sub UnselectAll()
            _grid.SelectedRows = New List(Of Integer)()
        End Sub
    End Class

    <ParseChildren(True), PersistChildren(False)>
    Public Class ASPxGridView
        Inherits ASPxWebControl
        Implements IPostBackDataHandler, IPostBackEventHandler

        Private ReadOnly _columns As GridViewColumnCollection
        Private ReadOnly _settings As New ASPxGridViewSettings()
        Private ReadOnly _behavior As New ASPxGridViewBehaviorSettings()
        Private ReadOnly _pager As New ASPxGridViewPagerSettings()
        Private ReadOnly _text As New ASPxGridViewTextSettings()
        Private ReadOnly _selection As GridViewSelection
        Private _postValues As NameValueCollection

        Public Sub New()
            MyBase.New(HtmlTextWriterTag.Div)
            _columns = New GridViewColumnCollection(Me)
            _selection = New GridViewSelection(Me)
        End Sub

        Public Event CustomCallback As ASPxGridViewCustomCallbackEventHandler
        Public Event CustomColumnDisplayText As ASPxGridViewColumnDisplayTextEventHandler
        Public Event HtmlRowPrepared As ASPxGridViewTableRowEventHandler
        Public Event CellEditorInitialize As ASPxGridViewEditorEventHandler
        Public Event RowUpdating As ASPxDataUpdatingEventHandler
        Public Event FocusedRowChanged As EventHandler

        ' ---- markup properties ------------------------------------------------------------

        <PersistenceMode(PersistenceMode.InnerProperty), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Columns As GridViewColumnCollection
            Get
                Return _columns
            End Get
        End Property

        <PersistenceMode(PersistenceMode.InnerProperty), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Settings As ASPxGridViewSettings
            Get
                Return _settings
            End Get
        End Property

        <PersistenceMode(PersistenceMode.InnerProperty), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property SettingsBehavior As ASPxGridViewBehaviorSettings
            Get
                Return _behavior
            End Get
        End Property

        <PersistenceMode(PersistenceMode.InnerProperty), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property SettingsPager As ASPxGridViewPagerSettings
            Get
                Return _pager
            End Get
        End Property

        <PersistenceMode(PersistenceMode.InnerProperty), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property SettingsText As ASPxGridViewTextSettings
            Get
                Return _text
            End Get
        End Property

        Public ReadOnly Property Selection As GridViewSelection
            Get
                Return _selection
            End Get
        End Property

        Public Property KeyFieldName As String
            Get
                Return CStr(If(ViewState("KeyFieldName"), ""))
            End Get
            Set(value As String)
                ViewState("KeyFieldName") = value
            End Set
        End Property

        Public Property AutoGenerateColumns As Boolean = True
        Public Property Caption As String = ""
        Public Property DataMember As String = ""
        Public Property DataSource As Object

        ' ---- bound data --------------------------------------------------------------------

        Private Property Fields As String()
            Get
                Return If(CType(ViewState("Fields"), String()), New String() {})
            End Get
            Set(value As String())
                ViewState("Fields") = value
            End Set
        End Property

        Private Property Rows As Object()
            Get
                Return If(CType(ViewState("Rows"), Object()), New Object() {})
            End Get
            Set(value As Object())
                ViewState("Rows") = value
            End Set
        End Property

        Public ReadOnly Property VisibleRowCount As Integer
            Get
                Return Rows.Length
            End Get
        End Property

        Private Function FieldIndex(fieldName As String) As Integer
            Dim f As String() = Fields
            For i As Integer = 0 To f.Length - 1
                If String.Equals(f(i), fieldName, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Return -1
        End Function

        Private Function ValueAt(visibleIndex As Integer, fieldName As String) As Object
            Dim r As Object() = Rows
            If visibleIndex < 0 OrElse visibleIndex >= r.Length Then Return Nothing
            Dim k As Integer = FieldIndex(fieldName)
            If k < 0 Then Return Nothing
            Return If(CType(r(visibleIndex), Object())(k), DBNull.Value)
        End Function

        ''' <summary>One field's value, or an array of values for several fields (Nothing for a row that isn't there).</summary>
        Public Function GetRowValues(visibleIndex As Integer, ParamArray fieldNames As String()) As Object
            If visibleIndex < 0 OrElse visibleIndex >= VisibleRowCount Then Return Nothing
            Dim names As New List(Of String)()
            For Each n As String In fieldNames
                names.AddRange(n.Split(";"c))
            Next
            If names.Count = 1 Then Return ValueAt(visibleIndex, names(0))
            Dim a(names.Count - 1) As Object
            For i As Integer = 0 To names.Count - 1
                a(i) = ValueAt(visibleIndex, names(i))
            Next
            Return a
        End Function

        Public Function GetSelectedFieldValues(ParamArray fieldNames As String()) As List(Of Object)
            Dim l As New List(Of Object)()
            For Each i As Integer In SelectedRows
                l.Add(GetRowValues(i, fieldNames))
            Next
            Return l
        End Function

        Public Function FindVisibleIndexByKeyValue(keyValue As Object) As Integer
            If KeyFieldName = "" OrElse keyValue Is Nothing Then Return -1
            Dim s As String = Convert.ToString(keyValue, CultureInfo.InvariantCulture)
            For i As Integer = 0 To VisibleRowCount - 1
                Dim v As Object = ValueAt(i, KeyFieldName)
                If Object.Equals(v, keyValue) OrElse Convert.ToString(v, CultureInfo.InvariantCulture) = s Then Return i
            Next
            Return -1
        End Function

        Public Overrides Sub DataBind()
            ' Focus and selection follow their rows by key across a rebinding.
            Dim focusedKey As Object = Nothing
            Dim selectedKeys As New List(Of Object)()
            If KeyFieldName <> "" Then
                focusedKey = ValueAt(CInt(If(ViewState("FocusedRowIndex"), -1)), KeyFieldName)
                For Each i As Integer In SelectedRows
                    selectedKeys.Add(ValueAt(i, KeyFieldName))
                Next
            End If
            OnDataBinding(EventArgs.Empty)
            BindRows()
            If KeyFieldName <> "" Then
                Dim fi As Integer = If(focusedKey Is Nothing, -1, FindVisibleIndexByKeyValue(focusedKey))
                If fi >= 0 Then ViewState("FocusedRowIndex") = fi
                Dim sel As New List(Of Integer)()
                For Each k As Object In selectedKeys
                    Dim i As Integer = FindVisibleIndexByKeyValue(k)
                    If i >= 0 Then sel.Add(i)
                Next
                sel.Sort()
                SelectedRows = sel
            Else
                Dim sel As List(Of Integer) = SelectedRows
                sel.RemoveAll(Function(i) i >= VisibleRowCount)
                SelectedRows = sel
            End If
            FixFocus()
            If PageIndex * PageSizeOrAll >= Math.Max(VisibleRowCount, 1) Then PageIndex = 0
        End Sub

        Private Sub BindRows()
            Dim src As IEnumerable = Nothing
            Dim ds As Object = DataSource
            If TypeOf ds Is DataSet Then
                Dim dset As DataSet = DirectCast(ds, DataSet)
                ds = If(DataMember <> "" AndAlso dset.Tables.Contains(DataMember), dset.Tables(DataMember), If(dset.Tables.Count > 0, dset.Tables(0), Nothing))
            End If
            If TypeOf ds Is IListSource Then
                src = DirectCast(ds, IListSource).GetList()
            Else
                src = TryCast(ds, IEnumerable)
            End If
            Dim fieldList As New List(Of String)()
            Dim props As PropertyDescriptorCollection = Nothing
            If TypeOf src Is ITypedList Then
                props = DirectCast(src, ITypedList).GetItemProperties(Nothing)
            End If
            Dim rows As New List(Of Object)()
            If src IsNot Nothing Then
                For Each item As Object In src
                    If props Is Nothing Then props = TypeDescriptor.GetProperties(item)
                    Dim a(props.Count - 1) As Object
                    ' An empty field is kept as Nothing in the view state (Mono writes out each DBNull at
                    ' length); ValueAt gives it back as DBNull.
                    For k As Integer = 0 To props.Count - 1
                        Dim v As Object = props(k).GetValue(item)
                        If Not TypeOf v Is DBNull Then a(k) = v
                    Next
                    rows.Add(a)
                Next
            End If
            If props IsNot Nothing Then
                For Each p As PropertyDescriptor In props
                    fieldList.Add(p.Name)
                Next
            End If
            ' The filter row keeps the rows whose field contains each filter text (ignoring case).
            For Each f As DictionaryEntry In Filters
                Dim k As Integer = fieldList.FindIndex(Function(n) String.Equals(n, CStr(f.Key), StringComparison.OrdinalIgnoreCase))
                Dim t As String = CStr(f.Value)
                If k >= 0 AndAlso t <> "" Then rows.RemoveAll(Function(r) Convert.ToString(DirectCast(r, Object())(k), CultureInfo.CurrentCulture).IndexOf(t, StringComparison.CurrentCultureIgnoreCase) < 0)
            Next
            Me.Fields = fieldList.ToArray()
            Me.Rows = rows.ToArray()
        End Sub

        ''' <summary>The filter row's text of each field (Settings.ShowFilterRow).</summary>
        Private ReadOnly Property Filters As Hashtable
            Get
                If ViewState("Filters") Is Nothing Then ViewState("Filters") = New Hashtable(StringComparer.OrdinalIgnoreCase)
                Return CType(ViewState("Filters"), Hashtable)
            End Get
        End Property

        Private Sub FixFocus()
            Dim n As Integer = VisibleRowCount
            Dim f As Integer = CInt(If(ViewState("FocusedRowIndex"), -1))
            If n = 0 Then
                f = -1
            ElseIf f >= n Then
                f = n - 1
            ElseIf f < 0 AndAlso _behavior.AllowFocusedRow Then
                f = 0
            End If
            ViewState("FocusedRowIndex") = f
        End Sub

        ''' <summary>The focused row's visible index; -1 when none (or when AllowFocusedRow is off).</summary>
        Public Property FocusedRowIndex As Integer
            Get
                If Not _behavior.AllowFocusedRow Then Return -1
                Dim f As Integer = CInt(If(ViewState("FocusedRowIndex"), -1))
                If f >= VisibleRowCount Then Return -1
                Return f
            End Get
            Set(value As Integer)
                If value < -1 OrElse value >= VisibleRowCount Then value = -1
                ViewState("FocusedRowIndex") = value
                If value >= 0 AndAlso PageSizeOrAll > 0 Then PageIndex = value \ PageSizeOrAll
            End Set
        End Property

        ''' <summary>
        ''' Selection is kept as visible indexes. DevExpress instead keeps selected rows by key
        ''' value. Here, only DataBind carries a selection across a change of rows, by looking up
        ''' each row's KeyFieldName value.
        ''' </summary>
        Friend Property SelectedRows As List(Of Integer)
            Get
                Return New List(Of Integer)(If(CType(ViewState("Selected"), Integer()), New Integer() {}))
            End Get
            Set(value As List(Of Integer))
                ViewState("Selected") = value.ToArray()
            End Set
        End Property

        Public Property PageIndex As Integer
            Get
                Return CInt(If(ViewState("PageIndex"), 0))
            End Get
            Set(value As Integer)
                ViewState("PageIndex") = Math.Max(value, 0)
            End Set
        End Property

        Public ReadOnly Property PageCount As Integer
            Get
                Dim ps As Integer = PageSizeOrAll
                If ps <= 0 Then Return 1
                Return Math.Max(1, CInt(Math.Ceiling(VisibleRowCount / ps)))
            End Get
        End Property

        ''' <summary>The rows on a page; 0 when all rows are shown.</summary>
        Private ReadOnly Property PageSizeOrAll As Integer
            Get
                If _pager.Mode = GridViewPagerMode.ShowAllRecords OrElse _pager.PageSize <= 0 Then Return 0
                Return _pager.PageSize
            End Get
        End Property

        Public ReadOnly Property EditingRowVisibleIndex As Integer
            Get
                Return CInt(If(ViewState("EditIndex"), -1))
            End Get
        End Property

        Public Sub StartEdit(visibleIndex As Integer)
            ViewState("EditIndex") = visibleIndex
        End Sub

        Public Sub CancelEdit()
            ViewState("EditIndex") = -1
        End Sub

        ' ---- postback ----------------------------------------------------------------------

        Private Function LoadPostData(postDataKey As String, postCollection As NameValueCollection) As Boolean Implements IPostBackDataHandler.LoadPostData
            _postValues = postCollection
            Dim changed As Boolean = False
            Dim fr As String = postCollection(UniqueID & "$FR")
            Dim n As Integer
            If fr IsNot Nothing AndAlso Integer.TryParse(fr, n) AndAlso _behavior.AllowFocusedRow Then
                If n >= -1 AndAlso n < VisibleRowCount AndAlso n <> CInt(If(ViewState("FocusedRowIndex"), -1)) Then
                    ViewState("FocusedRowIndex") = n
                    changed = True
                End If
            End If
            Dim sel As String = postCollection(UniqueID & "$SEL")
            If sel IsNot Nothing Then
                Dim l As New List(Of Integer)()
                For Each s As String In sel.Split(","c)
                    If Integer.TryParse(s.Trim(), n) AndAlso n >= 0 AndAlso n < VisibleRowCount AndAlso Not l.Contains(n) Then l.Add(n)
                Next
                l.Sort()
                SelectedRows = l
            End If
            ' The filter row's texts (Settings.ShowFilterRow) are posted as <UniqueID>$F$<FieldName>.
            For Each key As String In postCollection.AllKeys
                If key IsNot Nothing AndAlso key.StartsWith(UniqueID & "$F$") Then Filters(key.Substring(UniqueID.Length + 3)) = postCollection(key)
            Next
            Return changed
        End Function

        Private Sub RaisePostDataChangedEvent() Implements IPostBackDataHandler.RaisePostDataChangedEvent
            RaiseEvent FocusedRowChanged(Me, EventArgs.Empty)
        End Sub

        Public Sub RaisePostBackEvent(eventArgument As String) Implements IPostBackEventHandler.RaisePostBackEvent
            Dim arg As String = If(eventArgument, "")
            Dim n As Integer
            If arg.StartsWith("#PAGE:") AndAlso Integer.TryParse(arg.Substring(6), n) Then
                PageIndex = Math.Min(Math.Max(n, 0), PageCount - 1)
                If _behavior.AllowFocusedRow AndAlso VisibleRowCount > 0 AndAlso PageSizeOrAll > 0 Then ViewState("FocusedRowIndex") = Math.Min(PageIndex * PageSizeOrAll, VisibleRowCount - 1)
            ElseIf arg.StartsWith("#FOCUS:") AndAlso Integer.TryParse(arg.Substring(7), n) Then
                FocusedRowIndex = n
                RaiseEvent FocusedRowChanged(Me, EventArgs.Empty)
            ElseIf arg.StartsWith("#EDIT:") AndAlso Integer.TryParse(arg.Substring(6), n) Then
                If n >= 0 AndAlso n < VisibleRowCount Then StartEdit(n)
            ElseIf arg = "#FILTER" Then
                PageIndex = 0
            ElseIf arg = "#CANCEL" Then
                CancelEdit()
            ElseIf arg = "#UPDATE" Then
                UpdateEdit()
            Else
                ' CustomCallback arrives here through a full page postback. In DevExpress,
                ' PerformCallback sends a callback that re-renders only the grid, without posting
                ' the whole page.
                RaiseEvent CustomCallback(Me, New ASPxGridViewCustomCallbackEventArgs(arg))
            End If
        End Sub

        ''' <summary>Raises RowUpdating with the posted edit form values; unless cancelled, keeps them in the row.</summary>
        Public Sub UpdateEdit()
            Dim idx As Integer = EditingRowVisibleIndex
            If idx < 0 OrElse idx >= VisibleRowCount Then Return
            Dim e As New ASPxDataUpdatingEventArgs()
            If KeyFieldName <> "" Then e.Keys.Add(KeyFieldName, ValueAt(idx, KeyFieldName))
            For Each c As GridViewDataColumn In EditColumns()
                e.OldValues.Add(c.FieldName, ValueAt(idx, c.FieldName))
                Dim posted As String = If(_postValues IsNot Nothing, _postValues(UniqueID & "$E$" & c.FieldName), Nothing)
                If TypeOf c Is GridViewDataCheckColumn Then
                    e.NewValues.Add(c.FieldName, posted IsNot Nothing)
                Else
                    ' New values are the raw posted strings, or a Boolean for check columns.
                    ' DevExpress instead fills NewValues with the editors' typed values, such as a
                    ' DateTime from a date editor.
                    e.NewValues.Add(c.FieldName, If(posted, ""))
                End If
            Next
            RaiseEvent RowUpdating(Me, e)
            ' If the update is not cancelled, the values are written only into the grid's own row
            ' copy in view state, and editing ends. DevExpress instead passes an uncancelled
            ' update on to its data source.
            If Not e.Cancel Then
                Dim rows As Object() = Me.Rows
                Dim row As Object() = CType(rows(idx), Object())
                For Each key As String In e.NewValues.Keys
                    Dim k As Integer = FieldIndex(key)
                    If k >= 0 Then row(k) = e.NewValues(key)
                Next
                Me.Rows = rows
                CancelEdit()
            End If
        End Sub

        Private Iterator Function EditColumns() As IEnumerable(Of GridViewDataColumn)
            For Each c As GridViewColumn In VisibleColumns()
                Dim dc As GridViewDataColumn = TryCast(c, GridViewDataColumn)
                If dc IsNot Nothing AndAlso dc.FieldName <> "" AndAlso Not dc.ReadOnly Then Yield dc
            Next
        End Function

        Protected Overrides Sub OnPreRender(e As EventArgs)
            MyBase.OnPreRender(e)
            If Page IsNot Nothing Then Page.RegisterRequiresPostBack(Me)
        End Sub

        ' ---- rendering ---------------------------------------------------------------------

        ''' <summary>The visible columns in their order; one text column per field when none is declared.</summary>
        Friend Function VisibleColumns() As List(Of GridViewColumn)
            Dim l As New List(Of GridViewColumn)()
            If _columns.Count = 0 Then
                If AutoGenerateColumns Then
                    For Each f As String In Fields
                        l.Add(New GridViewDataTextColumn() With {.FieldName = f})
                    Next
                End If
                Return l
            End If
            For Each c As GridViewColumn In _columns
                If c.Visible Then l.Add(c)
            Next
            ' VisibleIndex orders the columns; -1 keeps the declared order at the end.
            Return l.Select(Function(c, i) New With {c, i}).OrderBy(Function(x) If(x.c.VisibleIndex < 0, Integer.MaxValue, x.c.VisibleIndex)).ThenBy(Function(x) x.i).Select(Function(x) x.c).ToList()
        End Function

        ''' <summary>A cell's text: formatted by the column, then CustomColumnDisplayText.</summary>
        Friend Function GetDisplayText(column As GridViewDataColumn, visibleIndex As Integer) As String
            Dim v As Object = ValueAt(visibleIndex, column.FieldName)
            Dim text As String = column.PropertiesEdit.Format(v)
            Dim e As New ASPxGridViewColumnDisplayTextEventArgs(Me, column, visibleIndex, v, text)
            RaiseEvent CustomColumnDisplayText(Me, e)
            Return If(e.DisplayText, "")
        End Function

        ''' <summary>The header texts and display texts of every row, for the exporter.</summary>
        Friend Function ExportTable(ByRef headers As List(Of String)) As List(Of List(Of String))
            Dim cols As New List(Of GridViewDataColumn)()
            For Each c As GridViewColumn In VisibleColumns()
                If TypeOf c Is GridViewDataColumn Then cols.Add(DirectCast(c, GridViewDataColumn))
            Next
            headers = cols.Select(Function(c) c.Caption).ToList()
            Dim rows As New List(Of List(Of String))()
            For i As Integer = 0 To VisibleRowCount - 1
                Dim r As New List(Of String)()
                For Each c As GridViewDataColumn In cols
                    r.Add(GetDisplayText(c, i))
                Next
                rows.Add(r)
            Next
            Return rows
        End Function

        Protected Overrides Sub RenderContents(writer As HtmlTextWriter)
            Dim obj As String = "window[" & JsString(ClientObjectName) & "]"
            Dim focused As Integer = FocusedRowIndex
            Dim selected As List(Of Integer) = SelectedRows
            writer.Write("<input type=""hidden"" name=""" & UniqueID & "$FR"" value=""" & focused & """ />")
            writer.Write("<input type=""hidden"" name=""" & UniqueID & "$SEL"" value=""" & String.Join(",", selected) & """ />")
            If _settings.ShowTitlePanel AndAlso _text.Title <> "" Then writer.Write("<div class=""dxgvTitle"">" & Encode(_text.Title) & "</div>")

            Dim cols As List(Of GridViewColumn) = VisibleColumns()
            Dim table As New Table()
            table.CssClass = "dxgvTable"
            table.CellPadding = 3
            table.CellSpacing = 0
            table.GridLines = _settings.GridLines
            table.BorderWidth = Unit.Pixel(1)
            table.Width = Unit.Percentage(100)
            table.Style("border-collapse") = "collapse"

            If _settings.ShowColumnHeaders Then
                Dim hr As New TableRow()
                hr.TableSection = TableRowSection.TableHeader
                For Each c As GridViewColumn In cols
                    Dim th As New TableHeaderCell()
                    th.Text = HttpUtility.HtmlEncode(c.Caption)
                    If Not c.Width.IsEmpty Then th.Width = c.Width
                    th.MergeStyle(c.HeaderStyle)
                    hr.Cells.Add(th)
                Next
                table.Rows.Add(hr)
            End If
            If _settings.ShowFilterRow Then
                ' Enter in a filter box posts back (#FILTER); the page's rebinding applies the texts.
                Dim fr As New TableRow()
                For Each c As GridViewColumn In cols
                    Dim fc As New TableCell()
                    If TypeOf c Is GridViewDataColumn Then
                        Dim fn As String = DirectCast(c, GridViewDataColumn).FieldName
                        fc.Text = "<input type=""text"" name=""" & HttpUtility.HtmlAttributeEncode(UniqueID & "$F$" & fn) & """ value=""" & HttpUtility.HtmlAttributeEncode(Convert.ToString(Filters(fn))) & """ style=""width:95%""" &
                                  " onkeydown=""" & HttpUtility.HtmlAttributeEncode("if(event.keyCode==13){__doPostBack(" & JsString(UniqueID) & ",'#FILTER');return false;}") & """ />"
                    End If
                    fr.Cells.Add(fc)
                Next
                table.Rows.Add(fr)
            End If

            Dim n As Integer = VisibleRowCount
            Dim ps As Integer = PageSizeOrAll
            Dim first As Integer = If(ps > 0, Math.Min(PageIndex, PageCount - 1) * ps, 0)
            Dim last As Integer = If(ps > 0, Math.Min(first + ps, n), n) - 1
            If n = 0 Then
                Dim er As New TableRow()
                Dim ec As New TableCell()
                ec.ColumnSpan = Math.Max(cols.Count, 1)
                ec.Text = HttpUtility.HtmlEncode(If(_text.EmptyDataRow <> "", _text.EmptyDataRow, "No data to display"))
                er.Cells.Add(ec)
                table.Rows.Add(er)
                RaiseEvent HtmlRowPrepared(Me, New ASPxGridViewTableRowEventArgs(Me, -1, GridViewRowType.EmptyDataRow, er))
            End If
            For i As Integer = first To last
                Dim tr As New TableRow()
                tr.Attributes("data-vi") = i.ToString()
                If i = EditingRowVisibleIndex Then
                    BuildEditRow(tr, cols, i)
                    table.Rows.Add(tr)
                    Continue For
                End If
                If _behavior.AllowFocusedRow Then
                    tr.Attributes("onclick") = obj & ".focusRow(" & i & ",event);"
                    tr.Style(HtmlTextWriterStyle.Cursor) = "pointer"
                End If
                If i = focused Then
                    tr.BackColor = System.Drawing.Color.FromArgb(&HFB, &HE3, &H9B)
                    tr.CssClass = "dxgvFocusedRow"
                ElseIf selected.Contains(i) Then
                    tr.BackColor = System.Drawing.Color.FromArgb(&HD6, &HE6, &HF7)
                End If
                For Each c As GridViewColumn In cols
                    Dim td As New TableCell()
                    td.MergeStyle(c.CellStyle)
                    If TypeOf c Is GridViewCommandColumn Then
                        Dim cc As GridViewCommandColumn = DirectCast(c, GridViewCommandColumn)
                        Dim html As String = ""
                        If cc.ShowSelectCheckbox Then
                            html &= "<input type=""checkbox"" data-sel=""" & i & """" & If(selected.Contains(i), " checked=""checked""", "") &
                                    " onclick=""" & HttpUtility.HtmlAttributeEncode(obj & ".selRow(" & i & ",this.checked);event.stopPropagation();") & """ />"
                        End If
                        If cc.EditButton.Visible Then
                            html &= " <a href=""#"" onclick=""" & HttpUtility.HtmlAttributeEncode("__doPostBack(" & JsString(UniqueID) & ",'#EDIT:" & i & "');return false;") & """>" &
                                    HttpUtility.HtmlEncode(If(cc.EditButton.Text <> "", cc.EditButton.Text, If(_text.CommandEdit <> "", _text.CommandEdit, "Edit"))) & "</a>"
                        End If
                        td.Text = html
                    ElseIf TypeOf c Is GridViewDataColumn Then
                        Dim dc As GridViewDataColumn = DirectCast(c, GridViewDataColumn)
                        Dim text As String = GetDisplayText(dc, i)
                        If TypeOf dc Is GridViewDataCheckColumn Then
                            Dim v As Object = ValueAt(i, dc.FieldName)
                            Dim b As Boolean = v IsNot Nothing AndAlso Not TypeOf v Is DBNull AndAlso CBool(v)
                            td.Text = "<input type=""checkbox"" disabled=""disabled""" & If(b, " checked=""checked""", "") & " />"
                        Else
                            td.Text = If(text = "", "&nbsp;", HttpUtility.HtmlEncode(text))
                        End If
                    End If
                    tr.Cells.Add(td)
                Next
                table.Rows.Add(tr)
                RaiseEvent HtmlRowPrepared(Me, New ASPxGridViewTableRowEventArgs(Me, i, GridViewRowType.Data, tr))
            Next
            table.RenderControl(writer)
            RenderPager(writer, n)
        End Sub

        Private Sub BuildEditRow(tr As TableRow, cols As List(Of GridViewColumn), i As Integer)
            For Each c As GridViewColumn In cols
                Dim td As New TableCell()
                If TypeOf c Is GridViewCommandColumn Then
                    td.Text = "<a href=""#"" onclick=""" & HttpUtility.HtmlAttributeEncode("__doPostBack(" & JsString(UniqueID) & ",'#UPDATE');return false;") & """>" &
                              HttpUtility.HtmlEncode(If(_text.CommandUpdate <> "", _text.CommandUpdate, "Update")) & "</a> " &
                              "<a href=""#"" onclick=""" & HttpUtility.HtmlAttributeEncode("__doPostBack(" & JsString(UniqueID) & ",'#CANCEL');return false;") & """>" &
                              HttpUtility.HtmlEncode(If(_text.CommandCancel <> "", _text.CommandCancel, "Cancel")) & "</a>"
                ElseIf TypeOf c Is GridViewDataColumn Then
                    Dim dc As GridViewDataColumn = DirectCast(c, GridViewDataColumn)
                    Dim v As Object = ValueAt(i, dc.FieldName)
                    If dc.ReadOnly OrElse dc.FieldName = "" Then
                        td.Text = HttpUtility.HtmlEncode(GetDisplayText(dc, i))
                    Else
                        Dim editor As ASPxEditBase = dc.CreateEditor()
                        Dim name As String = HttpUtility.HtmlAttributeEncode(UniqueID & "$E$" & dc.FieldName)
                        If TypeOf editor Is ASPxEdit AndAlso Not TypeOf editor Is ASPxListEdit AndAlso Not TypeOf editor Is ASPxCheckBox Then editor.Value = If(TypeOf v Is DBNull, Nothing, v)
                        If TypeOf editor Is ASPxCheckBox Then DirectCast(editor, ASPxCheckBox).Checked = v IsNot Nothing AndAlso Not TypeOf v Is DBNull AndAlso CBool(v)
                        RaiseEvent CellEditorInitialize(Me, New ASPxGridViewEditorEventArgs(Me, i, dc, editor, v))
                        If TypeOf editor Is ASPxListEdit Then
                            Dim combo As ASPxListEdit = DirectCast(editor, ASPxListEdit)
                            Dim cur As String = Convert.ToString(v, CultureInfo.CurrentCulture)
                            Dim html As New Text.StringBuilder("<select name=""" & name & """>")
                            Dim any As Boolean = False
                            For Each it As ListEditItem In combo.Items
                                Dim sel As Boolean = Not any AndAlso (it.ValueString = cur OrElse it.Text = cur)
                                any = any OrElse sel
                                html.Append("<option value=""" & HttpUtility.HtmlAttributeEncode(it.ValueString) & """" & If(sel, " selected=""selected""", "") & ">" & HttpUtility.HtmlEncode(it.Text) & "</option>")
                            Next
                            If Not any Then html.Append("<option value=""" & HttpUtility.HtmlAttributeEncode(cur) & """ selected=""selected"">" & HttpUtility.HtmlEncode(cur) & "</option>")
                            td.Text = html.Append("</select>").ToString()
                        ElseIf TypeOf editor Is ASPxCheckBox Then
                            td.Text = "<input type=""checkbox"" name=""" & name & """" & If(DirectCast(editor, ASPxCheckBox).Checked, " checked=""checked""", "") & " />"
                        Else
                            td.Text = "<input type=""text"" name=""" & name & """ value=""" & HttpUtility.HtmlAttributeEncode(DirectCast(editor, ASPxTextEdit).Text) & """ />"
                        End If
                    End If
                End If
                tr.Cells.Add(td)
            Next
        End Sub

        Private Sub RenderPager(writer As HtmlTextWriter, n As Integer)
            Dim ps As Integer = PageSizeOrAll
            If Not _pager.Visible OrElse ps <= 0 Then Return
            Dim pages As Integer = PageCount
            If pages <= 1 AndAlso Not _pager.AlwaysShowPager Then Return
            Dim page As Integer = Math.Min(PageIndex, pages - 1)
            Dim link As Func(Of Integer, String, String) =
                Function(p, t) "<a href=""#"" onclick=""" & HttpUtility.HtmlAttributeEncode("__doPostBack(" & JsString(UniqueID) & ",'#PAGE:" & p & "');return false;") & """>" & HttpUtility.HtmlEncode(t) & "</a>"
            writer.Write("<div class=""dxgvPager"">")
            If _pager.Summary.Visible Then
                Dim fmt As String = If(_pager.Summary.Text <> "", _pager.Summary.Text, "Page {0} of {1} ({2} items)")
                writer.Write("<span class=""dxgvSummary"">" & HttpUtility.HtmlEncode(String.Format(CultureInfo.CurrentCulture, fmt, page + 1, pages, n)) & "</span> ")
            End If
            Dim prevText As String = If(_pager.PrevPageButton.Text <> "", _pager.PrevPageButton.Text, "Prev")
            Dim nextText As String = If(_pager.NextPageButton.Text <> "", _pager.NextPageButton.Text, "Next")
            writer.Write(If(page > 0, link(page - 1, prevText), HttpUtility.HtmlEncode(prevText)) & " ")
            For p As Integer = 0 To pages - 1
                writer.Write(If(p = page, "<b>" & (p + 1) & "</b>", link(p, (p + 1).ToString())) & " ")
            Next
            writer.Write(If(page < pages - 1, link(page + 1, nextText), HttpUtility.HtmlEncode(nextText)))
            writer.Write("</div>")
        End Sub

        Protected Overrides Function ClientObjectScript() As String
            Dim onServer As Boolean = _behavior.ProcessFocusedRowChangedOnServer
            Return "(function(o){" &
                "o.f=function(n){return dxs.byName(o.uid+'$'+n);};" &
                "o.GetFocusedRowIndex=function(){return parseInt(o.f('FR').value,10);};" &
                "o.focusRow=function(i,ev){var old=o.GetFocusedRowIndex();o.f('FR').value=i;" &
                "var rs=o.GetMainElement().querySelectorAll('tr[data-vi]');for(var k=0;k<rs.length;k++){var r=rs[k];var on=r.getAttribute('data-vi')==String(i);r.style.backgroundColor=on?'#fbe39b':'';}" &
                "o.raise(" & JsString(ClientSideEvents.RowClick) & ",{visibleIndex:i},false);" &
                "if(old!=i&&o.raise(" & JsString(ClientSideEvents.FocusedRowChanged) & ",null," & If(onServer, "true", "false") & "))__doPostBack(o.uid,'#FOCUS:'+i);};" &
                "o.SetFocusedRowIndex=function(i){o.focusRow(i);};" &
                "o.sel=function(){var v=o.f('SEL').value;return v?v.split(','):[];};" &
                "o.selRow=function(i,on){var a=o.sel(),s=String(i),p=a.indexOf(s);if(on&&p<0)a.push(s);if(!on&&p>=0)a.splice(p,1);o.f('SEL').value=a.join(',');" &
                "o.raise(" & JsString(ClientSideEvents.SelectionChanged) & ",{visibleIndex:i,isSelected:on},false);};" &
                "o.SelectRowOnPage=function(i){o.selRow(i,true);};o.UnselectRowOnPage=function(i){o.selRow(i,false);};" &
                "o.GetSelectedRowCount=function(){return o.sel().length;};" &
                "o.UnselectAllRowsOnPage=function(){o.f('SEL').value='';};" &
                "o.GotoPage=function(p){__doPostBack(o.uid,'#PAGE:'+p);};" &
                "o.GetVisibleRowsOnPage=function(){return o.GetMainElement().querySelectorAll('tr[data-vi]').length;};" &
                "o.rv=" & PageRowValuesScript() & ";" &
                "o.GetRowValues=function(i,f,cb){var r=o.rv[i]||{};var n=String(f).split(';');var v=n.length==1?r[n[0].toLowerCase()]:n.map(function(x){return r[x.toLowerCase()];});if(cb)setTimeout(function(){cb(v);},0);};" &
                "return o;})(" & MyBase.ClientObjectScript() & ")"
        End Function

        ''' <summary>The field values of the rows on the current page, for the client GetRowValues(index, fields, callback).</summary>
        Private Function PageRowValuesScript() As String
            ' Only rows on the current page are written out, and byte array fields are skipped.
            ' The client GetRowValues therefore gives undefined for any other row or field.
            ' DevExpress instead fetches values for any visible index from the server by callback.
            Dim n As Integer = VisibleRowCount
            Dim ps As Integer = PageSizeOrAll
            Dim first As Integer = If(ps > 0, Math.Max(Math.Min(PageIndex, PageCount - 1), 0) * ps, 0)
            Dim last As Integer = If(ps > 0, Math.Min(first + ps, n), n) - 1
            Dim sb As New Text.StringBuilder("{")
            For i As Integer = first To last
                sb.Append(i).Append(":{")
                For Each f As String In Fields
                    Dim v As Object = ValueAt(i, f)
                    If TypeOf v Is Byte() Then Continue For
                    sb.Append(JsString(f.ToLowerInvariant())).Append(":").Append(JsValue(v)).Append(",")
                Next
                sb.Append("},")
            Next
            Return sb.Append("}").ToString()
        End Function
    End Class
End Namespace
