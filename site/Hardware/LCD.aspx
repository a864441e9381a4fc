<%@ Page Language="C#" AutoEventWireup="false" Inherits="LCD" MasterPageFile="~/MasterPage.master" Title="LCD Message" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanelBody" runat="server" Width="100%" HeaderText="LCD Message Display"><PanelCollection><dxrp:PanelContent runat="server">
  <dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" HeaderText="Messages"><PanelCollection><dxrp:PanelContent runat="server">
    <table>
      <tr><td><asp:Label ID="Label1" runat="server" Text="Line 1" /></td><td><asp:TextBox ID="txtLCD1" runat="server" MaxLength="100" Width="300px" /></td></tr>
      <tr><td><asp:Label ID="Label2" runat="server" Text="Line 2" /></td><td><asp:TextBox ID="txtLCD2" runat="server" MaxLength="100" Width="300px" /></td></tr>
      <tr><td><asp:Label ID="Label3" runat="server" Text="Line 3" /></td><td><asp:TextBox ID="txtLCD3" runat="server" MaxLength="100" Width="300px" /></td></tr>
    </table>
  </dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
  <dxe:ASPxButton ID="BtnSave" runat="server" Text="Save" />
  <dxe:ASPxButton ID="ASPxButton1" runat="server" Text="Cancel" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxpc:ASPxPopupControl ID="Popup" runat="server" ClientInstanceName="Popup" HeaderText="System" Modal="True" PopupHorizontalAlign="WindowCenter" PopupVerticalAlign="WindowCenter"><ContentCollection><dxpc:PopupControlContentControl runat="server">
  <asp:Panel ID="Panel1" runat="server">
    <asp:Label ID="Label7" runat="server" Text="LCD messages saved. Download them to the controllers?" />
    <dxe:ASPxButton ID="ASPxButton2" runat="server" Text="OK" />
    <dxe:ASPxButton ID="ASPxButton3" runat="server" Text="Cancel" />
  </asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
</asp:Content>
