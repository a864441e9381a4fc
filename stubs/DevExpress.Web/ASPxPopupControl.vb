' Stands in for DevExpress.Web.ASPxPopupControl.ASPxPopupControl: a window (a positioned div)
' shown on load when ShowOnPageLoad is set (kept in view state), else hidden until its client
' object's Show() or a click on PopupElementID. Markup:
'   <dxpc:ASPxPopupControl ID="pop" runat="server" HeaderText="..."><ContentCollection>
'     <dxpc:PopupControlContentControl runat="server"> ...controls... </dxpc:PopupControlContentControl>
'   </ContentCollection></dxpc:ASPxPopupControl>
' Position: the window posts its place in the hidden fields <UniqueID>$Left and <UniqueID>$Top
' (pixels); dragging it (AllowDragging) updates them, and a postback sets Left and Top from them.
Imports DevExpress.Web.ASPxClasses

Namespace DevExpress.Web.ASPxPopupControl

    Public Class PopupControlContentControl
        Inherits ContentControl
    End Class

    Public Enum DragElement
        Header
        Window
    End Enum

    Public Class ASPxPopupControl
        Inherits ASPxWebControl
        Implements IPostBackDataHandler

        Private _content As ContentControlCollection
        Private _backgroundImage As BackgroundImage
        Private ReadOnly _border As New Border()
        Private ReadOnly _borderBottom As New Border()
        Private ReadOnly _headerStyle As New TableItemStyle()

        Public Sub New()
            MyBase.New(HtmlTextWriterTag.Div)
        End Sub

        <PersistenceMode(PersistenceMode.InnerProperty), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property ContentCollection As ContentControlCollection
            Get
                If _content Is Nothing Then _content = New ContentControlCollection(Me)
                Return _content
            End Get
        End Property

        <PersistenceMode(PersistenceMode.InnerProperty), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property BackgroundImage As BackgroundImage
            Get
                If _backgroundImage Is Nothing Then _backgroundImage = New BackgroundImage(ViewState)
                Return _backgroundImage
            End Get
        End Property

        <PersistenceMode(PersistenceMode.InnerProperty), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Border As Border
            Get
                Return _border
            End Get
        End Property

        <PersistenceMode(PersistenceMode.InnerProperty), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property BorderBottom As Border
            Get
                Return _borderBottom
            End Get
        End Property

        <PersistenceMode(PersistenceMode.InnerProperty), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property HeaderStyle As TableItemStyle
            Get
                Return _headerStyle
            End Get
        End Property

        Public Property ShowOnPageLoad As Boolean
            Get
                Return CBool(If(ViewState("ShowOnPageLoad"), False))
            End Get
            Set(value As Boolean)
                ViewState("ShowOnPageLoad") = value
            End Set
        End Property

        Public Property HeaderText As String
            Get
                Return CStr(If(ViewState("HeaderText"), ""))
            End Get
            Set(value As String)
                ViewState("HeaderText") = value
            End Set
        End Property

        Public Property FooterText As String
            Get
                Return CStr(If(ViewState("FooterText"), ""))
            End Get
            Set(value As String)
                ViewState("FooterText") = value
            End Set
        End Property

        ''' <summary>The text shown in the window when it holds no controls.</summary>
        Public Property Text As String
            Get
                Return CStr(If(ViewState("Text"), ""))
            End Get
            Set(value As String)
                ViewState("Text") = value
            End Set
        End Property

        Public Property Left As Integer
            Get
                Return CInt(If(ViewState("Left"), 0))
            End Get
            Set(value As Integer)
                ViewState("Left") = value
            End Set
        End Property

        Public Property Top As Integer
            Get
                Return CInt(If(ViewState("Top"), 0))
            End Get
            Set(value As Integer)
                ViewState("Top") = value
            End Set
        End Property

        ''' <summary>
        ''' AllowDragging and the properties after it are plain properties in this stub, unlike
        ''' Left, Top and the texts above, so values set in code do not survive a postback, whereas
        ''' DevExpress keeps them in view state.
        ''' </summary>
        Public Property AllowDragging As Boolean
        ''' <summary>
        ''' Modal is stored but never read in this stub, so nothing covers or blocks the rest of the
        ''' page, unlike DevExpress, where a modal window shades the page and blocks input to it
        ''' until the window closes.
        ''' </summary>
        Public Property Modal As Boolean
        Public Property CloseAction As CloseAction = CloseAction.CloseButton
        Public Property PopupAction As PopupAction = PopupAction.LeftMouseClick
        Public Property DragElement As DragElement = DragElement.Header
        Public Property PopupElementID As String = ""
        ''' <summary>
        ''' Neither alignment is read in this stub: the window is centred in the browser window
        ''' (left 50%, top 30%) unless Left or Top is in view state, whereas DevExpress places the
        ''' window by these settings, relative to the popup element or the browser window.
        ''' </summary>
        Public Property PopupHorizontalAlign As PopupHorizontalAlign = PopupHorizontalAlign.NotSet
        Public Property PopupVerticalAlign As PopupVerticalAlign = PopupVerticalAlign.NotSet
        Public Property ShowHeader As Boolean = True
        Public Property ShowFooter As Boolean
        Public Property ShowCloseButton As Boolean = True
        Public Property ShowShadow As Boolean = True
        Public Property EnableHierarchyRecreation As Boolean

        Private Function LoadPostData(postDataKey As String, postCollection As Specialized.NameValueCollection) As Boolean Implements IPostBackDataHandler.LoadPostData
            Dim l As String = postCollection(UniqueID & "$Left")
            Dim t As String = postCollection(UniqueID & "$Top")
            Dim n As Integer
            If l IsNot Nothing AndAlso Integer.TryParse(l, n) Then Left = n
            If t IsNot Nothing AndAlso Integer.TryParse(t, n) Then Top = n
            Return False
        End Function

        Private Sub RaisePostDataChangedEvent() Implements IPostBackDataHandler.RaisePostDataChangedEvent
        End Sub

        Protected Overrides Sub OnPreRender(e As EventArgs)
            MyBase.OnPreRender(e)
            If Page IsNot Nothing Then Page.RegisterRequiresPostBack(Me)
        End Sub

        Private ReadOnly Property Positioned As Boolean
            Get
                Return ViewState("Left") IsNot Nothing OrElse ViewState("Top") IsNot Nothing
            End Get
        End Property

        Protected Overrides Sub AddAttributesToRender(writer As HtmlTextWriter)
            writer.AddAttribute(HtmlTextWriterAttribute.Id, ClientID)
            If CssClass <> "" Then writer.AddAttribute(HtmlTextWriterAttribute.Class, CssClass)
            Dim st As New Style()
            st.CopyFrom(ControlStyle)
            If Not _border.BorderWidth.IsEmpty Then st.BorderWidth = _border.BorderWidth
            If Not _border.BorderColor.IsEmpty Then st.BorderColor = _border.BorderColor
            If _border.BorderStyle <> BorderStyle.NotSet Then st.BorderStyle = _border.BorderStyle
            If st.BorderStyle = BorderStyle.NotSet AndAlso st.BorderWidth.IsEmpty Then st.BorderStyle = BorderStyle.Solid : st.BorderWidth = Unit.Pixel(1)
            If st.BackColor.IsEmpty Then st.BackColor = System.Drawing.Color.White
            st.AddAttributesToRender(writer, Me)
            BackgroundImage.AddTo(writer, Me)
            ' Positioned is true as soon as Left or Top has been set, in code or by LoadPostData.
            ' The window then leaves the centred fixed layout for absolute pixels, so with Left
            ' 120 and Top 80 it renders at left 120px, top 80px.
            If Positioned Then
                writer.AddStyleAttribute(HtmlTextWriterStyle.Position, "absolute")
                writer.AddStyleAttribute(HtmlTextWriterStyle.Left, Left & "px")
                writer.AddStyleAttribute(HtmlTextWriterStyle.Top, Top & "px")
            Else
                writer.AddStyleAttribute(HtmlTextWriterStyle.Position, "fixed")
                writer.AddStyleAttribute(HtmlTextWriterStyle.Left, "50%")
                writer.AddStyleAttribute(HtmlTextWriterStyle.Top, "30%")
                writer.AddStyleAttribute("transform", "translate(-50%,-30%)")
            End If
            writer.AddStyleAttribute(HtmlTextWriterStyle.ZIndex, "10000")
            ' Display none hides the window until the client object's Show(), ShowAtPos or the
            ' PopupElementID trigger shows it.
            If Not ShowOnPageLoad Then writer.AddStyleAttribute(HtmlTextWriterStyle.Display, "none")
            If ShowShadow Then writer.AddStyleAttribute("box-shadow", "2px 2px 6px #888")
            If AllowDragging AndAlso DragElement = DragElement.Window Then
                writer.AddAttribute("onmousedown", "return window[" & JsString(ClientObjectName) & "].drag(event);")
            End If
        End Sub

        Protected Overrides Sub RenderContents(writer As HtmlTextWriter)
            Dim obj As String = "window[" & JsString(ClientObjectName) & "]"
            writer.Write("<input type=""hidden"" name=""" & UniqueID & "$Left"" value=""" & Left & """ />")
            writer.Write("<input type=""hidden"" name=""" & UniqueID & "$Top"" value=""" & Top & """ />")
            If ShowHeader Then
                writer.AddAttribute(HtmlTextWriterAttribute.Class, "dxpcHeader")
                _headerStyle.AddAttributesToRender(writer)
                If _headerStyle.BackColor.IsEmpty Then writer.AddStyleAttribute(HtmlTextWriterStyle.BackgroundColor, "#ddd")
                writer.AddStyleAttribute(HtmlTextWriterStyle.Padding, "2px 4px")
                If AllowDragging AndAlso DragElement = DragElement.Header Then
                    writer.AddAttribute("onmousedown", "return " & obj & ".drag(event);")
                    writer.AddStyleAttribute(HtmlTextWriterStyle.Cursor, "move")
                End If
                writer.RenderBeginTag(HtmlTextWriterTag.Div)
                If ShowCloseButton Then
                    writer.Write("<span style=""float:right;cursor:pointer"" onclick=""" & HttpUtility.HtmlAttributeEncode(obj & ".Hide();") & """>&#215;</span>")
                End If
                writer.Write(Encode(HeaderText))
                writer.RenderEndTag()
            End If
            writer.AddAttribute(HtmlTextWriterAttribute.Class, "dxpcContent")
            writer.RenderBeginTag(HtmlTextWriterTag.Div)
            If HasControls() Then
                For Each c As Control In Controls
                    c.RenderControl(writer)
                Next
            Else
                writer.Write(Encode(Text))
            End If
            writer.RenderEndTag()
            If ShowFooter Then writer.Write("<div class=""dxpcFooter"">" & Encode(FooterText) & "</div>")
        End Sub

        Protected Overrides Function ClientObjectScript() As String
            Dim elem As String = ""
            If PopupElementID <> "" AndAlso PopupAction <> PopupAction.None Then
                Dim target As Control = If(NamingContainer IsNot Nothing, NamingContainer.FindControl(PopupElementID), Nothing)
                ' an element inside another naming container (a round panel) is looked up through the page
                If target Is Nothing AndAlso Page IsNot Nothing Then target = Global.DevExpress.Web.ASPxGridView.Export.ASPxGridViewExporter.FindDeep(Page, PopupElementID)
                elem = If(target IsNot Nothing, target.ClientID, PopupElementID)
            End If
            Return "(function(o){" &
                "o.f=function(n){return dxs.byName(o.uid+'$'+n);};" &
                "o.drag=function(ev){var e=o.GetMainElement(),r=e.getBoundingClientRect(),dx=ev.clientX-r.left,dy=ev.clientY-r.top;" &
                "e.style.position='absolute';e.style.transform='';" &
                "var mv=function(m){var x=m.clientX-dx+window.scrollX,y=m.clientY-dy+window.scrollY;e.style.left=x+'px';e.style.top=y+'px';o.f('Left').value=Math.round(x);o.f('Top').value=Math.round(y);};" &
                "var up=function(){document.removeEventListener('mousemove',mv);document.removeEventListener('mouseup',up);};" &
                "document.addEventListener('mousemove',mv);document.addEventListener('mouseup',up);return false;};" &
                "var sh=o.Show;o.Show=function(){sh.call(o);o.raise(" & JsString(ClientSideEvents.Shown) & ",null,false);};" &
                "o.ShowAtPos=function(x,y){var e=o.GetMainElement();e.style.position='absolute';e.style.transform='';e.style.left=x+'px';e.style.top=y+'px';o.f('Left').value=x;o.f('Top').value=y;o.Show();};" &
                "o.SetHeaderText=function(t){var e=o.GetMainElement().querySelector('.dxpcHeader');if(e)e.lastChild.nodeValue=t;};" &
                If(elem <> "", "window.addEventListener('load',function(){var t=document.getElementById(" & JsString(elem) & ");if(t)t.addEventListener('" & If(PopupAction = PopupAction.MouseOver, "mouseover", If(PopupAction = PopupAction.RightMouseClick, "contextmenu", "click")) & "',function(){o.Show();});});", "") &
                If(CloseAction = CloseAction.OuterMouseClick, "document.addEventListener('mousedown',function(ev){var e=o.GetMainElement();if(e&&o.GetVisible()&&!e.contains(ev.target))o.Hide();});", "") &
                "return o;})(" & MyBase.ClientObjectScript() & ")"
        End Function
    End Class
End Namespace
