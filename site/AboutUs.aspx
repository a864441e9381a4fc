<%@ Page Language="C#" AutoEventWireup="false" Inherits="vs.ASP._3.AboutUs" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<!DOCTYPE html>
<html>
<head runat="server" id="Head1"><title>About</title></head>
<body>
<form id="form1" runat="server">
<dxpc:ASPxPopupControl ID="ASPxPopupControl1" runat="server" HeaderText="About" ShowOnPageLoad="True" CloseAction="None" ShowCloseButton="False" PopupHorizontalAlign="WindowCenter" PopupVerticalAlign="WindowCenter"><ContentCollection><dxpc:PopupControlContentControl runat="server">
<asp:Panel ID="Panel1" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" HeaderText="About Us"><PanelCollection><dxrp:PanelContent runat="server">
<dxe:ASPxImage ID="ASPxImage1" runat="server" ImageUrl="~/WebImage/logo.png" AlternateText="" />
<br />
<asp:Label ID="Label1" runat="server" Text="Door access control system. Licensed modules:" />
<br />
<asp:Label ID="lblModule" runat="server" Text="" />
<br />
<asp:HyperLink ID="HyperLink1" runat="server" Text="Activate" NavigateUrl="~/License.aspx" />
<br />
<dxe:ASPxButton ID="ASPxButton4" runat="server" Text="Back" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
</form>
</body>
</html>
