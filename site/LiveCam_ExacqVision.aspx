<%@ Page Language="C#" AutoEventWireup="false" Inherits="vs.ASP._3.LiveCam_ExacqVision" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server"><title>Live Camera</title>
</head>
<body>
<!-- The live viewer in the browser (the video system's web player) reads these values. -->
<script type="text/javascript">
var ServerName = '<%= ServerName %>';
var LoginID = '<%= LoginID %>';
var LoginPassword = '<%= LoginPassword %>';
var CameraID = '<%= CameraID %>';
var CameraName = '<%= CameraName %>';</script>
<form id="form1" runat="server">
<table>
<tr><td><asp:Label ID="Label1" runat="server" Text="Camera Server :" /></td><td><asp:TextBox ID="txtCamServer" runat="server" ReadOnly="True" Width="220px" /></td></tr>
<tr><td><asp:Label ID="Label2" runat="server" Text="Camera :" /></td><td><asp:TextBox ID="txtCamName" runat="server" ReadOnly="True" Width="220px" /></td></tr>
<tr><td><asp:Label ID="Label3" runat="server" Text="Camera ID :" /></td><td><asp:TextBox ID="txtCamID" runat="server" ReadOnly="True" Width="220px" /></td></tr>
<tr><td><asp:Label ID="Label18" runat="server" Text="Door :" /></td><td><asp:TextBox ID="txtDoorName" runat="server" ReadOnly="True" Width="220px" /></td></tr>
<tr><td><asp:Label ID="Label19" runat="server" Text="Door IP :" /></td><td><asp:TextBox ID="txtDoorIP" runat="server" ReadOnly="True" Width="220px" /></td></tr>
<tr><td><asp:Label ID="Label20" runat="server" Text="Name :" /></td><td><asp:TextBox ID="txtCardName" runat="server" ReadOnly="True" Width="220px" /></td></tr>
<tr><td><asp:Label ID="Label21" runat="server" Text="Card No :" /></td><td><asp:TextBox ID="txtCardNo" runat="server" ReadOnly="True" Width="220px" /></td></tr>
</table>
</form>
</body>
</html>
