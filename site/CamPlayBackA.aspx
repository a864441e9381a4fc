<%@ Page Language="C#" AutoEventWireup="false" Inherits="vs.ASP._3.CamPlayBackA" %>
<!DOCTYPE html>
<html>
<head runat="server"><title>Playback</title></head>
<body>
<!-- The viewer control (AvigilonActiveXv300); the server sets its port, login, address, camera and the recorded time. -->
<object id="avigilon" classid="clsid:8AC35EF3-44B1-45C6-AEC4-CEC565BD84D3" width="800" height="600"></object>
<form id="form1" runat="server">
<asp:Label ID="Label5" runat="server" Text="Playback" Font-Bold="True" /> <asp:Label ID="lblSave" runat="server" Text="Save" />
<table>
<tr><td><asp:Label ID="lbldoor" runat="server" Text="Door :" /></td><td><asp:TextBox ID="txtDoor" runat="server" ReadOnly="True" Width="220px" /></td></tr>
<tr><td><asp:Label ID="lblTransaction" runat="server" Text="Transaction :" /></td><td><asp:TextBox ID="txtTransaction" runat="server" ReadOnly="True" Width="220px" /></td></tr>
<tr><td><asp:Label ID="lblDatetime" runat="server" Text="Date Time :" /></td><td><asp:TextBox ID="txtDateTime" runat="server" ReadOnly="True" Width="220px" /></td></tr>
</table>
</form>
</body>
</html>
