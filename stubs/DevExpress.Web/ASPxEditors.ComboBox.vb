' Stands in for DevExpress.Web.ASPxEditors.ASPxComboBox: a list editor whose
' items carry a text and a value. It renders a <select> named by its UniqueID whose options post
' the item's value (as text); with DropDownStyle="DropDown" it renders a text input with a
' datalist, and a posted text that matches no item stays as free text. Items and the selection
' are kept in view state.
Imports System.Globalization
Imports DevExpress.Web.ASPxClasses

Namespace DevExpress.Web.ASPxEditors

    Public Enum DropDownStyle
        DropDownList
        DropDown
    End Enum

    Public MustInherit Class ASPxListEdit
        Inherits ASPxEdit

        Private ReadOnly _items As New ListEditItemCollection()

        Protected Sub New()
            MyBase.New(HtmlTextWriterTag.Select)
        End Sub

        <PersistenceMode(PersistenceMode.InnerProperty), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Items As ListEditItemCollection
            Get
                Return _items
            End Get
        End Property

        <TypeConverter(GetType(TypeNameConverter))>
        Public Property ValueType As Type

        Public Property TextField As String = ""
        Public Property ValueField As String = ""
        Public Property DataSource As Object

        Public Event SelectedIndexChanged As EventHandler

        Public Property SelectedIndex As Integer
            Get
                Dim i As Integer = CInt(If(ViewState("SelectedIndex"), -1))
                If i >= _items.Count Then Return -1
                Return i
            End Get
            Set(value As Integer)
                If value < -1 Then value = -1 ' may come before the items (SelectedIndex="0" in markup); the getter checks the range
                ViewState("SelectedIndex") = value
                ViewState("FreeText") = Nothing
            End Set
        End Property

        Public Property SelectedItem As ListEditItem
            Get
                Dim i As Integer = SelectedIndex
                Return If(i >= 0, _items(i), Nothing)
            End Get
            Set(value As ListEditItem)
                SelectedIndex = If(value Is Nothing, -1, _items.IndexOf(value))
            End Set
        End Property

        ''' <summary>The selected item's value (converted to ValueType when one is given).</summary>
        Public Overrides Property Value As Object
            Get
                Dim it As ListEditItem = SelectedItem
                If it Is Nothing Then
                    Dim free As String = CStr(ViewState("FreeText"))
                    If free IsNot Nothing Then Return ConvertValue(free)
                    Return Nothing
                End If
                Return ConvertValue(it.Value)
            End Get
            Set(value As Object)
                SelectedIndex = _items.IndexOfValue(value)
            End Set
        End Property

        Private Function ConvertValue(v As Object) As Object
            If v Is Nothing OrElse ValueType Is Nothing OrElse ValueType Is GetType(Object) Then Return v
            If ValueType.IsInstanceOfType(v) Then Return v
            Try
                Return Convert.ChangeType(v, ValueType, CultureInfo.CurrentCulture)
            Catch ex As Exception
                Return v
            End Try
        End Function

        Public Overridable Property Text As String
            Get
                Dim it As ListEditItem = SelectedItem
                If it IsNot Nothing Then Return it.Text
                Return If(CStr(ViewState("FreeText")), "")
            End Get
            Set(value As String)
                Dim i As Integer = _items.IndexOfText(value)
                SelectedIndex = i
                If i < 0 AndAlso Not String.IsNullOrEmpty(value) AndAlso AllowsFreeText Then ViewState("FreeText") = value
            End Set
        End Property

        Protected Overridable ReadOnly Property AllowsFreeText As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides Sub DataBind()
            MyBase.DataBind()
            If DataSource Is Nothing Then Return
            _items.Clear()
            Dim src As IEnumerable = Nothing
            If TypeOf DataSource Is IListSource Then
                src = DirectCast(DataSource, IListSource).GetList()
            Else
                src = TryCast(DataSource, IEnumerable)
            End If
            If src Is Nothing Then Return
            For Each row As Object In src
                Dim props As PropertyDescriptorCollection = TypeDescriptor.GetProperties(row)
                Dim v As Object = If(ValueField <> "" AndAlso props.Find(ValueField, True) IsNot Nothing, props.Find(ValueField, True).GetValue(row), row)
                Dim t As Object = If(TextField <> "" AndAlso props.Find(TextField, True) IsNot Nothing, props.Find(TextField, True).GetValue(row), v)
                _items.Add(Convert.ToString(t), v)
            Next
        End Sub

        Protected Overrides Function LoadPostedText(posted As String) As Boolean
            Dim old As Integer = SelectedIndex
            Dim oldText As String = Text
            Dim i As Integer = -1
            For k As Integer = 0 To _items.Count - 1
                If _items(k).ValueString = posted Then i = k : Exit For
            Next
            If i < 0 Then i = _items.IndexOfText(posted)
            SelectedIndex = i
            If i < 0 AndAlso AllowsFreeText AndAlso posted <> "" Then ViewState("FreeText") = posted
            Return old <> SelectedIndex OrElse oldText <> Text
        End Function

        Protected Overrides Sub OnValueChanged(e As EventArgs)
            MyBase.OnValueChanged(e)
            RaiseEvent SelectedIndexChanged(Me, e)
        End Sub

        Protected Overrides Function SaveViewState() As Object
            Return New Pair(MyBase.SaveViewState(), _items.SaveState())
        End Function

        Protected Overrides Sub LoadViewState(savedState As Object)
            Dim p As Pair = TryCast(savedState, Pair)
            If p Is Nothing Then
                MyBase.LoadViewState(savedState)
                Return
            End If
            MyBase.LoadViewState(p.First)
            If p.Second IsNot Nothing Then _items.LoadState(p.Second)
        End Sub

        Protected Overrides Sub AddAttributesToRender(writer As HtmlTextWriter)
            MyBase.AddAttributesToRender(writer)
            writer.AddAttribute(HtmlTextWriterAttribute.Name, UniqueID)
            If [ReadOnly] Then writer.AddAttribute(HtmlTextWriterAttribute.Disabled, "disabled")
            Dim s As String = ChangeScript("SelectedIndexChanged")
            If s = "" Then s = ChangeScript("ValueChanged")
            If s <> "" Then writer.AddAttribute(HtmlTextWriterAttribute.Onchange, s)
        End Sub

        ''' <summary>
        ''' Options are written as a native select element in this stub, unlike DevExpress, whose
        ''' combo box renders its own input and scripted drop-down list instead of a select.
        ''' </summary>
        Protected Overrides Sub RenderContents(writer As HtmlTextWriter)
            Dim sel As Integer = SelectedIndex
            If sel < 0 Then writer.Write("<option value="""" selected=""selected""></option>")
            For i As Integer = 0 To _items.Count - 1
                writer.Write("<option value=""" & HttpUtility.HtmlAttributeEncode(_items(i).ValueString) & """" &
                             If(i = sel, " selected=""selected""", "") & ">" & HttpUtility.HtmlEncode(_items(i).Text) & "</option>")
            Next
        End Sub
    End Class

    Public Class ASPxComboBox
        Inherits ASPxListEdit

        Public Property DropDownStyle As DropDownStyle
            Get
                Return CType(If(ViewState("DropDownStyle"), DropDownStyle.DropDownList), DropDownStyle)
            End Get
            Set(value As DropDownStyle)
                ViewState("DropDownStyle") = value
            End Set
        End Property

        Protected Overrides ReadOnly Property AllowsFreeText As Boolean
            Get
                Return DropDownStyle = DropDownStyle.DropDown
            End Get
        End Property

        Public Overrides Sub RenderControl(writer As HtmlTextWriter)
            If Not Visible Then Return
            If DropDownStyle = DropDownStyle.DropDown Then
                ' An editable combo: a text input whose suggestions are the item texts.
                Dim listId As String = ClientID & "_L"
                writer.AddAttribute(HtmlTextWriterAttribute.Id, ClientID)
                writer.AddAttribute(HtmlTextWriterAttribute.Type, "text")
                writer.AddAttribute(HtmlTextWriterAttribute.Name, UniqueID)
                writer.AddAttribute(HtmlTextWriterAttribute.Value, Text)
                writer.AddAttribute("list", listId)
                If Not IsEnabled Then writer.AddAttribute(HtmlTextWriterAttribute.Disabled, "disabled")
                If [ReadOnly] Then writer.AddAttribute(HtmlTextWriterAttribute.ReadOnly, "readonly")
                If Not Width.IsEmpty Then writer.AddStyleAttribute(HtmlTextWriterStyle.Width, Width.ToString())
                Dim s As String = ChangeScript("SelectedIndexChanged")
                If s <> "" Then writer.AddAttribute(HtmlTextWriterAttribute.Onchange, s)
                writer.RenderBeginTag(HtmlTextWriterTag.Input)
                writer.RenderEndTag()
                ' Suggestions come from a browser datalist, which the browser filters and shows
                ' itself, unlike DevExpress, which shows its own scripted drop-down list for an
                ' editable combo box.
                writer.Write("<datalist id=""" & listId & """>")
                For Each it As ListEditItem In Items
                    writer.Write("<option value=""" & HttpUtility.HtmlAttributeEncode(it.Text) & """></option>")
                Next
                writer.Write("</datalist>")
                RenderClientObject(writer)
            Else
                MyBase.RenderControl(writer)
            End If
        End Sub
    End Class
End Namespace
