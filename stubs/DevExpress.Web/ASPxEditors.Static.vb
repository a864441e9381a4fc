' Stands in for the static editors and the button of DevExpress.Web.ASPxEditors: ASPxLabel,
' ASPxImage, ASPxBinaryImage, ASPxHyperLink and ASPxButton. A button renders a submit input
' named by its UniqueID; posting that name (as a browser does on click) raises Click.
Imports DevExpress.Web.ASPxClasses

Namespace DevExpress.Web.ASPxEditors

    Public MustInherit Class ASPxStaticEdit
        Inherits ASPxEditBase
        Protected Sub New(tag As HtmlTextWriterTag)
            MyBase.New(tag)
        End Sub
    End Class

    Public Class ASPxLabel
        Inherits ASPxStaticEdit
        Public Sub New()
            MyBase.New(HtmlTextWriterTag.Span)
        End Sub
        Public Property Text As String
            Get
                Return CStr(If(ViewState("Text"), ""))
            End Get
            Set(value As String)
                ViewState("Text") = value
            End Set
        End Property
        Public Overrides Property Value As Object
            Get
                Return Text
            End Get
            Set(value As Object)
                Text = If(value Is Nothing, "", Convert.ToString(value))
            End Set
        End Property
        ''' <summary>
        ''' Wrap is stored but never read, so the label always renders with normal wrapping in this
        ''' stub, unlike DevExpress, where False keeps the text on one line.
        ''' </summary>
        Public Property Wrap As Boolean = True
        Protected Overrides Sub RenderContents(writer As HtmlTextWriter)
            writer.Write(Encode(Text))
        End Sub
    End Class

    Public Class ASPxImage
        Inherits ASPxStaticEdit
        Public Sub New()
            MyBase.New(HtmlTextWriterTag.Img)
        End Sub
        Public Property ImageUrl As String
            Get
                Return CStr(If(ViewState("ImageUrl"), ""))
            End Get
            Set(value As String)
                ViewState("ImageUrl") = value
            End Set
        End Property
        Public Overrides Property Value As Object
            Get
                Return ImageUrl
            End Get
            Set(value As Object)
                ImageUrl = If(value Is Nothing, "", Convert.ToString(value))
            End Set
        End Property
        Public Property AlternateText As String = ""
        Public Property ImageAlign As ImageAlign = ImageAlign.NotSet
        Protected Overrides Sub AddAttributesToRender(writer As HtmlTextWriter)
            MyBase.AddAttributesToRender(writer)
            If ImageUrl <> "" Then writer.AddAttribute(HtmlTextWriterAttribute.Src, ResolveClientUrl(ImageUrl))
            writer.AddAttribute(HtmlTextWriterAttribute.Alt, AlternateText)
        End Sub
        Protected Overrides Function ClientObjectScript() As String
            Return "(function(o){o.SetImageUrl=function(u){var e=o.GetMainElement();if(e)e.src=u;};return o;})(" & MyBase.ClientObjectScript() & ")"
        End Function
    End Class

    ''' <summary>An image whose bytes are given by the code; rendered as a data: URL.</summary>
    Public Class ASPxBinaryImage
        Inherits ASPxStaticEdit
        Public Sub New()
            MyBase.New(HtmlTextWriterTag.Img)
        End Sub
        Public Property ContentBytes As Byte()
            Get
                Return CType(ViewState("ContentBytes"), Byte())
            End Get
            Set(value As Byte())
                ViewState("ContentBytes") = value
            End Set
        End Property
        Public Overrides Property Value As Object
            Get
                Return ContentBytes
            End Get
            Set(value As Object)
                ContentBytes = TryCast(value, Byte())
            End Set
        End Property
        Public Property AlternateText As String = ""
        Protected Overrides Sub AddAttributesToRender(writer As HtmlTextWriter)
            MyBase.AddAttributesToRender(writer)
            Dim b As Byte() = ContentBytes
            If b IsNot Nothing AndAlso b.Length > 0 Then writer.AddAttribute(HtmlTextWriterAttribute.Src, "data:image;base64," & Convert.ToBase64String(b))
            writer.AddAttribute(HtmlTextWriterAttribute.Alt, AlternateText)
        End Sub
    End Class

    Public Class ASPxHyperLink
        Inherits ASPxStaticEdit
        Public Sub New()
            MyBase.New(HtmlTextWriterTag.A)
        End Sub
        Public Property Text As String
            Get
                Return CStr(If(ViewState("Text"), ""))
            End Get
            Set(value As String)
                ViewState("Text") = value
            End Set
        End Property
        Public Property NavigateUrl As String
            Get
                Return CStr(If(ViewState("NavigateUrl"), ""))
            End Get
            Set(value As String)
                ViewState("NavigateUrl") = value
            End Set
        End Property
        Public Property Target As String = ""
        Public Property ImageUrl As String = ""
        Public Overrides Property Value As Object
            Get
                Return NavigateUrl
            End Get
            Set(value As Object)
                NavigateUrl = If(value Is Nothing, "", Convert.ToString(value))
            End Set
        End Property
        Protected Overrides Sub AddAttributesToRender(writer As HtmlTextWriter)
            MyBase.AddAttributesToRender(writer)
            If NavigateUrl <> "" AndAlso IsEnabled Then writer.AddAttribute(HtmlTextWriterAttribute.Href, ResolveClientUrl(NavigateUrl))
            If Target <> "" Then writer.AddAttribute(HtmlTextWriterAttribute.Target, Target)
        End Sub
        Protected Overrides Sub RenderContents(writer As HtmlTextWriter)
            If ImageUrl <> "" Then
                writer.Write("<img src=""" & HttpUtility.HtmlAttributeEncode(ResolveClientUrl(ImageUrl)) & """ alt=""" & HttpUtility.HtmlAttributeEncode(Text) & """ />")
            Else
                writer.Write(Encode(Text))
            End If
        End Sub
    End Class

    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class ButtonImage
        Public Property Url As String = ""
        Public Property Width As Unit = Unit.Empty
        Public Property Height As Unit = Unit.Empty
        Public Overrides Function ToString() As String
            Return ""
        End Function
    End Class

    ''' <summary>A button: a submit input named by its UniqueID; a postback naming it raises Click.</summary>
    <DefaultEvent("Click")>
    Public Class ASPxButton
        Inherits ASPxWebControl
        Implements IPostBackEventHandler

        Private ReadOnly _image As New ButtonImage()

        Public Sub New()
            MyBase.New(HtmlTextWriterTag.Input)
        End Sub

        Public Event Click As EventHandler
        Public Event Command As CommandEventHandler

        Public Property Text As String
            Get
                Return CStr(If(ViewState("Text"), ""))
            End Get
            Set(value As String)
                ViewState("Text") = value
            End Set
        End Property

        Public Property AutoPostBack As Boolean
            Get
                Return CBool(If(ViewState("AutoPostBack"), True))
            End Get
            Set(value As Boolean)
                ViewState("AutoPostBack") = value
            End Set
        End Property

        ''' <summary>
        ''' UseSubmitBehavior is stored but never read, and the input type here depends only on
        ''' AutoPostBack, unlike DevExpress, where False makes the button post back through script
        ''' instead of a native submit.
        ''' </summary>
        Public Property UseSubmitBehavior As Boolean
            Get
                Return CBool(If(ViewState("UseSubmitBehavior"), True))
            End Get
            Set(value As Boolean)
                ViewState("UseSubmitBehavior") = value
            End Set
        End Property

        Public Property CommandName As String = ""
        Public Property CommandArgument As String = ""
        Public Property Wrap As Boolean = True

        ''' <summary>
        ''' Image is kept but never rendered, so its Url, Width and Height have no effect in this
        ''' stub, unlike DevExpress, which shows the image on the button.
        ''' </summary>
        <PersistenceMode(PersistenceMode.InnerProperty), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Image As ButtonImage
            Get
                Return _image
            End Get
        End Property

        Protected Overrides Sub AddAttributesToRender(writer As HtmlTextWriter)
            MyBase.AddAttributesToRender(writer)
            ' AutoPostBack gives the client Click handler's default e.processOnServer: a submit
            ' input when the click goes to the server, else a plain button that posts back only
            ' when the handler sets e.processOnServer = true.
            writer.AddAttribute(HtmlTextWriterAttribute.Type, If(AutoPostBack, "submit", "button"))
            writer.AddAttribute(HtmlTextWriterAttribute.Name, UniqueID)
            writer.AddAttribute(HtmlTextWriterAttribute.Value, Text)
            Dim clientCall As String = ClientEventCall("Click", AutoPostBack)
            If clientCall <> "" Then
                If AutoPostBack Then
                    writer.AddAttribute(HtmlTextWriterAttribute.Onclick, "return " & clientCall & ";")
                Else
                    writer.AddAttribute(HtmlTextWriterAttribute.Onclick, "if(" & clientCall & ")__doPostBack(" & JsString(UniqueID) & ",'');return false;")
                End If
            End If
        End Sub

        Public Sub RaisePostBackEvent(eventArgument As String) Implements IPostBackEventHandler.RaisePostBackEvent
            OnClick(EventArgs.Empty)
            RaiseEvent Command(Me, New CommandEventArgs(CommandName, CommandArgument))
        End Sub

        Protected Overridable Sub OnClick(e As EventArgs)
            RaiseEvent Click(Me, e)
        End Sub

        Protected Overrides Function ClientObjectScript() As String
            Return "(function(o){o.input=function(){return document.getElementById(" & JsString(ClientID) & ");};return o;})(" & MyBase.ClientObjectScript() & ")"
        End Function
    End Class
End Namespace
