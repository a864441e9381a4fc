<%@ Page Language="C#" AutoEventWireup="false" Inherits="vs.ASP._3.LiveMonitorTool" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxTimer" TagPrefix="dxt" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxCallbackPanel" TagPrefix="dxcp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxObjectContainer" TagPrefix="dxoc" %>
<!DOCTYPE html>
<html>
<head runat="server" id="Head1"><title>Alarm Monitor</title></head>
<body>
<form id="form1" runat="server">
<dxcp:ASPxCallbackPanel ID="ASPxCallbackPanel2" runat="server" ClientInstanceName="ASPxCallbackPanel2"><PanelCollection><dxrp:PanelContent runat="server">
<dxe:ASPxLabel ID="ASPxLabel1" runat="server" Text="Alarm monitor" />
<dxe:ASPxCheckBox ID="chkSound" runat="server" Text="Sound" Checked="True" />
<dxt:ASPxTimer ID="TimerPro" runat="server" Interval="1000" Enabled="False" />
<asp:Label ID="Label1" runat="server" Text="" />
<dxoc:ASPxObjectContainer ID="ASPxObjectContainer1" runat="server" Visible="False" />
</dxrp:PanelContent></PanelCollection></dxcp:ASPxCallbackPanel>
<dxt:ASPxTimer ID="ASPxTimer2" runat="server" Interval="3000" ClientInstanceName="ASPxTimer2"><ClientSideEvents Tick="function(s, e) { ASPxCallbackPanel2.PerformCallback(''); }" /></dxt:ASPxTimer>
<dxt:ASPxTimer ID="Aspxtimer1" runat="server" Interval="60000" Enabled="False" />
</form>
</body>
</html>
