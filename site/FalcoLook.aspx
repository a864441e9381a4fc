<%@ Page Language="C#" AutoEventWireup="false" Inherits="vs.ASP._3.FalcoLook" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxTimer" TagPrefix="dxt" %>
<!DOCTYPE html>
<html>
<head runat="server"><title>Card Photo</title></head>
<body>
<form id="form1" runat="server">
<!-- The playback viewer in the browser (the video system's own player) reads the script variables
     the server writes above: time, server address, login and camera. -->
<asp:Label ID="Label1" runat="server" Text="Card Photo" Font-Bold="True" /><br />
<asp:Image ID="Image1" runat="server" Width="160px" AlternateText="Photo" /><br />
<asp:Label ID="Label5" runat="server" Text="Camera" Font-Bold="True" />
<dxt:ASPxTimer ID="ASPxTimer1" runat="server" Enabled="False" ClientInstanceName="ASPxTimer1" />
</form>
</body>
</html>
