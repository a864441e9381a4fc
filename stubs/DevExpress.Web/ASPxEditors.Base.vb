' Stands in for the base editors of DevExpress.Web.ASPxEditors (ASPxEditBase, ASPxEdit,
' ASPxTextEdit), the list items of the list editors (ListEditItem, ListEditItemCollection)
' and the edit buttons. An editor posts its value in a form field named
' by its UniqueID and keeps it in view state between requests.
Imports System.Collections.ObjectModel
Imports System.Globalization
Imports DevExpress.Web.ASPxClasses

Namespace DevExpress.Web.ASPxEditors

    Public MustInherit Class ASPxEditBase
        Inherits ASPxWebControl
        Protected Sub New()
            MyBase.New(HtmlTextWriterTag.Span)
        End Sub
        Protected Sub New(tag As HtmlTextWriterTag)
            MyBase.New(tag)
        End Sub
        Public MustOverride Property Value As Object
    End Class

    ''' <summary>An editor with a value posted back in the form field named by its UniqueID.</summary>
    Public MustInherit Class ASPxEdit
        Inherits ASPxEditBase
        Implements IPostBackDataHandler

        Protected Sub New()
            MyBase.New(HtmlTextWriterTag.Input)
        End Sub
        Protected Sub New(tag As HtmlTextWriterTag)
            MyBase.New(tag)
        End Sub

        Public Event ValueChanged As EventHandler

        Public Property AutoPostBack As Boolean
            Get
                Return CBool(If(ViewState("AutoPostBack"), False))
            End Get
            Set(value As Boolean)
                ViewState("AutoPostBack") = value
            End Set
        End Property

        Public Property [ReadOnly] As Boolean
            Get
                Return CBool(If(ViewState("ReadOnly"), False))
            End Get
            Set(value As Boolean)
                ViewState("ReadOnly") = value
            End Set
        End Property

        Public Property NullText As String
            Get
                Return CStr(If(ViewState("NullText"), ""))
            End Get
            Set(value As String)
                ViewState("NullText") = value
            End Set
        End Property

        Public Overrides Property Value As Object
            Get
                Return ViewState("Value")
            End Get
            Set(value As Object)
                ViewState("Value") = value
            End Set
        End Property

        ''' <summary>Takes the posted text; returns True when the value changed.</summary>
        Protected MustOverride Function LoadPostedText(posted As String) As Boolean

        Protected Overridable Function LoadPostData(postDataKey As String, postCollection As Specialized.NameValueCollection) As Boolean Implements IPostBackDataHandler.LoadPostData
            If Not IsEnabled OrElse [ReadOnly] Then Return False
            Dim posted As String = postCollection(UniqueID)
            If posted Is Nothing Then Return False
            Return LoadPostedText(posted)
        End Function

        Protected Overridable Sub RaisePostDataChangedEvent() Implements IPostBackDataHandler.RaisePostDataChangedEvent
            OnValueChanged(EventArgs.Empty)
        End Sub

        Protected Overridable Sub OnValueChanged(e As EventArgs)
            RaiseEvent ValueChanged(Me, e)
        End Sub

        ''' <summary>The onchange script: client handler, then a postback when AutoPostBack is set.</summary>
        Protected Function ChangeScript(clientEvent As String) As String
            Dim call1 As String = ClientEventCall(clientEvent, AutoPostBack)
            Dim post As String = If(Page IsNot Nothing, Page.ClientScript.GetPostBackEventReference(Me, ""), "")
            If call1 <> "" Then Return "if(" & call1 & "){" & post & "}"
            If AutoPostBack Then Return "setTimeout(function(){" & post & "},0)"
            Return ""
        End Function

        Protected Overrides Sub OnPreRender(e As EventArgs)
            MyBase.OnPreRender(e)
            If Page IsNot Nothing Then Page.RegisterRequiresPostBack(Me)
        End Sub
    End Class

    ''' <summary>An editor showing its value as text in an input element.</summary>
    Public MustInherit Class ASPxTextEdit
        Inherits ASPxEdit

        Public Property DisplayFormatString As String
            Get
                Return CStr(If(ViewState("DisplayFormatString"), ""))
            End Get
            Set(value As String)
                ViewState("DisplayFormatString") = value
            End Set
        End Property

        Public Property MaxLength As Integer
            Get
                Return CInt(If(ViewState("MaxLength"), 0))
            End Get
            Set(value As Integer)
                ViewState("MaxLength") = value
            End Set
        End Property

        Public Overridable Property Text As String
            Get
                Dim v As Object = Value
                If v Is Nothing OrElse TypeOf v Is DBNull Then Return ""
                Return Convert.ToString(v)
            End Get
            Set(value As String)
                Me.Value = value
            End Set
        End Property

        Protected Overridable ReadOnly Property InputType As String
            Get
                Return "text"
            End Get
        End Property

        Protected Overrides Function LoadPostedText(posted As String) As Boolean
            Dim old As String = Text
            Text = posted
            Return old <> Text
        End Function

        Protected Overrides Sub AddAttributesToRender(writer As HtmlTextWriter)
            MyBase.AddAttributesToRender(writer)
            writer.AddAttribute(HtmlTextWriterAttribute.Type, InputType)
            writer.AddAttribute(HtmlTextWriterAttribute.Name, UniqueID)
            If InputType <> "password" Then writer.AddAttribute(HtmlTextWriterAttribute.Value, Text)
            If MaxLength > 0 Then writer.AddAttribute(HtmlTextWriterAttribute.Maxlength, MaxLength.ToString())
            If [ReadOnly] Then writer.AddAttribute(HtmlTextWriterAttribute.ReadOnly, "readonly")
            If NullText <> "" Then writer.AddAttribute("placeholder", NullText)
            Dim s As String = ChangeScript("ValueChanged")
            If s <> "" Then writer.AddAttribute(HtmlTextWriterAttribute.Onchange, s)
        End Sub
    End Class

    ''' <summary>An item of a list editor: a text and a value.</summary>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class ListEditItem
        Public Sub New()
        End Sub
        Public Sub New(text As String)
            Me.Text = text
        End Sub
        Public Sub New(text As String, value As Object)
            Me.Text = text
            Me.Value = value
        End Sub
        Public Sub New(text As String, value As Object, imageUrl As String)
            Me.New(text, value)
            Me.ImageUrl = imageUrl
        End Sub
        Private _text As String
        Public Property Text As String
            Get
                If _text Is Nothing AndAlso _value IsNot Nothing Then Return Convert.ToString(_value)
                Return If(_text, "")
            End Get
            Set(value As String)
                _text = value
            End Set
        End Property
        Private _value As Object
        <TypeConverter(GetType(StringConverter))>
        Public Property Value As Object
            Get
                If _value Is Nothing Then Return _text
                Return _value
            End Get
            Set(value As Object)
                _value = value
            End Set
        End Property
        Public Property ImageUrl As String = ""
        Public Property Selected As Boolean
        Public Property Index As Integer = -1
        ''' <summary>The value as posted in the form (text of the value).</summary>
        Friend ReadOnly Property ValueString As String
            Get
                Dim v As Object = Value
                If v Is Nothing OrElse TypeOf v Is DBNull Then Return ""
                Return Convert.ToString(v, CultureInfo.CurrentCulture)
            End Get
        End Property
        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    Public Class ListEditItemCollection
        Inherits Collection(Of ListEditItem)

        Protected Overrides Sub InsertItem(index As Integer, item As ListEditItem)
            MyBase.InsertItem(index, item)
            Renumber()
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            Renumber()
        End Sub
        Private Sub Renumber()
            For i As Integer = 0 To Count - 1
                Items(i).Index = i
            Next
        End Sub

        Public Overloads Function Add(text As String) As ListEditItem
            Dim it As New ListEditItem(text)
            MyBase.Add(it)
            Return it
        End Function
        Public Overloads Function Add(text As String, value As Object) As ListEditItem
            Dim it As New ListEditItem(text, value)
            MyBase.Add(it)
            Return it
        End Function
        Public Overloads Function Add(text As String, value As Object, imageUrl As String) As ListEditItem
            Dim it As New ListEditItem(text, value, imageUrl)
            MyBase.Add(it)
            Return it
        End Function
        Public Sub AddRange(items As ICollection)
            For Each it As ListEditItem In items
                MyBase.Add(it)
            Next
        End Sub
        Public Function FindByValue(value As Object) As ListEditItem
            Dim i As Integer = IndexOfValue(value)
            Return If(i >= 0, Items(i), Nothing)
        End Function
        Public Function IndexOfValue(value As Object) As Integer
            If value Is Nothing Then Return -1
            Dim s As String = Convert.ToString(value, CultureInfo.CurrentCulture)
            For i As Integer = 0 To Count - 1
                If Object.Equals(Items(i).Value, value) OrElse Items(i).ValueString = s Then Return i
            Next
            Return -1
        End Function
        Public Function IndexOfText(text As String) As Integer
            For i As Integer = 0 To Count - 1
                If Items(i).Text = text Then Return i
            Next
            Return -1
        End Function

        ''' <summary>Texts and values, for view state.</summary>
        Friend Function SaveState() As Object
            Dim a(Count - 1) As Object
            For i As Integer = 0 To Count - 1
                Dim it As ListEditItem = Items(i)
                a(i) = New Triplet(it.Text, it.Value, it.ImageUrl)
            Next
            Return a
        End Function
        Friend Sub LoadState(state As Object)
            Dim a As Object() = TryCast(state, Object())
            If a Is Nothing Then Return
            Clear()
            For Each o As Object In a
                Dim t As Triplet = CType(o, Triplet)
                Add(CStr(t.First), t.Second, CStr(t.Third))
            Next
        End Sub
    End Class

    ''' <summary>A button of an ASPxButtonEdit.</summary>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class EditButton
        Public Property Text As String = ""
        Public Property Visible As Boolean = True
        Public Property Enabled As Boolean = True
        Public Property ImageUrl As String = ""
        ''' <summary>
        ''' Kind is a free string in this stub, whereas the DevExpress edit button takes a
        ''' ButtonKind enumeration value.
        ''' </summary>
        Public Property Kind As String = ""
        Public Property Width As Unit = Unit.Empty
        Public Property ToolTip As String = ""
    End Class

    Public Class EditButtonCollection
        Inherits Collection(Of EditButton)
    End Class
End Namespace
