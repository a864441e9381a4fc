<%@ Page Language="C#" AutoEventWireup="false" Inherits="RackAccess" MasterPageFile="~/MasterPage.master" Title="Rack Access Level" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanelBody" runat="server" Width="100%" HeaderText="Rack Access Level"><PanelCollection><dxrp:PanelContent runat="server">
  <asp:Label ID="lblError" runat="server" Text="" ForeColor="Red" />
  <dxwgv:ASPxGridView ID="DataGrid" runat="server" KeyFieldName="LiftID"><Columns><dxwgv:GridViewDataTextColumn FieldName="LiftID" Caption="Level No" VisibleIndex="1" /><dxwgv:GridViewDataTextColumn FieldName="Descr" Caption="Description" VisibleIndex="2" /><dxwgv:GridViewDataTextColumn FieldName="Start01" Caption="From 1" VisibleIndex="3" /><dxwgv:GridViewDataTextColumn FieldName="End01" Caption="To 1" VisibleIndex="4" /><dxwgv:GridViewDataTextColumn FieldName="Start02" Caption="From 2" VisibleIndex="5" /><dxwgv:GridViewDataTextColumn FieldName="End02" Caption="To 2" VisibleIndex="6" /><dxwgv:GridViewDataTextColumn FieldName="Start03" Caption="From 3" VisibleIndex="7" /><dxwgv:GridViewDataTextColumn FieldName="End03" Caption="To 3" VisibleIndex="8" /><dxwgv:GridViewDataTextColumn FieldName="Start04" Caption="From 4" VisibleIndex="9" /><dxwgv:GridViewDataTextColumn FieldName="End04" Caption="To 4" VisibleIndex="10" /><dxwgv:GridViewDataTextColumn FieldName="Start05" Caption="From 5" VisibleIndex="11" /><dxwgv:GridViewDataTextColumn FieldName="End05" Caption="To 5" VisibleIndex="12" /><dxwgv:GridViewDataTextColumn FieldName="Start06" Caption="From 6" VisibleIndex="13" /><dxwgv:GridViewDataTextColumn FieldName="End06" Caption="To 6" VisibleIndex="14" /></Columns><SettingsBehavior AllowFocusedRow="True" /></dxwgv:ASPxGridView>
  <dxe:ASPxButton ID="BtnAdd" runat="server" Text="Add" />
  <dxe:ASPxButton ID="BtnEdit" runat="server" Text="Edit" />
  <dxe:ASPxButton ID="BtnDelete" runat="server" Text="Delete" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxpc:ASPxPopupControl ID="Popup" runat="server" ClientInstanceName="Popup" HeaderText="Delete" Modal="True" PopupHorizontalAlign="WindowCenter" PopupVerticalAlign="WindowCenter"><ContentCollection><dxpc:PopupControlContentControl runat="server">
  <asp:Panel ID="Panel1" runat="server">
    <asp:Label ID="Label1" runat="server" Text="Delete the selected access level?" />
    <dxe:ASPxButton ID="ASPxButton1" runat="server" Text="OK" />
    <dxe:ASPxButton ID="ASPxButton2" runat="server" Text="Cancel" AutoPostBack="False"><ClientSideEvents Click="function(s,e){Popup.Hide();}" /></dxe:ASPxButton>
  </asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
</asp:Content>
