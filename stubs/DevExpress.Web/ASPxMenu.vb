' Stands in for DevExpress.Web.ASPxMenu.ASPxMenu: a menu of nested items rendered as nested lists
' (sub-menus open on hover). An item with a NavigateUrl is a link; an item without one posts back
' with __EVENTTARGET = the menu's UniqueID and __EVENTARGUMENT = the item's index path ("1_0"),
' which raises ItemClick. The items' Text, Visible and Enabled are kept in view state.
Imports System.Collections.ObjectModel
Imports DevExpress.Web.ASPxClasses

Namespace DevExpress.Web.ASPxMenu

    <ParseChildren(True), PersistChildren(False)>
    Public Class MenuItem
        Private ReadOnly _items As New MenuItemCollection()
        Friend ParentItem As MenuItem

        Public Sub New()
            _items.Owner = Me
        End Sub
        Public Sub New(text As String)
            Me.New()
            Me.Text = text
        End Sub
        Public Sub New(text As String, name As String)
            Me.New(text)
            Me.Name = name
        End Sub

        Public Property Text As String = ""
        Public Property Name As String = ""
        Public Property NavigateUrl As String = ""
        Public Property Target As String = ""
        Public Property ImageUrl As String = ""
        ''' <summary>
        ''' ToolTip, Selected, GroupName and Checked are stored but never read when rendering in
        ''' this stub, whereas in DevExpress an item shows its ToolTip as a tooltip and can show a
        ''' selected or checked state.
        ''' </summary>
        Public Property ToolTip As String = ""
        Public Property Visible As Boolean = True
        Public Property Enabled As Boolean = True
        Public Property ClientVisible As Boolean = True
        Public Property Selected As Boolean
        Public Property GroupName As String = ""
        Public Property Checked As Boolean

        <PersistenceMode(PersistenceMode.InnerProperty), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Items As MenuItemCollection
            Get
                Return _items
            End Get
        End Property

        Public ReadOnly Property Parent As MenuItem
            Get
                Return ParentItem
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    Public Class MenuItemCollection
        Inherits Collection(Of MenuItem)
        Friend Owner As MenuItem

        Protected Overrides Sub InsertItem(index As Integer, item As MenuItem)
            item.ParentItem = Owner
            MyBase.InsertItem(index, item)
        End Sub

        Public Overloads Function Add(text As String) As MenuItem
            Dim it As New MenuItem(text)
            Add(it)
            Return it
        End Function
        Public Overloads Function Add(text As String, name As String) As MenuItem
            Dim it As New MenuItem(text, name)
            Add(it)
            Return it
        End Function
    End Class

    Public Class MenuItemEventArgs
        Inherits EventArgs
        Public Sub New(item As MenuItem)
            Me.Item = item
        End Sub
        Public ReadOnly Property Item As MenuItem
    End Class

    Public Delegate Sub MenuItemEventHandler(source As Object, e As MenuItemEventArgs)

    Public Class ASPxMenu
        Inherits ASPxWebControl
        Implements IPostBackEventHandler

        Private ReadOnly _items As New MenuItemCollection()

        Public Sub New()
            MyBase.New(HtmlTextWriterTag.Div)
        End Sub

        Public Event ItemClick As MenuItemEventHandler

        <PersistenceMode(PersistenceMode.InnerProperty), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Items As MenuItemCollection
            Get
                Return _items
            End Get
        End Property

        ''' <summary>
        ''' Unlike the item fields kept by SaveViewState, AutoPostBack and Orientation are plain
        ''' properties here, so values set in code do not survive a postback, whereas DevExpress
        ''' keeps control properties in view state.
        ''' </summary>
        Public Property AutoPostBack As Boolean
        Public Property Orientation As Orientation = Orientation.Horizontal

        Private Iterator Function AllItems(items As MenuItemCollection) As IEnumerable(Of MenuItem)
            For Each it As MenuItem In items
                Yield it
                For Each c As MenuItem In AllItems(it.Items)
                    Yield c
                Next
            Next
        End Function

        Protected Overrides Function SaveViewState() As Object
            Dim l As New List(Of Object)()
            For Each it As MenuItem In AllItems(_items)
                l.Add(New Triplet(it.Text, it.Visible, it.Enabled))
            Next
            Return New Pair(MyBase.SaveViewState(), l.ToArray())
        End Function

        Protected Overrides Sub LoadViewState(savedState As Object)
            Dim p As Pair = TryCast(savedState, Pair)
            If p Is Nothing Then
                MyBase.LoadViewState(savedState)
                Return
            End If
            MyBase.LoadViewState(p.First)
            Dim a As Object() = TryCast(p.Second, Object())
            Dim all As New List(Of MenuItem)(AllItems(_items))
            If a Is Nothing OrElse a.Length <> all.Count Then Return
            For i As Integer = 0 To a.Length - 1
                Dim t As Triplet = CType(a(i), Triplet)
                all(i).Text = CStr(t.First)
                all(i).Visible = CBool(t.Second)
                all(i).Enabled = CBool(t.Third)
            Next
        End Sub

        Public Sub RaisePostBackEvent(eventArgument As String) Implements IPostBackEventHandler.RaisePostBackEvent
            Dim coll As MenuItemCollection = _items
            Dim item As MenuItem = Nothing
            For Each part As String In If(eventArgument, "").Split("_"c)
                Dim n As Integer
                If Not Integer.TryParse(part, n) OrElse coll Is Nothing OrElse n < 0 OrElse n >= coll.Count Then Return
                item = coll(n)
                coll = item.Items
            Next
            If item IsNot Nothing AndAlso item.Visible AndAlso item.Enabled Then RaiseEvent ItemClick(Me, New MenuItemEventArgs(item))
        End Sub

        Protected Overrides Sub RenderContents(writer As HtmlTextWriter)
            writer.Write("<style type=""text/css"">.dxsm ul{list-style:none;margin:0;padding:0}.dxsm li{position:relative;padding:2px 8px}" &
                         ".dxsm>ul>li{display:" & If(Orientation = Orientation.Horizontal, "inline-block", "block") & "}" &
                         ".dxsm li ul{display:none;position:absolute;left:0;top:100%;background:#fff;border:1px solid #999;min-width:160px;z-index:9000}" &
                         ".dxsm li ul li ul{left:100%;top:0}.dxsm li:hover>ul{display:block}.dxsm .dxsmDis{color:#999}</style>")
            writer.Write("<div class=""dxsm"">")
            RenderItems(writer, _items, "")
            writer.Write("</div>")
        End Sub

        Private Sub RenderItems(writer As HtmlTextWriter, items As MenuItemCollection, path As String)
            writer.Write("<ul>")
            Dim serverClick As Boolean = AutoPostBack OrElse ItemClickEvent IsNot Nothing
            For i As Integer = 0 To items.Count - 1
                Dim it As MenuItem = items(i)
                If Not it.Visible Then Continue For
                Dim p As String = If(path = "", "", path & "_") & i
                writer.Write("<li" & If(it.Name <> "", " data-name=""" & HttpUtility.HtmlAttributeEncode(it.Name) & """", "") & If(it.ClientVisible, "", " style=""display:none""") & ">")
                Dim text As String = If(it.ImageUrl <> "", "<img src=""" & HttpUtility.HtmlAttributeEncode(ResolveClientUrl(it.ImageUrl)) & """ alt="""" /> ", "") & Encode(it.Text)
                If Not it.Enabled OrElse Not IsEnabled Then
                    writer.Write("<span class=""dxsmDis"">" & text & "</span>")
                ElseIf it.NavigateUrl <> "" Then
                    writer.Write("<a href=""" & HttpUtility.HtmlAttributeEncode(ResolveClientUrl(it.NavigateUrl)) & """" &
                                 If(it.Target <> "", " target=""" & HttpUtility.HtmlAttributeEncode(it.Target) & """", "") & ">" & text & "</a>")
                ElseIf serverClick OrElse ClientSideEvents.ItemClick <> "" Then
                    Dim js As String = "if(window[" & JsString(ClientObjectName) & "].raise(" & JsString(ClientSideEvents.ItemClick) & ",{item:{name:" & JsString(it.Name) & ",GetText:function(){return " & JsString(it.Text) & ";}}}," & If(serverClick, "true", "false") & "))__doPostBack(" & JsString(UniqueID) & "," & JsString(p) & ");return false;"
                    writer.Write("<a href=""#"" onclick=""" & HttpUtility.HtmlAttributeEncode(js) & """>" & text & "</a>")
                Else
                    writer.Write("<span>" & text & "</span>")
                End If
                If it.Items.Count > 0 Then RenderItems(writer, it.Items, p)
                writer.Write("</li>")
            Next
            writer.Write("</ul>")
        End Sub
    End Class
End Namespace
