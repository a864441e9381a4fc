<%@ Page Language="C#" AutoEventWireup="false" Inherits="CardUserInfo" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxCallbackPanel" TagPrefix="dxcp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxTimer" TagPrefix="dxt" %>
<!DOCTYPE html>
<html>
<head runat="server"><title>Card User</title></head>
<body>
<form id="form1" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" Width="100%" HeaderText="Card User"><PanelCollection><dxrp:PanelContent runat="server">
  <dxcp:ASPxCallbackPanel ID="ASPxCallbackPanel1" runat="server" ClientInstanceName="ASPxCallbackPanel1"><PanelCollection><dxrp:PanelContent runat="server">
    <asp:Image ID="Image1" runat="server" ImageUrl="~/webimage/nophoto.jpg" Width="150px" />
    <asp:Label ID="Label1" runat="server" Text="Card No :" />
    <asp:Label ID="lblCard" runat="server" Text="" />
    <asp:Label ID="Label2" runat="server" Text="Name :" />
    <asp:Label ID="lblName" runat="server" Text="" />
    <dxt:ASPxTimer ID="timer2" runat="server" ClientInstanceName="timer2" Enabled="False" Interval="1000" />
  </dxrp:PanelContent></PanelCollection></dxcp:ASPxCallbackPanel>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxt:ASPxTimer ID="timer" runat="server" Interval="3000"><ClientSideEvents Tick="function(s,e){ASPxCallbackPanel1.PerformCallback('');}" /></dxt:ASPxTimer>
<dxt:ASPxTimer ID="Aspxtimer1" runat="server" ClientInstanceName="Aspxtimer1" Enabled="False" Interval="60000" />
</form>
</body>
</html>
