<%@ Page Language="C#" AutoEventWireup="false" Inherits="Cam_CardTrack2" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxTimer" TagPrefix="dxt" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxCallbackPanel" TagPrefix="dxcp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<!DOCTYPE html>
<html>
<head runat="server"><title>Card Tracking</title></head>
<body>
<form id="form3" runat="server">
<!-- The camera viewer in the browser reads the script variables the server sets above (server
     address, login, camera names); it polls for the card's newest transaction through the
     callback below and reloads the page when one comes. -->
<table>
<tr><td><asp:Label ID="lbllocation" runat="server" Text="" /></td></tr>
<tr><td><asp:Label ID="lbllocation2" runat="server" Text="" /></td></tr>
<tr><td><asp:Label ID="lbllocation3" runat="server" Text="" /></td></tr>
<tr><td><asp:Label ID="lbllocation4" runat="server" Text="" /></td></tr>
</table>
<dxt:ASPxTimer ID="TimerCallBack" runat="server" Interval="3000" ClientInstanceName="TimerCallBack"><ClientSideEvents Tick="function(s,e){ASPxCallbackPanel1.PerformCallback('');}" /></dxt:ASPxTimer>
<dxcp:ASPxCallbackPanel ID="ASPxCallbackPanel1" runat="server" ClientInstanceName="ASPxCallbackPanel1"><PanelCollection><dxrp:PanelContent runat="server">
  <dxt:ASPxTimer ID="timer" runat="server" Enabled="False" Interval="500" ClientInstanceName="timer" />
</dxrp:PanelContent></PanelCollection></dxcp:ASPxCallbackPanel>

</form>
</body>
</html>
