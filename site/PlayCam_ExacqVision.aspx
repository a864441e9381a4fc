<%@ Page Language="C#" AutoEventWireup="false" Inherits="vs.ASP._3.PlayCam_ExacqVision" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server"><title>Playback</title>
</head>
<body>
<!-- The playback viewer in the browser (the video system's web player) reads these values; the
     buttons below drive it. -->
<script type="text/javascript">
var ServerName = '<%= ServerName %>';
var LoginID = '<%= LoginID %>';
var LoginPassword = '<%= LoginPassword %>';
var CameraID = '<%= CameraID %>';
var CameraName = '<%= CameraName %>';
var DayFrom = '<%= DayFrom %>';
var MonthFrom = '<%= MonthFrom %>';
var YearFrom = '<%= YearFrom %>';
var HourFrom = '<%= HourFrom %>';
var MinFrom = '<%= MinFrom %>';
var SecFrom = '<%= SecFrom %>';
var DayTo = '<%= DayTo %>';
var MonthTo = '<%= MonthTo %>';
var YearTo = '<%= YearTo %>';
var HourTo = '<%= HourTo %>';
var MinTo = '<%= MinTo %>';
var SecTo = '<%= SecTo %>';</script>
<form id="form1" runat="server">
<asp:Button ID="btnRewind" runat="server" Text="&lt;&lt;" OnClientClick="return false;" />
<asp:Button ID="btnPause" runat="server" Text="||" OnClientClick="return false;" />
<asp:Button ID="btnPlay" runat="server" Text="&gt;" OnClientClick="return false;" />
<asp:Button ID="btnForward" runat="server" Text="&gt;&gt;" OnClientClick="return false;" />
<table>
<tr><td><asp:Label ID="Label18" runat="server" Text="Door :" /></td><td><asp:TextBox ID="txtDoorName" runat="server" ReadOnly="True" Width="220px" /></td></tr>
<tr><td><asp:Label ID="Label22" runat="server" Text="Transaction :" /></td><td><asp:TextBox ID="txtTrxType" runat="server" ReadOnly="True" Width="220px" /></td></tr>
<tr><td><asp:Label ID="Label21" runat="server" Text="Card No :" /></td><td><asp:TextBox ID="txtCardNo" runat="server" ReadOnly="True" Width="220px" /></td></tr>
<tr><td><asp:Label ID="Label17" runat="server" Text="Camera :" /></td><td><asp:TextBox ID="txtCamName" runat="server" ReadOnly="True" Width="220px" /></td></tr>
<tr><td><asp:Label ID="Label1" runat="server" Text="From :" /></td><td><asp:TextBox ID="txtDateTimeFrom" runat="server" ReadOnly="True" Width="220px" /></td></tr>
<tr><td><asp:Label ID="Label2" runat="server" Text="To :" /></td><td><asp:TextBox ID="txtDateTimeTo" runat="server" ReadOnly="True" Width="220px" /></td></tr>
<tr><td><asp:Label ID="Label3" runat="server" Text="Camera Server :" /></td><td><asp:TextBox ID="txtCamServer" runat="server" ReadOnly="True" Width="220px" /></td></tr>
<tr><td><asp:Label ID="Label16" runat="server" Text="Camera ID :" /></td><td><asp:TextBox ID="txtCamID" runat="server" ReadOnly="True" Width="220px" /></td></tr>
</table>
</form>
</body>
</html>
