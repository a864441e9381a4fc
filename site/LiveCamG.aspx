<%@ Page Language="C#" AutoEventWireup="false" Inherits="vs.ASP._3.LiveCamG" %>
<!DOCTYPE html>
<html>
<head runat="server"><title>Live Camera</title></head>
<body>
<form id="form1" runat="server">
<!-- The camera viewer in the browser (the video system's own player) reads the script variables
     the server writes above: server address, login and camera. -->
<asp:Label ID="lblCam1" runat="server" Text="" />
</form>
</body>
</html>
