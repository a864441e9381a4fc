<%@ Page Language="C#" AutoEventWireup="false" Inherits="DoorPointer" MasterPageFile="~/MasterPage.master" Title="Door Pointer" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanelBody" runat="server" Width="100%" HeaderText="Controller Transaction Pointer"><PanelCollection><dxrp:PanelContent runat="server">
  <asp:Label ID="lblMessage" runat="server" Text="" ForeColor="Red" />
  <dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" HeaderText="Pointer"><PanelCollection><dxrp:PanelContent runat="server">
    <asp:Label ID="lblCardNo" runat="server" Text="Controller" />
    <asp:TextBox ID="txtController" runat="server" ReadOnly="True" /><br />
    <asp:Label ID="Label3" runat="server" Text="New pointer" />
    <dxe:ASPxSpinEdit ID="txtPointer" runat="server" MinValue="0" MaxValue="99999" NumberType="Integer" Number="0" Width="100px" />
  </dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
  <dxe:ASPxButton ID="BtnSave" runat="server" Text="Save" />
  <dxe:ASPxButton ID="BtnCancel" runat="server" Text="Cancel" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</asp:Content>
