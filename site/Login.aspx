<%@ Page Language="C#" AutoEventWireup="false" Inherits="vs.ASP._3.Login" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<!DOCTYPE html>
<html>
<head runat="server" id="Head1"><title>Login</title></head>
<body>
<form id="form1" runat="server">
<dxpc:ASPxPopupControl ID="ASPxPopupControl1" runat="server" HeaderText="Login" ShowOnPageLoad="True" CloseAction="None" ShowCloseButton="False" Modal="False" PopupHorizontalAlign="WindowCenter" PopupVerticalAlign="WindowCenter"><ContentCollection><dxpc:PopupControlContentControl runat="server">
<asp:Panel ID="Panel1" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" HeaderText="<%$ Resources:HeaderLogin %>"><PanelCollection><dxrp:PanelContent runat="server">
<dxe:ASPxImage ID="ASPxImage1" runat="server" ImageUrl="~/WebImage/login.png" AlternateText="" />
<table><tr><td><asp:Label ID="Label3" runat="server" Text="<%$ Resources:LanguageLabel %>" /></td><td><dxe:ASPxComboBox ID="cboLanguage" runat="server" AutoPostBack="True"><Items><dxe:ListEditItem Text="English" Value="en-US" /><dxe:ListEditItem Text="Portuguese" Value="pt-BR" /><dxe:ListEditItem Text="Spanish" Value="es-ES" /><dxe:ListEditItem Text="Chinese" Value="zh-CN" /></Items></dxe:ASPxComboBox></td></tr>
<tr><td><asp:Label ID="Label1" runat="server" Text="<%$ Resources:UserNameLabel %>" /></td><td><dxe:ASPxTextBox ID="txtUserName" runat="server" /></td></tr>
<tr><td><asp:Label ID="Label2" runat="server" Text="<%$ Resources:PasswordLabel %>" /></td><td><dxe:ASPxTextBox ID="txtPass" runat="server" Password="True" /></td></tr>
<tr><td></td><td><dxe:ASPxButton ID="btnLogin" runat="server" Text="<%$ Resources:LoginButton %>" /></td></tr></table>
<asp:Label ID="lblMsg" runat="server" Text="" ForeColor="Red" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
<dxe:ASPxButton ID="ASPxButton4" runat="server" Text="English" />
<dxe:ASPxButton ID="ASPxButton3" runat="server" Text="Português" />
<dxe:ASPxButton ID="ASPxButton2" runat="server" Text="中文" />
</form>
</body>
</html>
