<%@ Page Language="C#" AutoEventWireup="false" Inherits="vs.ASP._3.LiveCamA" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxTimer" TagPrefix="dxt" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server"><title>Live Camera</title></head>
<body>
<!-- The live viewer control (AvigilonActiveXv300); the server sets its port, login, address and camera. -->
<object id="avigilon" classid="clsid:8AC35EF3-44B1-45C6-AEC4-CEC565BD84D3" width="800" height="600"></object>
<form id="form1" runat="server">
<dxt:ASPxTimer ID="timer1" runat="server" Enabled="False" ClientInstanceName="timer1" />
</form>
</body>
</html>
