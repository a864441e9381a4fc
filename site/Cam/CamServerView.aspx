<%@ Page Language="C#" AutoEventWireup="false" Inherits="CamServerView" MasterPageFile="~/MasterPage.master" Title="Camera Server" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<asp:Label ID="Label2" runat="server" Text="Camera Server" Font-Bold="True" /><br />
<asp:Label ID="lblError" runat="server" Text="" ForeColor="Red" /><br />
<dxe:ASPxButton ID="BtnAdd" runat="server" Text="Add" />
<dxe:ASPxButton ID="BtnEdit" runat="server" Text="Edit" />
<dxe:ASPxButton ID="BtnDelete" runat="server" Text="Delete" />
<dxwgv:ASPxGridView ID="DataGrid" runat="server" KeyFieldName="Table11_01" AutoGenerateColumns="False" Width="100%" ClientInstanceName="DataGrid"><Columns>
  <dxwgv:GridViewDataTextColumn FieldName="No" Caption="No" VisibleIndex="0" UnboundType="String" />
  <dxwgv:GridViewDataTextColumn FieldName="Table11_01" Caption="Camera Server" VisibleIndex="1" />
  <dxwgv:GridViewDataTextColumn FieldName="Table11_02" Caption="IP Address" VisibleIndex="2" />
  <dxwgv:GridViewDataTextColumn FieldName="Table11_03" Caption="Port" VisibleIndex="3" />
  <dxwgv:GridViewDataTextColumn FieldName="Table11_04" Caption="Playback Port" VisibleIndex="4" />
  <dxwgv:GridViewDataTextColumn FieldName="Table11_05" Caption="Login ID" VisibleIndex="5" />
</Columns><SettingsBehavior AllowFocusedRow="True" /></dxwgv:ASPxGridView>
<dxpc:ASPxPopupControl ID="Popup" runat="server" ClientInstanceName="Popup" HeaderText="Delete" Modal="True" PopupHorizontalAlign="WindowCenter" PopupVerticalAlign="WindowCenter"><ContentCollection><dxpc:PopupControlContentControl runat="server">
  <asp:Panel ID="Panel1" runat="server">
    <asp:Label ID="Label1" runat="server" Text="Delete this camera server and all its cameras?" />
    <dxe:ASPxButton ID="ASPxButton1" runat="server" Text="OK" />
    <dxe:ASPxButton ID="ASPxButton2" runat="server" Text="Cancel" AutoPostBack="False"><ClientSideEvents Click="function(s,e){Popup.Hide();}" /></dxe:ASPxButton>
  </asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
</asp:Content>
