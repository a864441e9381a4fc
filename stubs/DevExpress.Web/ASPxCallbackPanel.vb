' Stands in for DevExpress.Web.ASPxCallbackPanel.ASPxCallbackPanel and
' DevExpress.Web.ASPxCallback.ASPxCallback.
'
' Callback convention: a callback is an ordinary postback of the whole form with
'   __EVENTTARGET   = the UniqueID of the callback panel (or ASPxCallback, or grid)
'   __EVENTARGUMENT = the callback parameter (CallbackEventArgsBase.Parameter)
' The client object's PerformCallback(p) does exactly that (__doPostBack(uniqueId, p)); tests
' post the same two fields with __VIEWSTATE and __EVENTVALIDATION. After the postback the page
' is rendered whole and the client EndCallback / CallbackComplete handlers run on load.
Imports DevExpress.Web.ASPxClasses
Imports DevExpress.Web.ASPxRoundPanel

Namespace DevExpress.Web.ASPxCallbackPanel

    Public Class ASPxCallbackPanel
        Inherits ASPxPanelContainerBase
        Implements IPostBackEventHandler

        Private _inCallback As Boolean

        Public Event Callback As CallbackEventHandlerBase

        Public Property LoadingPanelText As String = ""
        Public Property ShowLoadingPanel As Boolean = True

        ''' <summary>True while the request is this panel's callback.</summary>
        Public ReadOnly Property IsCallback As Boolean
            Get
                Return _inCallback
            End Get
        End Property

        Public Sub RaisePostBackEvent(eventArgument As String) Implements IPostBackEventHandler.RaisePostBackEvent
            _inCallback = True
            OnCallback(New CallbackEventArgsBase(If(eventArgument, "")))
        End Sub

        Protected Overridable Sub OnCallback(e As CallbackEventArgsBase)
            RaiseEvent Callback(Me, e)
        End Sub

        Protected Overrides Sub RenderContents(writer As HtmlTextWriter)
            RenderPanelChildren(writer)
        End Sub

        Protected Overrides Function ClientObjectScript() As String
            Dim s As String = MyBase.ClientObjectScript()
            Dim h As String = ClientSideEvents.EndCallback
            If _inCallback AndAlso h <> "" Then
                s = "(function(o){setTimeout(function(){o.raise(" & JsString(h) & ",null,false);},0);return o;})(" & s & ")"
            End If
            Return s
        End Function
    End Class
End Namespace

Namespace DevExpress.Web.ASPxCallback

    Public Class CallbackEventArgs
        Inherits CallbackEventArgsBase
        Public Sub New(parameter As String)
            MyBase.New(parameter)
        End Sub
        Public Property Result As String = ""
    End Class

    Public Delegate Sub CallbackEventHandler(source As Object, e As CallbackEventArgs)

    ''' <summary>A control without markup of its own; its callback result goes to the client CallbackComplete handler.</summary>
    Public Class ASPxCallback
        Inherits ASPxWebControl
        Implements IPostBackEventHandler

        Private _result As CallbackEventArgs

        Public Event Callback As CallbackEventHandler

        Public Sub RaisePostBackEvent(eventArgument As String) Implements IPostBackEventHandler.RaisePostBackEvent
            _result = New CallbackEventArgs(If(eventArgument, ""))
            RaiseEvent Callback(Me, _result)
        End Sub

        Protected Overrides Function ClientObjectScript() As String
            Dim s As String = "(function(o){o.SendCallback=o.PerformCallback;return o;})(" & MyBase.ClientObjectScript() & ")"
            Dim h As String = ClientSideEvents.CallbackComplete
            If _result IsNot Nothing AndAlso h <> "" Then
                s = "(function(o){setTimeout(function(){o.raise(" & JsString(h) & ",{parameter:" & JsString(_result.Parameter) & ",result:" & JsString(_result.Result) & "},false);},0);return o;})(" & s & ")"
            End If
            Return s
        End Function

        Protected Overrides Sub Render(writer As HtmlTextWriter)
            RenderClientObject(writer)
        End Sub
    End Class
End Namespace
