<%@ Page Language="C#" AutoEventWireup="false" Inherits="vs.ASP._3.CamPlaybackV" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxTimer" TagPrefix="dxt" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxCallbackPanel" TagPrefix="dxcp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<!DOCTYPE html>
<html>
<head runat="server"><title>Playback</title></head>
<body>
<form id="form1" runat="server">
<!-- Snapshots from the recording, one second apart from the start time, each time the timer ticks. -->
<asp:Label ID="Label5" runat="server" Text="Playback" Font-Bold="True" /> <asp:Label ID="lblSave" runat="server" Text="Save" />
<dxcp:ASPxCallbackPanel ID="ASPxCallbackPanel1" runat="server" ClientInstanceName="ASPxCallbackPanel1"><PanelCollection><dxrp:PanelContent runat="server">
  <asp:Image ID="Image1" runat="server" Width="640px" AlternateText="Camera" /><br />
  <asp:Label ID="lblTime" runat="server" Text="" />
  <dxe:ASPxDateEdit ID="cboDateProcess" runat="server" EditFormat="DateTime" ReadOnly="True" />
</dxrp:PanelContent></PanelCollection></dxcp:ASPxCallbackPanel>
<table>
<tr><td><asp:Label ID="lbldoor" runat="server" Text="Door :" /></td><td><asp:TextBox ID="txtDoor" runat="server" ReadOnly="True" Width="220px" /></td></tr>
<tr><td><asp:Label ID="lblTransaction" runat="server" Text="Transaction :" /></td><td><asp:TextBox ID="txtTransaction" runat="server" ReadOnly="True" Width="220px" /></td></tr>
<tr><td><asp:Label ID="lblDatetime" runat="server" Text="Date Time :" /></td><td><asp:TextBox ID="txtDateTime" runat="server" ReadOnly="True" Width="220px" /></td></tr>
<tr><td>From :</td><td><dxe:ASPxDateEdit ID="cboDateFrom" runat="server" EditFormat="DateTime" /></td></tr>
<tr><td>To :</td><td><dxe:ASPxDateEdit ID="cboDateTo" runat="server" EditFormat="DateTime" /></td></tr>
</table>
<dxe:ASPxButton ID="ASPxButton1" runat="server" Text="Play" AutoPostBack="False"><ClientSideEvents Click="function(s,e){timer.SetEnabled(true);}" /></dxe:ASPxButton>
<dxt:ASPxTimer ID="timer" runat="server" Interval="1000" ClientInstanceName="timer"><ClientSideEvents Tick="function(s,e){ASPxCallbackPanel1.PerformCallback('');}" /></dxt:ASPxTimer>
<asp:HiddenField ID="GUID" runat="server" /><asp:HiddenField ID="hURL" runat="server" /><asp:HiddenField ID="hSPASS" runat="server" /><asp:HiddenField ID="hSID" runat="server" /><asp:HiddenField ID="hCAMID" runat="server" />
</form>
</body>
</html>
