<%@ Page Language="C#" AutoEventWireup="false" Inherits="vs.ASP._3.LiveCamN" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxTimer" TagPrefix="dxt" %>
<!DOCTYPE html>
<html>
<head runat="server"><title>Live Camera</title></head>
<body>
<form id="form1" runat="server">
<!-- The camera viewer in the browser (the video system's own player) reads the script variables
     the server writes above: server address, login and camera. -->
<dxt:ASPxTimer ID="ASPxTimer1" runat="server" Enabled="False" ClientInstanceName="ASPxTimer1" />
</form>
</body>
</html>
