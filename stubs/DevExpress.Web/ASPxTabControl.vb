' Stands in for DevExpress.Web.ASPxTabControl: ASPxTabControl (a row of tabs, usually links) and
' ASPxPageControl (tabs with pages of controls). Markup:
'   <dxtc:ASPxPageControl ID="pc" runat="server" ActiveTabIndex="0"><TabPages>
'     <dxtc:TabPage Text="..."><ContentCollection><dxw:ContentControl runat="server">...</dxw:ContentControl></ContentCollection></dxtc:TabPage>
'   </TabPages></dxtc:ASPxPageControl>
' (dxw = DevExpress.Web.ASPxClasses). The active tab is posted in the hidden field
' <UniqueID>$ATI; clicking a tab switches pages on the client (or posts back with AutoPostBack).
Imports System.Collections.ObjectModel
Imports DevExpress.Web.ASPxClasses

Namespace DevExpress.Web.ASPxTabControl

    <ParseChildren(True), PersistChildren(False)>
    Public Class Tab
        Public Property Text As String = ""
        Public Property Name As String = ""
        Public Property NavigateUrl As String = ""
        Public Property Target As String = ""
        ''' <summary>
        ''' ToolTip is stored but never rendered in this stub, unlike DevExpress, which shows it as
        ''' the tab's tooltip.
        ''' </summary>
        Public Property ToolTip As String = ""
        Public Property Visible As Boolean = True
        Public Property Enabled As Boolean = True
        Public Property ClientVisible As Boolean = True
        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    Public Class TabPage
        Inherits Tab
        Private _content As ContentControlCollection
        Friend Owner As Control
        <PersistenceMode(PersistenceMode.InnerProperty), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property ContentCollection As ContentControlCollection
            Get
                If _content Is Nothing Then _content = New ContentControlCollection(Owner)
                Return _content
            End Get
        End Property
        Public ReadOnly Property Controls As ControlCollection
            Get
                If ContentCollection.Count = 0 Then ContentCollection.Add(New ContentControl())
                Return ContentCollection(0).Controls
            End Get
        End Property
        Public Function FindControl(id As String) As Control
            For Each c As ContentControl In ContentCollection
                Dim f As Control = c.FindControl(id)
                If f IsNot Nothing Then Return f
            Next
            Return Nothing
        End Function
    End Class

    Public Class TabCollection
        Inherits Collection(Of Tab)
        Public Overloads Function Add(text As String) As Tab
            Dim t As New Tab With {.Text = text}
            MyBase.Add(t)
            Return t
        End Function
    End Class

    Public Class TabPageCollection
        Inherits Collection(Of TabPage)
        Private ReadOnly _owner As Control
        Public Sub New(owner As Control)
            _owner = owner
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As TabPage)
            item.Owner = _owner
            item.ContentCollection.SetOwner(_owner)
            MyBase.InsertItem(index, item)
        End Sub
    End Class

    Public MustInherit Class ASPxTabControlBase
        Inherits ASPxWebControl
        Implements IPostBackDataHandler, IPostBackEventHandler

        Protected Sub New()
            MyBase.New(HtmlTextWriterTag.Div)
        End Sub

        Public Property AutoPostBack As Boolean
        Public Property EnableHierarchyRecreation As Boolean

        Protected MustOverride ReadOnly Property TabItems As IList(Of Tab)

        Public Property ActiveTabIndex As Integer
            Get
                Return CInt(If(ViewState("ActiveTabIndex"), 0))
            End Get
            Set(value As Integer)
                ViewState("ActiveTabIndex") = value
            End Set
        End Property

        Private Function LoadPostData(postDataKey As String, postCollection As Specialized.NameValueCollection) As Boolean Implements IPostBackDataHandler.LoadPostData
            Dim s As String = postCollection(UniqueID & "$ATI")
            Dim n As Integer
            ' The change test lets a postback that repeats the current index leave view state as
            ' it is and return False.
            If s IsNot Nothing AndAlso Integer.TryParse(s, n) AndAlso n <> ActiveTabIndex Then
                ActiveTabIndex = n
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Both handlers are empty in this stub, so a posted tab change or an AutoPostBack click
        ''' raises no server event, unlike DevExpress, where the control raises its ActiveTabChanged
        ''' server event on such a postback.
        ''' </summary>
        Private Sub RaisePostDataChangedEvent() Implements IPostBackDataHandler.RaisePostDataChangedEvent
        End Sub

        Private Sub RaisePostBackEvent(eventArgument As String) Implements IPostBackEventHandler.RaisePostBackEvent
        End Sub

        Protected Overrides Sub OnPreRender(e As EventArgs)
            MyBase.OnPreRender(e)
            If Page IsNot Nothing Then Page.RegisterRequiresPostBack(Me)
        End Sub

        Protected Overrides Sub RenderContents(writer As HtmlTextWriter)
            Dim obj As String = "window[" & JsString(ClientObjectName) & "]"
            writer.Write("<input type=""hidden"" name=""" & UniqueID & "$ATI"" value=""" & ActiveTabIndex & """ />")
            writer.Write("<div class=""dxtcTabs"">")
            Dim tabs As IList(Of Tab) = TabItems
            For i As Integer = 0 To tabs.Count - 1
                Dim t As Tab = tabs(i)
                If Not t.Visible Then Continue For
                Dim style As String = "display:inline-block;padding:2px 8px;margin-right:2px;border:1px solid #999;" &
                    If(i = ActiveTabIndex, "font-weight:bold;background:#fff;", "background:#eee;") & If(t.ClientVisible, "", "display:none;")
                If t.NavigateUrl <> "" AndAlso t.Enabled AndAlso IsEnabled Then
                    writer.Write("<a class=""dxtcTab"" style=""" & style & """ href=""" & HttpUtility.HtmlAttributeEncode(ResolveClientUrl(t.NavigateUrl)) & """" &
                                 If(t.Target <> "", " target=""" & HttpUtility.HtmlAttributeEncode(t.Target) & """", "") & ">" & Encode(t.Text) & "</a>")
                ElseIf t.Enabled AndAlso IsEnabled Then
                    writer.Write("<span class=""dxtcTab"" style=""" & style & "cursor:pointer"" onclick=""" & HttpUtility.HtmlAttributeEncode(obj & ".SetActiveTabIndex(" & i & ");") & """>" & Encode(t.Text) & "</span>")
                Else
                    writer.Write("<span class=""dxtcTab"" style=""" & style & "color:#999"">" & Encode(t.Text) & "</span>")
                End If
            Next
            writer.Write("</div>")
            RenderPages(writer)
        End Sub

        Protected Overridable Sub RenderPages(writer As HtmlTextWriter)
        End Sub

        Protected Overrides Function ClientObjectScript() As String
            Return "(function(o){o.GetActiveTabIndex=function(){return parseInt(dxs.byName(o.uid+'$ATI').value,10);};" &
                "o.SetActiveTabIndex=function(i){dxs.byName(o.uid+'$ATI').value=i;" &
                If(AutoPostBack, "__doPostBack(o.uid,'');", "var e=o.GetMainElement();if(e){var p=e.querySelectorAll('.dxtcPage');for(var k=0;k<p.length;k++)p[k].style.display=(p[k].getAttribute('data-i')==String(i))?'':'none';}") &
                "o.raise(" & JsString(ClientSideEvents.ActiveTabChanged) & ",null,false);};return o;})(" & MyBase.ClientObjectScript() & ")"
        End Function
    End Class

    Public Class ASPxTabControl
        Inherits ASPxTabControlBase

        Private ReadOnly _tabs As New TabCollection()

        <PersistenceMode(PersistenceMode.InnerProperty), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Tabs As TabCollection
            Get
                Return _tabs
            End Get
        End Property

        Protected Overrides ReadOnly Property TabItems As IList(Of Tab)
            Get
                Return _tabs
            End Get
        End Property
    End Class

    Public Class ASPxPageControl
        Inherits ASPxTabControlBase

        Private _pages As TabPageCollection

        <PersistenceMode(PersistenceMode.InnerProperty), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property TabPages As TabPageCollection
            Get
                If _pages Is Nothing Then _pages = New TabPageCollection(Me)
                Return _pages
            End Get
        End Property

        Protected Overrides ReadOnly Property TabItems As IList(Of Tab)
            Get
                Return New List(Of Tab)(TabPages)
            End Get
        End Property

        Protected Overrides Sub RenderPages(writer As HtmlTextWriter)
            For i As Integer = 0 To TabPages.Count - 1
                Dim p As TabPage = TabPages(i)
                If Not p.Visible Then Continue For
                ' data-i is the page's index in TabPages, counting hidden pages, so it matches the
                ' index that SetActiveTabIndex writes and that the tab loop in RenderContents
                ' uses.
                writer.Write("<div class=""dxtcPage"" data-i=""" & i & """ style=""border:1px solid #999;padding:4px;" & If(i = ActiveTabIndex, "", "display:none") & """>")
                For Each c As ContentControl In p.ContentCollection
                    c.RenderControl(writer)
                Next
                writer.Write("</div>")
            Next
        End Sub
    End Class
End Namespace
