<%@ Page Language="C#" AutoEventWireup="false" Inherits="vs.ASP._3.LiveCamV" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxTimer" TagPrefix="dxt" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxCallbackPanel" TagPrefix="dxcp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<!DOCTYPE html>
<html>
<head runat="server"><title>Live Camera</title></head>
<body>
<form id="form1" runat="server">
<!-- The snapshot of the camera is reloaded through the callback each time the timer ticks. -->
<dxcp:ASPxCallbackPanel ID="ASPxCallbackPanel1" runat="server" ClientInstanceName="ASPxCallbackPanel1"><PanelCollection><dxrp:PanelContent runat="server">
  <asp:Image ID="Image1" runat="server" Width="640px" AlternateText="Camera" /><br />
  <asp:Label ID="lblTime" runat="server" Text="" />
</dxrp:PanelContent></PanelCollection></dxcp:ASPxCallbackPanel>
<dxt:ASPxTimer ID="timer" runat="server" ClientInstanceName="timer"><ClientSideEvents Tick="function(s,e){ASPxCallbackPanel1.PerformCallback('');}" /></dxt:ASPxTimer>
<dxe:ASPxButton ID="ASPxButton1" runat="server" Text="Refresh" />
<dxe:ASPxButton ID="ASPxButton2" runat="server" Text="Start" AutoPostBack="False"><ClientSideEvents Click="function(s,e){timer.SetEnabled(true);}" /></dxe:ASPxButton>
<dxe:ASPxButton ID="ASPxButton3" runat="server" Text="Stop" AutoPostBack="False"><ClientSideEvents Click="function(s,e){timer.SetEnabled(false);}" /></dxe:ASPxButton>
<dxe:ASPxButton ID="ASPxButton4" runat="server" Text="Close" AutoPostBack="False"><ClientSideEvents Click="function(s,e){window.close();}" /></dxe:ASPxButton>
<asp:HiddenField ID="GUID" runat="server" /><asp:HiddenField ID="hURL" runat="server" /><asp:HiddenField ID="hSPASS" runat="server" /><asp:HiddenField ID="hSID" runat="server" /><asp:HiddenField ID="hCAMID" runat="server" />
</form>
</body>
</html>
