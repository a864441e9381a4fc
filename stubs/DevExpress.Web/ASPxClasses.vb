' Stands in for DevExpress.Web.ASPxClasses: the base web control of the DevExpress ASP.NET
' controls, their client-side event settings, content controls, callback event
' arguments and the shared enums. The controls render plain HTML; the small client script below
' gives each one a client object (named by ClientInstanceName, else by ClientID) with the
' methods the pages' scripts call (PerformCallback, Show, Hide, SetEnabled, GetValue, ...).
'
' Postback convention (shared by every control of this assembly):
'   - a callback (ASPxCallbackPanel.Callback, ASPxCallback.Callback, ASPxGridView.CustomCallback)
'     and ASPxTimer.Tick are ordinary postbacks: __EVENTTARGET = the control's UniqueID,
'     __EVENTARGUMENT = the callback parameter (client: obj.PerformCallback(p) does
'     __doPostBack(uniqueId, p)).
'   - editors post their value in a form field named by their UniqueID.
Imports System.Text
Imports System.Globalization
Imports System.Collections.ObjectModel

Namespace DevExpress.Web.ASPxClasses

    ''' <summary>Client-side event handlers (JavaScript function texts) kept as properties.</summary>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class ClientSideEvents
        Private ReadOnly _handlers As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Public Function GetHandler(name As String) As String
            Dim s As String = Nothing
            If _handlers.TryGetValue(name, s) Then Return s
            Return ""
        End Function
        Private Sub SetHandler(name As String, v As String)
            _handlers(name) = v
        End Sub
        Public Property Init As String
            Get
                Return GetHandler("Init")
            End Get
            Set(v As String)
                SetHandler("Init", v)
            End Set
        End Property
        Public Property Click As String
            Get
                Return GetHandler("Click")
            End Get
            Set(v As String)
                SetHandler("Click", v)
            End Set
        End Property
        Public Property ValueChanged As String
            Get
                Return GetHandler("ValueChanged")
            End Get
            Set(v As String)
                SetHandler("ValueChanged", v)
            End Set
        End Property
        Public Property SelectedIndexChanged As String
            Get
                Return GetHandler("SelectedIndexChanged")
            End Get
            Set(v As String)
                SetHandler("SelectedIndexChanged", v)
            End Set
        End Property
        Public Property CheckedChanged As String
            Get
                Return GetHandler("CheckedChanged")
            End Get
            Set(v As String)
                SetHandler("CheckedChanged", v)
            End Set
        End Property
        Public Property ButtonClick As String
            Get
                Return GetHandler("ButtonClick")
            End Get
            Set(v As String)
                SetHandler("ButtonClick", v)
            End Set
        End Property
        Public Property Tick As String
            Get
                Return GetHandler("Tick")
            End Get
            Set(v As String)
                SetHandler("Tick", v)
            End Set
        End Property
        Public Property EndCallback As String
            Get
                Return GetHandler("EndCallback")
            End Get
            Set(v As String)
                SetHandler("EndCallback", v)
            End Set
        End Property
        Public Property CallbackComplete As String
            Get
                Return GetHandler("CallbackComplete")
            End Get
            Set(v As String)
                SetHandler("CallbackComplete", v)
            End Set
        End Property
        Public Property FocusedRowChanged As String
            Get
                Return GetHandler("FocusedRowChanged")
            End Get
            Set(v As String)
                SetHandler("FocusedRowChanged", v)
            End Set
        End Property
        Public Property RowClick As String
            Get
                Return GetHandler("RowClick")
            End Get
            Set(v As String)
                SetHandler("RowClick", v)
            End Set
        End Property
        Public Property RowDblClick As String
            Get
                Return GetHandler("RowDblClick")
            End Get
            Set(v As String)
                SetHandler("RowDblClick", v)
            End Set
        End Property
        Public Property SelectionChanged As String
            Get
                Return GetHandler("SelectionChanged")
            End Get
            Set(v As String)
                SetHandler("SelectionChanged", v)
            End Set
        End Property
        Public Property ItemClick As String
            Get
                Return GetHandler("ItemClick")
            End Get
            Set(v As String)
                SetHandler("ItemClick", v)
            End Set
        End Property
        Public Property PopUp As String
            Get
                Return GetHandler("PopUp")
            End Get
            Set(v As String)
                SetHandler("PopUp", v)
            End Set
        End Property
        Public Property Shown As String
            Get
                Return GetHandler("Shown")
            End Get
            Set(v As String)
                SetHandler("Shown", v)
            End Set
        End Property
        Public Property Closing As String
            Get
                Return GetHandler("Closing")
            End Get
            Set(v As String)
                SetHandler("Closing", v)
            End Set
        End Property
        Public Property ActiveTabChanged As String
            Get
                Return GetHandler("ActiveTabChanged")
            End Get
            Set(v As String)
                SetHandler("ActiveTabChanged", v)
            End Set
        End Property
        Public Overrides Function ToString() As String
            Return ""
        End Function
    End Class

    ''' <summary>The client script shared by all the controls.</summary>
    Friend Module DxScript
        ''' <summary>
        ''' Unlike DevExpress, where PerformCallback sends an asynchronous callback and only the
        ''' control's own content is updated, this client script does a full __doPostBack, so the
        ''' whole page is sent and rendered again and client state outside the control does not
        ''' survive.
        ''' </summary>
        Friend Const Library As String =
"var dxs=window.dxs||{};" &
"dxs.byName=function(n){var a=document.getElementsByName(n);return a.length?a[0]:null;};" &
"dxs.fn=function(t){if(!t)return null;try{return eval('('+t+')');}catch(x){return null;}};" &
"dxs.C=function(id,uid){this.id=id;this.uid=uid;};" &
"(function(p){" &
"p.GetMainElement=function(){return document.getElementById(this.id);};" &
"p.PerformCallback=function(a){__doPostBack(this.uid,a==null?'':String(a));};" &
"p.Refresh=function(){this.PerformCallback('');};" &
"p.Show=function(){var e=this.GetMainElement();if(e)e.style.display='';};" &
"p.Hide=function(){var e=this.GetMainElement();if(e)e.style.display='none';};" &
"p.SetVisible=function(v){if(v)this.Show();else this.Hide();};" &
"p.GetVisible=function(){var e=this.GetMainElement();return !!e&&e.style.display!='none';};" &
"p.IsVisible=p.GetVisible;" &
"p.input=function(){return dxs.byName(this.uid);};" &
"p.GetValue=function(){var e=this.input();return e?e.value:null;};" &
"p.SetValue=function(v){var e=this.input();if(e)e.value=v==null?'':v;};" &
"p.GetText=p.GetValue;p.SetText=p.SetValue;" &
"p.GetChecked=function(){var e=this.input();return !!e&&e.checked;};" &
"p.SetChecked=function(v){var e=this.input();if(e)e.checked=!!v;};" &
"p.GetEnabled=function(){var e=this.input()||this.GetMainElement();return !!e&&!e.disabled;};" &
"p.SetEnabled=function(v){var e=this.input()||this.GetMainElement();if(e)e.disabled=!v;};" &
"p.Focus=function(){var e=this.input();if(e&&e.focus)e.focus();};" &
"p.DoClick=function(){var e=this.input();if(e)e.click();};" &
"p.raise=function(h,e,s){e=e||{};e.processOnServer=!!s;var f=dxs.fn(h);if(f)f(this,e);return e.processOnServer;};" &
"})(dxs.C.prototype);"

        Friend Sub Register(page As Page)
            If page Is Nothing Then Return
            If Not page.ClientScript.IsClientScriptBlockRegistered(GetType(ASPxWebControl), "dxs") Then
                page.ClientScript.RegisterClientScriptBlock(GetType(ASPxWebControl), "dxs", Library, True)
            End If
        End Sub

        ''' <summary>A JavaScript literal for a .NET value (string, number, bool, date, null).</summary>
        Friend Function JsValue(v As Object) As String
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return "null"
            If TypeOf v Is Boolean Then Return If(CBool(v), "true", "false")
            If TypeOf v Is Integer OrElse TypeOf v Is Long OrElse TypeOf v Is Short OrElse TypeOf v Is Byte OrElse
               TypeOf v Is Double OrElse TypeOf v Is Single OrElse TypeOf v Is Decimal Then
                Return Convert.ToString(v, CultureInfo.InvariantCulture)
            End If
            Return JsString(Convert.ToString(v, CultureInfo.CurrentCulture))
        End Function

        Friend Function JsString(s As String) As String
            Dim sb As New StringBuilder("'")
            For Each c As Char In If(s, "")
                Select Case c
                    Case "'"c : sb.Append("\'")
                    Case """"c : sb.Append("\x22")
                    Case "\"c : sb.Append("\\")
                    Case ControlChars.Cr : sb.Append("\r")
                    Case ControlChars.Lf : sb.Append("\n")
                    Case "<"c : sb.Append("\x3c")
                    Case ">"c : sb.Append("\x3e")
                    Case Else : sb.Append(c)
                End Select
            Next
            Return sb.Append("'").ToString()
        End Function
    End Module

    ''' <summary>Base of every control: client instance and client events.</summary>
    <ParseChildren(True), PersistChildren(False)>
    Public MustInherit Class ASPxWebControl
        Inherits WebControl

        Private ReadOnly _clientSideEvents As New ClientSideEvents()

        Protected Sub New()
            MyBase.New(HtmlTextWriterTag.Div)
        End Sub

        Protected Sub New(tag As HtmlTextWriterTag)
            MyBase.New(tag)
        End Sub

        Public Property ClientInstanceName As String
            Get
                Return CStr(If(ViewState("ClientInstanceName"), ""))
            End Get
            Set(value As String)
                ViewState("ClientInstanceName") = value
            End Set
        End Property

        <PersistenceMode(PersistenceMode.InnerProperty), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property ClientSideEvents As ClientSideEvents
            Get
                Return _clientSideEvents
            End Get
        End Property

        Public Property ClientVisible As Boolean = True
        Public Property EncodeHtml As Boolean
            Get
                Return CBool(If(ViewState("EncodeHtml"), True))
            End Get
            Set(value As Boolean)
                ViewState("EncodeHtml") = value
            End Set
        End Property

        ''' <summary>The name of the client object of this control.</summary>
        Public ReadOnly Property ClientObjectName As String
            Get
                Return If(String.IsNullOrEmpty(ClientInstanceName), ClientID, ClientInstanceName)
            End Get
        End Property

        Protected Overrides Sub OnPreRender(e As EventArgs)
            MyBase.OnPreRender(e)
            If Page IsNot Nothing Then
                DxScript.Register(Page)
                Page.ClientScript.GetPostBackEventReference(Me, "")
            End If
        End Sub

        ''' <summary>False when this control or any control around it is disabled.</summary>
        Protected Shadows ReadOnly Property IsEnabled As Boolean
            Get
                Dim c As Control = Me
                Do While c IsNot Nothing
                    Dim w As WebControl = TryCast(c, WebControl)
                    If w IsNot Nothing AndAlso Not w.Enabled Then Return False
                    c = c.Parent
                Loop
                Return True
            End Get
        End Property

        Protected Overrides Sub AddAttributesToRender(writer As HtmlTextWriter)
            MyBase.AddAttributesToRender(writer)
            ' Disabled by a container: the base class renders only the control's own Enabled.
            If Enabled AndAlso Not IsEnabled AndAlso TagKey <> HtmlTextWriterTag.Div AndAlso TagKey <> HtmlTextWriterTag.Span Then writer.AddAttribute(HtmlTextWriterAttribute.Disabled, "disabled")
            If Not ClientVisible Then writer.AddStyleAttribute(HtmlTextWriterStyle.Display, "none")
        End Sub

        ''' <summary>The JavaScript constructor of the client object; extra arguments follow (id, uniqueId).</summary>
        Protected Overridable Function ClientObjectScript() As String
            Return "new dxs.C(" & JsString(ClientID) & "," & JsString(UniqueID) & ")"
        End Function

        ''' <summary>JavaScript that calls a client event handler on the client object and yields processOnServer.</summary>
        Protected Function ClientEventCall(eventName As String, processOnServer As Boolean) As String
            Dim h As String = ClientSideEvents.GetHandler(eventName)
            If String.IsNullOrEmpty(h) Then Return ""
            Return "window[" & JsString(ClientObjectName) & "].raise(" & JsString(h) & ",null," & If(processOnServer, "true", "false") & ")"
        End Function

        Protected Sub RenderClientObject(writer As HtmlTextWriter)
            Dim sb As New StringBuilder()
            sb.Append("window[").Append(JsString(ClientObjectName)).Append("]=").Append(ClientObjectScript()).Append(";")
            Dim init As String = ClientSideEvents.GetHandler("Init")
            If Not String.IsNullOrEmpty(init) Then
                sb.Append("window[").Append(JsString(ClientObjectName)).Append("].raise(").Append(JsString(init)).Append(",null,false);")
            End If
            writer.Write("<script type=""text/javascript"">")
            writer.Write(sb.ToString())
            writer.Write("</script>")
        End Sub

        Protected Overrides Sub Render(writer As HtmlTextWriter)
            MyBase.Render(writer)
            RenderClientObject(writer)
        End Sub

        Protected Function Encode(s As String) As String
            Return If(EncodeHtml, HttpUtility.HtmlEncode(s), s)
        End Function
    End Class

    ''' <summary>A control that holds the markup of a content area (tab page, popup window).</summary>
    <ParseChildren(False), PersistChildren(True), ToolboxItem(False)>
    Public Class ContentControl
        Inherits Control
    End Class

    ''' <summary>A list of content controls; each one added joins the owner's control tree.</summary>
    Public Class ContentControlCollection
        Inherits Collection(Of ContentControl)
        Private _owner As Control
        Public Sub New(owner As Control)
            _owner = owner
        End Sub
        ''' <summary>Sets the owner (when the collection was filled before its owner was known).</summary>
        Friend Sub SetOwner(owner As Control)
            _owner = owner
            If owner Is Nothing Then Return
            For Each c As ContentControl In Me
                If c.Parent Is Nothing Then owner.Controls.Add(c)
            Next
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As ContentControl)
            MyBase.InsertItem(index, item)
            If _owner IsNot Nothing AndAlso item IsNot Nothing AndAlso item.Parent Is Nothing Then _owner.Controls.Add(item)
        End Sub
    End Class

    Public Class CallbackEventArgsBase
        Inherits EventArgs
        Private ReadOnly _parameter As String
        Public Sub New(parameter As String)
            _parameter = parameter
        End Sub
        Public ReadOnly Property Parameter As String
            Get
                Return _parameter
            End Get
        End Property
    End Class

    Public Delegate Sub CallbackEventHandlerBase(source As Object, e As CallbackEventArgsBase)

    Public Enum CloseAction
        None
        CloseButton
        OuterMouseClick
    End Enum

    Public Enum PopupAction
        None
        LeftMouseClick
        RightMouseClick
        MouseOver
    End Enum

    Public Enum PopupHorizontalAlign
        NotSet
        Center
        RightSides
        WindowCenter
    End Enum

    Public Enum PopupVerticalAlign
        NotSet
        Above
        Middle
        Below
        WindowCenter
    End Enum

    Public Enum BackgroundImageRepeat
        NotSet
        Repeat
        NoRepeat
        RepeatX
        RepeatY
    End Enum

    ''' <summary>A background image setting (rendered as CSS).</summary>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class BackgroundImage
        ' Kept in the owner's view state when an owner gives its state bag.
        Private ReadOnly _bag As StateBag
        Public Sub New()
            _bag = New StateBag()
        End Sub
        Friend Sub New(bag As StateBag)
            _bag = bag
        End Sub
        Public Property ImageUrl As String
            Get
                Return CStr(If(_bag("BgImageUrl"), ""))
            End Get
            Set(value As String)
                _bag("BgImageUrl") = value
            End Set
        End Property
        Public Property Repeat As BackgroundImageRepeat
            Get
                Return CType(If(_bag("BgRepeat"), BackgroundImageRepeat.NotSet), BackgroundImageRepeat)
            End Get
            Set(value As BackgroundImageRepeat)
                _bag("BgRepeat") = value
            End Set
        End Property
        Public Property HorizontalPosition As String
            Get
                Return CStr(If(_bag("BgHPos"), ""))
            End Get
            Set(value As String)
                _bag("BgHPos") = value
            End Set
        End Property
        Public Property VerticalPosition As String
            Get
                Return CStr(If(_bag("BgVPos"), ""))
            End Get
            Set(value As String)
                _bag("BgVPos") = value
            End Set
        End Property

        Friend Sub AddTo(writer As HtmlTextWriter, owner As Control)
            If String.IsNullOrEmpty(ImageUrl) Then Return
            writer.AddStyleAttribute(HtmlTextWriterStyle.BackgroundImage, owner.ResolveClientUrl(ImageUrl))
            Select Case Repeat
                Case BackgroundImageRepeat.NoRepeat : writer.AddStyleAttribute("background-repeat", "no-repeat")
                Case BackgroundImageRepeat.RepeatX : writer.AddStyleAttribute("background-repeat", "repeat-x")
                Case BackgroundImageRepeat.RepeatY : writer.AddStyleAttribute("background-repeat", "repeat-y")
                Case BackgroundImageRepeat.Repeat : writer.AddStyleAttribute("background-repeat", "repeat")
            End Select
            If HorizontalPosition <> "" OrElse VerticalPosition <> "" Then
                writer.AddStyleAttribute("background-position", (If(HorizontalPosition, "left") & " " & If(VerticalPosition, "top")).Trim())
            End If
        End Sub
        Public Overrides Function ToString() As String
            Return ""
        End Function
    End Class

    ''' <summary>A border setting (width, colour, style).</summary>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class Border
        Public Property BorderWidth As Unit = Unit.Empty
        Public Property BorderColor As System.Drawing.Color = System.Drawing.Color.Empty
        Public Property BorderStyle As BorderStyle = BorderStyle.NotSet
        Public Overrides Function ToString() As String
            Return ""
        End Function
    End Class

    ''' <summary>Reads a System.Type from its name in markup (ValueType="System.Int32").</summary>
    Public Class TypeNameConverter
        Inherits TypeConverter
        Public Overrides Function CanConvertFrom(context As ITypeDescriptorContext, sourceType As Type) As Boolean
            Return sourceType Is GetType(String) OrElse MyBase.CanConvertFrom(context, sourceType)
        End Function
        Public Overrides Function ConvertFrom(context As ITypeDescriptorContext, culture As CultureInfo, value As Object) As Object
            If TypeOf value Is String Then Return Type.GetType(CStr(value), False, True)
            Return MyBase.ConvertFrom(context, culture, value)
        End Function
    End Class
End Namespace
