' Stands in for the EO.Web ProgressBar server control (EO.Web.ProgressBar, ProgressTaskEventArgs,
' EO.Web.Runtime). A plain web control: it renders a bar (Value between Minimum and Maximum) and
' the last extra text. When the button named by StartTaskButton posts back (or a postback targets
' the bar with the argument "start"), RunTask is raised synchronously during that request, after
' the page's own postback events; the handler's UpdateProgress calls set what the bar then shows.
' A postback from the StopButton (or the argument "stop") marks the task of this session and bar
' stopped; e.IsStopped reads that mark. While the task runs, that postback would wait behind its
' request (a session serves one request at a time), so a click on the StopButton sends instead a
' request of the stand-in's own, ProgressBarStop.axd (registered in Web.config), that takes no
' session and marks the running task stopped. As the task runs within the request, the texts it
' reported are listed under the bar, in order, for the page that answers it.
Imports System.Collections.Concurrent
Imports System.Collections.Generic
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace EO.Web

    Public Delegate Sub ProgressTaskEventHandler(ByVal sender As Object, ByVal e As ProgressTaskEventArgs)

    Public Class ProgressTaskEventArgs
        Inherits EventArgs

        Private ReadOnly _bar As ProgressBar

        Friend Sub New(ByVal bar As ProgressBar)
            _bar = bar
        End Sub

        Public Sub UpdateProgress(ByVal value As Integer)
            _bar.Value = value
        End Sub

        Public Sub UpdateProgress(ByVal value As Integer, ByVal extraData As String)
            _bar.Value = value
            _bar.ExtraData = extraData
            If Not String.IsNullOrEmpty(extraData) Then _bar.Messages.Add(extraData)
        End Sub

        Public ReadOnly Property IsStopped() As Boolean
            Get
                Return _bar.StopRequested
            End Get
        End Property
    End Class

    Public Class ProgressBar
        Inherits WebControl
        Implements IPostBackEventHandler

        ' Stop marks by session and control, shared by the requests of the site process.
        Private Shared ReadOnly Stops As New ConcurrentDictionary(Of String, Boolean)
        Private _start As Boolean
        Friend ReadOnly Messages As New List(Of String)

        Public Event RunTask As ProgressTaskEventHandler

        Public Sub New()
            MyBase.New(HtmlTextWriterTag.Div)
        End Sub

        Public Property StartTaskButton() As String
            Get
                Return CStr(If(ViewState("StartTaskButton"), ""))
            End Get
            Set(ByVal value As String)
                ViewState("StartTaskButton") = value
            End Set
        End Property

        Public Property StopButton() As String
            Get
                Return CStr(If(ViewState("StopButton"), ""))
            End Get
            Set(ByVal value As String)
                ViewState("StopButton") = value
            End Set
        End Property

        Public Property Minimum() As Integer
            Get
                Return CInt(If(ViewState("Minimum"), 0))
            End Get
            Set(ByVal value As Integer)
                ViewState("Minimum") = value
            End Set
        End Property

        Public Property Maximum() As Integer
            Get
                Return CInt(If(ViewState("Maximum"), 100))
            End Get
            Set(ByVal value As Integer)
                ViewState("Maximum") = value
            End Set
        End Property

        Public Property Value() As Integer
            Get
                Return CInt(If(ViewState("Value"), 0))
            End Get
            Set(ByVal value As Integer)
                ViewState("Value") = value
            End Set
        End Property

        Public Property ExtraData() As String
            Get
                Return CStr(If(ViewState("ExtraData"), ""))
            End Get
            Set(ByVal value As String)
                ViewState("ExtraData") = value
            End Set
        End Property

        Public Property IndicatorColor() As System.Drawing.Color
            Get
                Return CType(If(ViewState("IndicatorColor"), System.Drawing.Color.SteelBlue), System.Drawing.Color)
            End Get
            Set(ByVal value As System.Drawing.Color)
                ViewState("IndicatorColor") = value
            End Set
        End Property

        Private ReadOnly Property StopKey() As String
            Get
                Dim sid As String = ""
                If Context IsNot Nothing AndAlso Context.Session IsNot Nothing Then sid = Context.Session.SessionID
                Return sid & "|" & Page.AppRelativeVirtualPath & "|" & UniqueID
            End Get
        End Property

        ''' <summary>The session id the session cookie of a request names.</summary>
        Friend Shared Function SessionOf(ByVal request As HttpRequest) As String
            Dim conf = CType(System.Web.Configuration.WebConfigurationManager.GetSection("system.web/sessionState"), System.Web.Configuration.SessionStateSection)
            Dim cookie As HttpCookie = request.Cookies(conf.CookieName)
            Return If(cookie Is Nothing, "", cookie.Value)
        End Function

        ''' <summary>Marks a running task stopped (a task that started has its mark, unset).</summary>
        Friend Shared Sub StopTask(ByVal key As String)
            Stops.TryUpdate(key, True, False)
        End Sub

        Friend ReadOnly Property StopRequested() As Boolean
            Get
                Dim v As Boolean
                Return Stops.TryGetValue(StopKey, v) AndAlso v
            End Get
        End Property

        Private Function Button(ByVal buttonId As String) As Control
            If String.IsNullOrEmpty(buttonId) OrElse Page Is Nothing Then Return Nothing
            Dim btn As Control = NamingContainer.FindControl(buttonId)
            If btn Is Nothing Then btn = Page.FindControl(buttonId)
            Return btn
        End Function

        Private Function PostedBy(ByVal buttonId As String) As Boolean
            Dim btn As Control = Button(buttonId)
            If btn Is Nothing OrElse Not Page.IsPostBack Then Return False
            Dim form As Collections.Specialized.NameValueCollection = Page.Request.Form
            Return form("__EVENTTARGET") = btn.UniqueID OrElse form(btn.UniqueID) IsNot Nothing
        End Function

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            If PostedBy(StopButton) Then Stops(StopKey) = True
            If PostedBy(StartTaskButton) Then _start = True
        End Sub

        Public Sub RaisePostBackEvent(ByVal eventArgument As String) Implements IPostBackEventHandler.RaisePostBackEvent
            If eventArgument = "stop" Then Stops(StopKey) = True
            If eventArgument = "start" Then _start = True
        End Sub

        Protected Overrides Sub OnPreRender(ByVal e As EventArgs)
            MyBase.OnPreRender(e)
            If _start Then
                _start = False
                Stops(StopKey) = False
                RaiseEvent RunTask(Me, New ProgressTaskEventArgs(Me))
            End If
            Dim btn As Control = Button(StopButton)
            If btn IsNot Nothing Then
                Dim url As String = ResolveUrl("~/ProgressBarStop.axd") & "?bar=" & HttpUtility.UrlEncode(Page.AppRelativeVirtualPath & "|" & UniqueID)
                Page.ClientScript.RegisterStartupScript(GetType(ProgressBar), UniqueID,
                    "document.addEventListener('click',function(ev){var b=document.getElementById('" & btn.ClientID & "');" &
                    "if(b&&b.contains(ev.target)){ev.preventDefault();ev.stopPropagation();" &
                    "fetch('" & url & "',{method:'POST',credentials:'same-origin',keepalive:true});}},true);", True)
            End If
        End Sub

        Protected Overrides Sub RenderContents(ByVal writer As HtmlTextWriter)
            Dim span As Integer = Math.Max(1, Maximum - Minimum)
            Dim pct As Integer = Math.Max(0, Math.Min(100, CInt((Value - Minimum) * 100 \ span)))
            writer.Write("<div style=""border:1px solid #888;height:16px;background:#fff"">")
            writer.Write("<div style=""height:100%;width:" & pct & "%;background:" & System.Drawing.ColorTranslator.ToHtml(IndicatorColor) & """></div></div>")
            writer.Write("<span class=""eo-progress-text"">" & HttpUtility.HtmlEncode(ExtraData) & "</span>")
            If Messages.Count > 0 Then
                writer.Write("<ol class=""eo-progress-log"">")
                For Each m As String In Messages
                    writer.Write("<li>" & HttpUtility.HtmlEncode(m) & "</li>")
                Next
                writer.Write("</ol>")
            End If
        End Sub
    End Class

    ''' <summary>ProgressBarStop.axd: marks the running task of the requesting session and the bar named by "bar" stopped.</summary>
    Public Class ProgressBarStop
        Implements IHttpHandler

        Public ReadOnly Property IsReusable() As Boolean Implements IHttpHandler.IsReusable
            Get
                Return True
            End Get
        End Property

        Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
            ProgressBar.StopTask(ProgressBar.SessionOf(context.Request) & "|" & context.Request.QueryString("bar"))
        End Sub
    End Class

    ' EO.Web.Runtime.DebugLevel is only set by the callers; it is kept and has no effect.
    Public NotInheritable Class Runtime
        Private Sub New()
        End Sub

        Public Shared Property DebugLevel() As Integer
    End Class

End Namespace
