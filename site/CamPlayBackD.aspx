<%@ Page Language="C#" AutoEventWireup="false" Inherits="vs.ASP._3.CamPlayBackD" %>
<!DOCTYPE html>
<html>
<head runat="server"><title>Playback</title></head>
<body>
<!-- The server writes the playback viewer object (XDigiPlayback) with its connection, camera and time window. -->
<form id="form1" runat="server">
<table>
<tr><td><asp:Label ID="Label4" runat="server" Text="Door :" /></td><td><asp:TextBox ID="txtDoor" runat="server" ReadOnly="True" Width="220px" /></td></tr>
<tr><td><asp:Label ID="Label2" runat="server" Text="Transaction :" /></td><td><asp:TextBox ID="txtTransaction" runat="server" ReadOnly="True" Width="220px" /></td></tr>
<tr><td><asp:Label ID="Label1" runat="server" Text="Date Time :" /></td><td><asp:TextBox ID="txtDateTime" runat="server" ReadOnly="True" Width="220px" /></td></tr>
</table>
</form>
</body>
</html>
