<%@ Page Language="C#" AutoEventWireup="false" Inherits="DepartmentEdit" MasterPageFile="~/MasterPage.master" Title="Department" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanelBody" runat="server" Width="100%" HeaderText="Department"><PanelCollection><dxrp:PanelContent runat="server">
  <asp:Label ID="lblMessage" runat="server" Text="" ForeColor="Red" />
  <dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" HeaderText="Detail"><PanelCollection><dxrp:PanelContent runat="server">
    <table>
      <tr><td><asp:Label ID="Label3" runat="server" Text="Department Code" /></td><td><asp:TextBox ID="txtCode" runat="server" MaxLength="50" /></td></tr>
      <tr><td><asp:Label ID="Label1" runat="server" Text="Description" /></td><td><asp:TextBox ID="txtDesc" runat="server" MaxLength="255" /></td></tr>
    </table>
  </dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
  <dxe:ASPxButton ID="BtnEdit" runat="server" Text="Save" />
  <dxe:ASPxButton ID="btnCancel" runat="server" Text="Cancel" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</asp:Content>
