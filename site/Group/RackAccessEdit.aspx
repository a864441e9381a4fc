<%@ Page Language="C#" AutoEventWireup="false" Inherits="RackAccessEdit" MasterPageFile="~/MasterPage.master" Title="Rack Access Level" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanelBody" runat="server" Width="100%" HeaderText="Rack Access Level"><PanelCollection><dxrp:PanelContent runat="server">
  <asp:Label ID="lblMessage" runat="server" Text="" ForeColor="Red" />
  <asp:Label ID="Label1" runat="server" Text="Access Level No" />
  <dxe:ASPxSpinEdit ID="txtTimeSetNo" runat="server" MinValue="0" MaxValue="255" NumberType="Integer" Width="80px" /><br />
  <asp:Label ID="Label3" runat="server" Text="Description" />
  <asp:TextBox ID="txtDesc" runat="server" /><br />
  <dxrp:ASPxRoundPanel ID="ASPxRoundPanel2" runat="server" Width="100%" HeaderText="Range 1"><PanelCollection><dxrp:PanelContent runat="server">
    <asp:Label ID="Label6" runat="server" Text="From" />
    <asp:DropDownList ID="from1" runat="server" /><br />
    <asp:Label ID="Label7" runat="server" Text="To" />
    <asp:DropDownList ID="to1" runat="server" /><br />
  </dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
  <dxrp:ASPxRoundPanel ID="ASPxRoundPanel3" runat="server" Width="100%" HeaderText="Range 2"><PanelCollection><dxrp:PanelContent runat="server">
    <asp:Label ID="Label10" runat="server" Text="From" />
    <asp:DropDownList ID="from2" runat="server" /><br />
    <asp:Label ID="Label11" runat="server" Text="To" />
    <asp:DropDownList ID="to2" runat="server" /><br />
  </dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
  <dxrp:ASPxRoundPanel ID="ASPxRoundPanel4" runat="server" Width="100%" HeaderText="Range 3"><PanelCollection><dxrp:PanelContent runat="server">
    <asp:Label ID="Label14" runat="server" Text="From" />
    <asp:DropDownList ID="from3" runat="server" /><br />
    <asp:Label ID="Label15" runat="server" Text="To" />
    <asp:DropDownList ID="to3" runat="server" /><br />
  </dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
  <dxrp:ASPxRoundPanel ID="ASPxRoundPanel5" runat="server" Width="100%" HeaderText="Range 4"><PanelCollection><dxrp:PanelContent ID="PanelContent1" runat="server">
    <asp:Label ID="Label18" runat="server" Text="From" />
    <asp:DropDownList ID="from4" runat="server" /><br />
    <asp:Label ID="Label19" runat="server" Text="To" />
    <asp:DropDownList ID="to4" runat="server" /><br />
  </dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
  <dxrp:ASPxRoundPanel ID="ASPxRoundPanel6" runat="server" Width="100%" HeaderText="Range 5"><PanelCollection><dxrp:PanelContent ID="PanelContent2" runat="server">
    <asp:Label ID="Label22" runat="server" Text="From" />
    <asp:DropDownList ID="from5" runat="server" /><br />
    <asp:Label ID="Label23" runat="server" Text="To" />
    <asp:DropDownList ID="to5" runat="server" /><br />
  </dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
  <dxrp:ASPxRoundPanel ID="ASPxRoundPanel7" runat="server" Width="100%" HeaderText="Range 6"><PanelCollection><dxrp:PanelContent ID="PanelContent3" runat="server">
    <asp:Label ID="Label26" runat="server" Text="From" />
    <asp:DropDownList ID="from6" runat="server" /><br />
    <asp:Label ID="Label27" runat="server" Text="To" />
    <asp:DropDownList ID="to6" runat="server" /><br />
  </dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
  <dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" Width="100%" HeaderText=""><PanelCollection><dxrp:PanelContent runat="server">
    <dxe:ASPxButton ID="BtnEdit" runat="server" Text="Save" />
    <dxe:ASPxButton ID="ASPxButton1" runat="server" Text="Cancel" />
  </dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</asp:Content>
