<%@ Page Language="C#" AutoEventWireup="false" Inherits="vs.ASP._3.Test" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxTimer" TagPrefix="dxt" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server"><title>Playback test</title></head>
<body>
<!-- The viewer control (AvigilonActiveXv300); the server sets its login, address, camera and recorded time. -->
<object id="avigilon" classid="clsid:8AC35EF3-44B1-45C6-AEC4-CEC565BD84D3" width="800" height="600"></object>
<form id="form1" runat="server">
<dxe:ASPxButton ID="Aspxbutton2" runat="server" Text="Play" AutoPostBack="False" />
<dxe:ASPxButton ID="ASPxButton1" runat="server" Text="Stop" AutoPostBack="False" />
<dxt:ASPxTimer ID="timer1" runat="server" Enabled="False" ClientInstanceName="timer1" />
</form>
</body>
</html>
