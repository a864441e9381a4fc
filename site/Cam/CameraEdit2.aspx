<%@ Page Language="C#" AutoEventWireup="false" Inherits="CameraEdit2" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxCallbackPanel" TagPrefix="dxcp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxTimer" TagPrefix="dxt" %>
<!DOCTYPE html>
<html>
<head runat="server"><title>Camera</title>
<script type="text/javascript">
// The server sets Url, sPort, sID and sPassword and calls Load() for the video client object of
// the camera server, which fills the camera list in the browser; that object is not part of the site.
function Load() { }
</script>
</head>
<body>
<form id="form1" runat="server">
<asp:Label ID="Label2" runat="server" Text="Camera Detail" Font-Bold="True" /><br />
<asp:Label ID="lblMessage" runat="server" Text="" ForeColor="Red" />
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" Width="480px" HeaderText="Detail"><PanelCollection><dxrp:PanelContent runat="server">
<table>
<tr><td><asp:Label ID="Label3" runat="server" Text="Camera Server :" /></td><td><dxe:ASPxComboBox ID="cboCamServer" runat="server" AutoPostBack="True" /></td></tr>
<tr><td><asp:Label ID="Label1" runat="server" Text="Camera :" /></td><td>
<dxcp:ASPxCallbackPanel ID="ASPxCallbackPanel1" runat="server" ClientInstanceName="ASPxCallbackPanel1"><PanelCollection><dxrp:PanelContent runat="server">
  <dxe:ASPxComboBox ID="cboCamera" runat="server" ClientInstanceName="cboCamera" />
</dxrp:PanelContent></PanelCollection></dxcp:ASPxCallbackPanel>
<dxe:ASPxButton ID="btnTest" runat="server" Text="Camera List" AutoPostBack="False"><ClientSideEvents Click="function(s,e){ASPxCallbackPanel1.PerformCallback('');}" /></dxe:ASPxButton>
</td></tr>
</table>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxe:ASPxButton ID="BtnEdit" runat="server" Text="Save" />
<dxe:ASPxButton ID="btnCancel" runat="server" Text="Cancel" AutoPostBack="False"><ClientSideEvents Click="function(s,e){window.close();}" /></dxe:ASPxButton>
<dxe:ASPxButton ID="ASPxButton1" runat="server" Text="Close" AutoPostBack="False" Visible="False"><ClientSideEvents Click="function(s,e){window.close();}" /></dxe:ASPxButton>
<dxt:ASPxTimer ID="ASPxTimer1" runat="server" Enabled="False" Interval="1000" ClientInstanceName="ASPxTimer1" />
</form>
</body>
</html>
