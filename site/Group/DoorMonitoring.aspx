<%@ Page Language="C#" AutoEventWireup="false" Inherits="Group_DoorMonitoring" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxCallbackPanel" TagPrefix="dxcp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxTimer" TagPrefix="dxt" %>
<!DOCTYPE html>
<html>
<head runat="server"><title>Door Monitoring</title></head>
<body>
<form id="form1" runat="server">
<asp:Label ID="Label2" runat="server" Text="Door Monitoring" />
<asp:Label ID="Label3" runat="server" Text="Date :" />
<asp:Label ID="lblDate" runat="server" Text="" />
<asp:Label ID="Label14" runat="server" Text="Time :" />
<dxe:ASPxLabel ID="lblTime" runat="server" Text="" />
<asp:Label ID="lblHeadCount" runat="server" Text="" />
<asp:Label ID="Label4" runat="server" Text="Head count :" />
<asp:Image ID="Image1" runat="server" ImageUrl="~/webimage/nophoto.jpg" Width="120px" />
<asp:Label ID="Label5" runat="server" Text="Card No :" />
<asp:Label ID="lblCard" runat="server" Text="" />
<asp:Label ID="Label6" runat="server" Text="Name :" />
<asp:Label ID="lblName" runat="server" Text="" />
<asp:Label ID="Label12" runat="server" Text="Time :" />
<asp:Label ID="lblDateTime" runat="server" Text="" />
<asp:Image ID="Image2" runat="server" ImageUrl="~/webimage/nophoto.jpg" Width="120px" />
<asp:Label ID="Label7" runat="server" Text="Card No :" />
<asp:Label ID="lblCard2" runat="server" Text="" />
<asp:Label ID="Label8" runat="server" Text="Name :" />
<asp:Label ID="lblName2" runat="server" Text="" />
<asp:Label ID="Label16" runat="server" Text="Time :" />
<asp:Label ID="lblDateTime2" runat="server" Text="" />
<asp:Image ID="Image3" runat="server" ImageUrl="~/webimage/nophoto.jpg" Width="120px" />
<asp:Label ID="Label9" runat="server" Text="Card No :" />
<asp:Label ID="lblCard3" runat="server" Text="" />
<asp:Label ID="Label11" runat="server" Text="Name :" />
<asp:Label ID="lblName3" runat="server" Text="" />
<asp:Label ID="Label20" runat="server" Text="Time :" />
<asp:Label ID="lblDateTime3" runat="server" Text="" />
<asp:Label ID="lblHeadCountEntry" runat="server" Text="" />
<asp:Label ID="Label10" runat="server" Text="Card No :" />
<asp:Image ID="Image4" runat="server" ImageUrl="~/webimage/nophoto.jpg" Width="120px" />
<asp:Label ID="Label13" runat="server" Text="Name :" /><br />
<asp:Label ID="lblCard4" runat="server" Text="" />
<asp:Label ID="Label15" runat="server" Text="Time :" />
<asp:Label ID="lblName4" runat="server" Text="" />
<asp:Label ID="Label24" runat="server" Text="" />
<asp:Label ID="lblDateTime4" runat="server" Text="" />
<asp:Image ID="Image5" runat="server" ImageUrl="~/webimage/nophoto.jpg" Width="120px" />
<asp:Label ID="Label17" runat="server" Text="Card No :" />
<asp:Label ID="lblCard5" runat="server" Text="" />
<asp:Label ID="Label19" runat="server" Text="Name :" />
<asp:Label ID="lblName5" runat="server" Text="" />
<asp:Label ID="Label26" runat="server" Text="Time :" />
<asp:Label ID="lblDateTime5" runat="server" Text="" />
<asp:Image ID="Image6" runat="server" ImageUrl="~/webimage/nophoto.jpg" Width="120px" />
<asp:Label ID="Label21" runat="server" Text="Card No :" />
<asp:Label ID="lblCard6" runat="server" Text="" />
<asp:Label ID="Label23" runat="server" Text="Name :" />
<asp:Label ID="lblName6" runat="server" Text="" />
<asp:Label ID="Label28" runat="server" Text="Time :" />
<asp:Label ID="lblDateTime6" runat="server" Text="" />
<asp:Label ID="lblHeadCountExit" runat="server" Text="" />
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" Width="100%" HeaderText="Doors"><PanelCollection><dxrp:PanelContent runat="server">
  <asp:Label ID="lblMessage" runat="server" Text="" ForeColor="Red" />
  <asp:Label ID="Label1" runat="server" Text="Doors" />
  <dxe:ASPxButton ID="btnView" runat="server" Text="View" />
  <asp:CheckBoxList ID="chkboxController" runat="server" RepeatColumns="4" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxcp:ASPxCallbackPanel ID="ASPxCallbackPanel1" runat="server" ClientInstanceName="ASPxCallbackPanel1"><PanelCollection><dxrp:PanelContent runat="server">
  <dxt:ASPxTimer ID="timer2" runat="server" ClientInstanceName="timer2" Enabled="False" Interval="1000" />
</dxrp:PanelContent></PanelCollection></dxcp:ASPxCallbackPanel>
<dxt:ASPxTimer ID="timer" runat="server" Interval="3000"><ClientSideEvents Tick="function(s,e){ASPxCallbackPanel1.PerformCallback('');}" /></dxt:ASPxTimer>
<dxt:ASPxTimer ID="ASPxTimer2" runat="server" ClientInstanceName="ASPxTimer2" Enabled="False" />
<dxt:ASPxTimer ID="Aspxtimer1" runat="server" ClientInstanceName="Aspxtimer1" Enabled="False" />
</form>
</body>
</html>
