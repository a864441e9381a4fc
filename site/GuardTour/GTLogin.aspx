<%@ Page Language="C#" AutoEventWireup="false" Inherits="GuardTour_GTLogin" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<!DOCTYPE html>
<html>
<head runat="server"><title>Guard Tour Login</title></head>
<body>
<form id="form1" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" HeaderText="Guard Tour System" Width="420px"><PanelCollection><dxrp:PanelContent runat="server">
<dxe:ASPxImage ID="ASPxImage2" runat="server" ImageUrl="~/WebImage/login.png" AlternateText="" />
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel2" runat="server" HeaderText="Login"><PanelCollection><dxrp:PanelContent runat="server">
<asp:Label ID="Label1" runat="server" Text="Please log in with your guard tour user." /><br />
<asp:Label ID="lblMsg" runat="server" Text="" ForeColor="Red" />
<table>
<tr><td><asp:Label ID="Label2" runat="server" Text="User Name" /></td><td><dxe:ASPxTextBox ID="txtUserName" runat="server" Width="170px" /></td></tr>
<tr><td><asp:Label ID="Label3" runat="server" Text="Password" /></td><td><dxe:ASPxTextBox ID="txtPass" runat="server" Password="True" Width="170px" /></td></tr>
<tr><td></td><td><dxe:ASPxButton ID="btnLogin" runat="server" Text="Login" /></td></tr>
</table>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</form>
</body>
</html>
