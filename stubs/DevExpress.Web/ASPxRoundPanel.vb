' Stands in for DevExpress.Web.ASPxRoundPanel: ASPxRoundPanel and the panel content classes
' (PanelContent, PanelCollection) that ASPxRoundPanel and ASPxCallbackPanel hold their markup in:
'   <dxrp:ASPxRoundPanel ID="p" runat="server" HeaderText="..."><PanelCollection>
'     <dxrp:PanelContent runat="server"> ...controls... </dxrp:PanelContent>
'   </PanelCollection></dxrp:ASPxRoundPanel>
Imports System.Collections.ObjectModel
Imports DevExpress.Web.ASPxClasses

Namespace DevExpress.Web.ASPxRoundPanel

    Public Class PanelContent
        Inherits ContentControl
    End Class

    ''' <summary>The content controls of a panel; each one added joins the panel's control tree.</summary>
    Public Class PanelCollection
        Inherits Collection(Of PanelContent)
        Private ReadOnly _owner As Control
        Public Sub New(owner As Control)
            _owner = owner
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As PanelContent)
            MyBase.InsertItem(index, item)
            If item IsNot Nothing AndAlso item.Parent Is Nothing Then _owner.Controls.Add(item)
        End Sub
    End Class

    ''' <summary>A container that renders the controls of its PanelCollection.</summary>
    Public MustInherit Class ASPxPanelContainerBase
        Inherits ASPxWebControl

        Private _panels As PanelCollection

        Protected Sub New()
            MyBase.New(HtmlTextWriterTag.Div)
        End Sub

        <PersistenceMode(PersistenceMode.InnerProperty), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property PanelCollection As PanelCollection
            Get
                If _panels Is Nothing Then _panels = New PanelCollection(Me)
                Return _panels
            End Get
        End Property

        Private _backgroundImage As BackgroundImage
        <PersistenceMode(PersistenceMode.InnerProperty), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property BackgroundImage As BackgroundImage
            Get
                If _backgroundImage Is Nothing Then _backgroundImage = New BackgroundImage(ViewState)
                Return _backgroundImage
            End Get
        End Property

        Protected Overrides Sub AddAttributesToRender(writer As HtmlTextWriter)
            MyBase.AddAttributesToRender(writer)
            BackgroundImage.AddTo(writer, Me)
        End Sub

        Protected Sub RenderPanelChildren(writer As HtmlTextWriter)
            For Each c As Control In Controls
                c.RenderControl(writer)
            Next
        End Sub
    End Class

    ''' <summary>A naming container, as the real panel is: its children's ids start with the panel's.</summary>
    Public Class ASPxRoundPanel
        Inherits ASPxPanelContainerBase
        Implements INamingContainer

        Public Property HeaderText As String
            Get
                Return CStr(If(ViewState("HeaderText"), ""))
            End Get
            Set(value As String)
                ViewState("HeaderText") = value
            End Set
        End Property

        Public Property ShowHeader As Boolean = True
        Public Property View As String = ""
        Public Property Collapsed As Boolean

        Protected Overrides Sub RenderContents(writer As HtmlTextWriter)
            If ShowHeader Then
                writer.Write("<div class=""dxrpHeader"" style=""font-weight:bold"">" & Encode(HeaderText) & "</div>")
            End If
            writer.Write("<div class=""dxrpContent"">")
            RenderPanelChildren(writer)
            writer.Write("</div>")
        End Sub
    End Class
End Namespace
