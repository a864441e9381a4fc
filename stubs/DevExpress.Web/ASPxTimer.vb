' Stands in for DevExpress.Web.ASPxTimer.ASPxTimer. While Enabled, the client object ticks every
' Interval milliseconds: it runs the client Tick handler and, when the server Tick event is
' handled (and the client handler leaves e.processOnServer true), posts the form back with
' __EVENTTARGET = the timer's UniqueID, which raises Tick. The client object has
' SetEnabled/GetEnabled/SetInterval/GetInterval.
Imports DevExpress.Web.ASPxClasses

Namespace DevExpress.Web.ASPxTimer

    Public Class ASPxTimer
        Inherits ASPxWebControl
        Implements IPostBackEventHandler

        Public Event Tick As EventHandler

        Public Property Interval As Integer
            Get
                Return CInt(If(ViewState("Interval"), 60000))
            End Get
            Set(value As Integer)
                ViewState("Interval") = value
            End Set
        End Property

        Public Overrides Property Enabled As Boolean
            Get
                Return CBool(If(ViewState("TimerEnabled"), True))
            End Get
            Set(value As Boolean)
                ViewState("TimerEnabled") = value
            End Set
        End Property

        Public Sub RaisePostBackEvent(eventArgument As String) Implements IPostBackEventHandler.RaisePostBackEvent
            OnTick(EventArgs.Empty)
        End Sub

        Protected Overridable Sub OnTick(e As EventArgs)
            RaiseEvent Tick(Me, e)
        End Sub

        Protected Overrides Function ClientObjectScript() As String
            Dim serverTick As Boolean = TickEvent IsNot Nothing
            Return "(function(o){o.interval=" & Interval & ";o.h=null;o.enabled=false;" &
                "o.SetEnabled=function(v){this.enabled=!!v;if(this.h){clearInterval(this.h);this.h=null;}" &
                "if(this.enabled){var s=this;this.h=setInterval(function(){if(s.raise(" & JsString(ClientSideEvents.Tick) & ",null," & If(serverTick, "true", "false") & ")){clearInterval(s.h);__doPostBack(s.uid,'');}},this.interval);}};" &
                "o.GetEnabled=function(){return this.enabled;};" &
                "o.SetInterval=function(i){this.interval=i;if(this.enabled)this.SetEnabled(true);};" &
                "o.GetInterval=function(){return this.interval;};" &
                "o.SetEnabled(" & If(Enabled, "true", "false") & ");return o;})(" & MyBase.ClientObjectScript() & ")"
        End Function

        Protected Overrides Sub Render(writer As HtmlTextWriter)
            RenderClientObject(writer)
        End Sub
    End Class
End Namespace
