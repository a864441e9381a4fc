<%@ Page Language="C#" AutoEventWireup="false" Inherits="vs.ASP._3.TestFacility" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxTimer" TagPrefix="dxt" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxCallbackPanel" TagPrefix="dxcp" %>
<!DOCTYPE html>
<html>
<head runat="server" id="Head1"><title>Test</title></head>
<body>
<form id="form1" runat="server">
<table><tr><td><asp:Label ID="Label1" runat="server" Text="1" /></td><td><asp:TextBox ID="TextBox1" runat="server" /></td></tr>
<tr><td><asp:Label ID="Label2" runat="server" Text="2" /></td><td><asp:TextBox ID="TextBox2" runat="server" /></td></tr>
<tr><td><asp:Label ID="Label3" runat="server" Text="3" /></td><td><asp:TextBox ID="TextBox3" runat="server" /></td></tr></table>
<dxcp:ASPxCallbackPanel ID="ASPxCallbackPanel1" runat="server" ClientInstanceName="ASPxCallbackPanel1"><PanelCollection><dxrp:PanelContent runat="server">
<dxe:ASPxButton ID="ASPxButton1" runat="server" Text="Callback" AutoPostBack="False"><ClientSideEvents Click="function(s, e) { ASPxCallbackPanel1.PerformCallback(document.getElementById('TextBox1').value); }" /></dxe:ASPxButton>
</dxrp:PanelContent></PanelCollection></dxcp:ASPxCallbackPanel>
<dxe:ASPxButton ID="ASPxButton2" runat="server" Text="2" />
<dxe:ASPxButton ID="ASPxButton4" runat="server" Text="4" />
<dxe:ASPxButton ID="ASPxButton3" runat="server" Text="Show" />
<dxe:ASPxButton ID="ASPxButton5" runat="server" Text="5" />
<dxt:ASPxTimer ID="ASPxTimerProgressBar" runat="server" Interval="1000" Enabled="False" />
</form>
</body>
</html>
