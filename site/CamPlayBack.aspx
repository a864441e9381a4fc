<%@ Page Language="C#" AutoEventWireup="false" Inherits="vs.ASP._3.CamPlayBack" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxTimer" TagPrefix="dxt" %>
<!DOCTYPE html>
<html>
<head runat="server"><title>Playback</title></head>
<body>
<form id="form1" runat="server">
<!-- The playback viewer in the browser (the video system's own player) reads the script variables
     the server writes above: time, server address, login and camera. -->
<asp:Label ID="Label5" runat="server" Text="Playback" Font-Bold="True" />
<table>
<tr><td><asp:Label ID="lblDoor" runat="server" Text="Door :" /></td><td><asp:TextBox ID="txtDoor" runat="server" ReadOnly="True" Width="220px" /></td></tr>
<tr><td><asp:Label ID="lblTransaction" runat="server" Text="Transaction :" /></td><td><asp:TextBox ID="txtTransaction" runat="server" ReadOnly="True" Width="220px" /></td></tr>
<tr><td><asp:Label ID="lblDatetime" runat="server" Text="Date Time :" /></td><td><asp:TextBox ID="txtDateTime" runat="server" ReadOnly="True" Width="220px" /></td></tr>
</table>
<dxt:ASPxTimer ID="ASPxTimer1" runat="server" Enabled="False" ClientInstanceName="ASPxTimer1" />
</form>
</body>
</html>
