<%@ Page Language="C#" AutoEventWireup="false" Inherits="vs.ASP._3.CamWatchN" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxTimer" TagPrefix="dxt" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxCallbackPanel" TagPrefix="dxcp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<!DOCTYPE html>
<html>
<head runat="server"><title>Entry / Exit Watch</title></head>
<body>
<form id="form1" runat="server">
<!-- The viewer in the browser plays the entry and the exit cameras of the latest exit; the callback
     polls for a newer exit and the page reloads when one comes. -->
<dxt:ASPxTimer ID="ASPxTimer1" runat="server" Enabled="False" ClientInstanceName="ASPxTimer1" />
<dxt:ASPxTimer ID="ASPxTimer3" runat="server" Enabled="False" ClientInstanceName="ASPxTimer3" />
<dxt:ASPxTimer ID="ASPxTimer4" runat="server" Enabled="False" ClientInstanceName="ASPxTimer4" />
<dxt:ASPxTimer ID="Aspxtimer2" runat="server" Enabled="False" ClientInstanceName="Aspxtimer2" />
<table>
<tr><td><asp:Label ID="lbl1" runat="server" Text="Door :" /></td><td><asp:TextBox ID="txtDoor" runat="server" ReadOnly="True" Width="220px" /></td></tr>
<tr><td><asp:Label ID="lbl2" runat="server" Text="Name :" /></td><td><asp:TextBox ID="txtName" runat="server" ReadOnly="True" Width="220px" /></td></tr>
<tr><td><asp:Label ID="lbl3" runat="server" Text="Card No :" /></td><td><asp:TextBox ID="txtCardNo" runat="server" ReadOnly="True" Width="220px" /></td></tr>
<tr><td><asp:Label ID="lbl4" runat="server" Text="Entry Time :" /></td><td><asp:TextBox ID="txtEntry" runat="server" ReadOnly="True" Width="220px" /></td></tr>
<tr><td><asp:Label ID="lbl5" runat="server" Text="Exit Time :" /></td><td><asp:TextBox ID="TxtExit" runat="server" ReadOnly="True" Width="220px" /></td></tr>
</table>
<dxcp:ASPxCallbackPanel ID="ASPxCallbackPanel1" runat="server" ClientInstanceName="ASPxCallbackPanel1"><PanelCollection><dxrp:PanelContent runat="server">
  <dxt:ASPxTimer ID="timer" runat="server" Enabled="False" Interval="500" ClientInstanceName="timer" />
</dxrp:PanelContent></PanelCollection></dxcp:ASPxCallbackPanel>
<dxt:ASPxTimer ID="TimerCallBack" runat="server" Interval="3000" ClientInstanceName="TimerCallBack"><ClientSideEvents Tick="function(s,e){ASPxCallbackPanel1.PerformCallback('');}" /></dxt:ASPxTimer>
</form>
</body>
</html>
