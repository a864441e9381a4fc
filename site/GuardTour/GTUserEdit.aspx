<%@ Page Language="C#" AutoEventWireup="false" Inherits="GuardTour_GTUserEdit" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxMenu" TagPrefix="dxm" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxTabControl" TagPrefix="dxtc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxCallbackPanel" TagPrefix="dxcp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxClasses" TagPrefix="dx" %>
<!DOCTYPE html>
<html>
<head runat="server" id="Head1"><title>System User</title></head>
<body>
<form id="form1" runat="server">
<dxe:ASPxImage ID="ASPxImage1" runat="server" ImageUrl="~/WebImage/logo.png" AlternateText="" />
<dxm:ASPxMenu ID="ASPxMenu2" runat="server" AutoPostBack="True"><Items>
  <dxm:MenuItem Name="New" Text="New" NavigateUrl="~/GuardTour/GTUserEdit.aspx?Mode=New" />
  <dxm:MenuItem Name="Save" Text="Save" />
  <dxm:MenuItem Name="Save2" Text="Save and Close" />
  <dxm:MenuItem Name="Close" Text="Close" NavigateUrl="javascript:window.close();" />
</Items></dxm:ASPxMenu>
<dxcp:ASPxCallbackPanel ID="ASPxCallbackPanel1" runat="server"><PanelCollection><dxrp:PanelContent runat="server">
<dxtc:ASPxPageControl ID="ASPxPageControl1" runat="server" ActiveTabIndex="0"><TabPages><dxtc:TabPage Text="System User"><ContentCollection><dx:ContentControl runat="server">
<asp:Panel ID="Panel1" runat="server">
<asp:Label ID="lblHeaderModule" runat="server" Text="System User : &nbsp;&nbsp;" Font-Bold="True" />
<dxe:ASPxButton ID="btnSave" runat="server" Text="Save" />
<table>
<tr><td><asp:Label ID="Label1" runat="server" Text="User ID" /></td><td><asp:TextBox ID="txtID" runat="server" MaxLength="20" /></td></tr>
<tr><td><asp:Label ID="Label2" runat="server" Text="Password" /></td><td><asp:TextBox ID="txtPass" runat="server" MaxLength="20" /></td></tr>
<tr><td><asp:Label ID="Label4" runat="server" Text="Access Level" /></td><td><dxe:ASPxComboBox ID="cboAccessLevel" runat="server" SelectedIndex="1"><Items><dxe:ListEditItem Text="Admin" Value="Admin" /><dxe:ListEditItem Text="User" Value="User" /></Items></dxe:ASPxComboBox></td></tr>
</table>
</asp:Panel>
</dx:ContentControl></ContentCollection></dxtc:TabPage></TabPages></dxtc:ASPxPageControl>
</dxrp:PanelContent></PanelCollection></dxcp:ASPxCallbackPanel>
<asp:Label ID="Label3" runat="server" Text="Mode : " /><asp:Label ID="lblMode" runat="server" Text="" />
</form>
</body>
</html>
