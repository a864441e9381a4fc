<%@ Page Language="C#" AutoEventWireup="false" Inherits="vs.ASP._3.LiveCamD" %>
<!DOCTYPE html>
<html>
<head runat="server"><title>Live Camera</title></head>
<body>
<!-- The server writes the live viewer object (XDigiLive) with its connection and camera. -->
<form id="form1" runat="server"></form>
</body>
</html>
