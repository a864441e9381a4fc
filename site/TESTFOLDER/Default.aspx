<%@ Page Language="C#" AutoEventWireup="false" Inherits="TESTFOLDER_Default" %>
<%@ Register Assembly="EO.Web" Namespace="EO.Web" TagPrefix="eo" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<!DOCTYPE html>
<html>
<head runat="server" id="Head1"><title>Progress bar test</title></head>
<body>
<form id="form1" runat="server">
<eo:ProgressBar ID="ProgressBar1" runat="server" Width="300px" StartTaskButton="btnStart" StopButton="btnStop" OnRunTask="ProgressBar1_RunTask" />
<asp:LinkButton ID="btnStart" runat="server" Text="Start" />
<asp:LinkButton ID="btnStop" runat="server" Text="Stop" />
<br />
<dxe:ASPxLabel ID="lblProgressbarStatus" runat="server" Text="" />
<dxe:ASPxButton ID="ASPxButton1" runat="server" Text="Button 1" AutoPostBack="False" />
<dxe:ASPxButton ID="Aspxbutton2" runat="server" Text="Button 2" AutoPostBack="False" />
</form>
</body>
</html>
