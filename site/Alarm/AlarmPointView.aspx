<%@ Page Language="C#" AutoEventWireup="false" Inherits="AlarmPointView" MasterPageFile="~/MasterPage.master" Title="Alarm Point" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanelBody" runat="server" Width="100%" HeaderText="Alarm Point"><PanelCollection><dxrp:PanelContent runat="server">
  <asp:Label ID="lblError" runat="server" Text="" ForeColor="Red" />
  <dxwgv:ASPxGridView ID="DataGrid" runat="server" KeyFieldName="TagName"><Columns><dxwgv:GridViewDataTextColumn FieldName="Controller" Caption="Controller" VisibleIndex="1" /><dxwgv:GridViewDataTextColumn FieldName="TagName" Caption="Tag Name" VisibleIndex="2" /><dxwgv:GridViewDataTextColumn FieldName="PointNo" Caption="Point No" VisibleIndex="3" /><dxwgv:GridViewDataTextColumn FieldName="Desc" Caption="Description" VisibleIndex="4" /><dxwgv:GridViewDataTextColumn FieldName="Type" Caption="Type" VisibleIndex="5" /><dxwgv:GridViewDataTextColumn FieldName="Active" Caption="Active" VisibleIndex="6" /><dxwgv:GridViewDataTextColumn FieldName="Active24hours" Caption="Active 24 Hours" VisibleIndex="7" /><dxwgv:GridViewDataTextColumn FieldName="ActiveLow" Caption="Active Low" VisibleIndex="8" /><dxwgv:GridViewDataTextColumn FieldName="TriggerOutput" Caption="Trigger Output" VisibleIndex="9" /></Columns><SettingsBehavior AllowFocusedRow="True" /></dxwgv:ASPxGridView>
  <dxe:ASPxButton ID="BtnAdd" runat="server" Text="Add" />
  <dxe:ASPxButton ID="BtnEdit" runat="server" Text="Edit" />
  <dxe:ASPxButton ID="BtnDelete" runat="server" Text="Delete" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxpc:ASPxPopupControl ID="Popup" runat="server" ClientInstanceName="Popup" HeaderText="Delete" Modal="True" PopupHorizontalAlign="WindowCenter" PopupVerticalAlign="WindowCenter"><ContentCollection><dxpc:PopupControlContentControl runat="server">
  <asp:Panel ID="Panel1" runat="server">
    <asp:Label ID="Label1" runat="server" Text="Delete the selected alarm point?" />
    <dxe:ASPxButton ID="ASPxButton1" runat="server" Text="OK" />
    <dxe:ASPxButton ID="ASPxButton2" runat="server" Text="Cancel" AutoPostBack="False"><ClientSideEvents Click="function(s,e){Popup.Hide();}" /></dxe:ASPxButton>
  </asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
</asp:Content>
