<%@ Page Language="C#" AutoEventWireup="false" Inherits="EditController" MasterPageFile="~/MasterPage.master" Title="Door Controller" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxClasses" TagPrefix="dx" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxTabControl" TagPrefix="dxtc" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanelBody" runat="server" Width="100%" HeaderText="Door Controller"><PanelCollection><dxrp:PanelContent runat="server">
  <asp:Label ID="lblNote" runat="server" Text="" ForeColor="Red" /><br />
  <asp:Image ID="Image1" runat="server" AlternateText="" /> <asp:Label ID="lblip" runat="server" Text="" />
<dxtc:ASPxPageControl ID="ASPxPageControl1" runat="server" ActiveTabIndex="0" Width="100%"><TabPages>
  <dxtc:TabPage Text="General"><ContentCollection><dx:ContentControl runat="server">
  <asp:Panel ID="Panel1" runat="server">
  <table>
    <tr><td><asp:Label ID="Label4" runat="server" Text="Tag Name" /></td><td><asp:TextBox ID="TxtTagName" runat="server" MaxLength="50" /></td><td><asp:Label ID="Label1" runat="server" Text="Description" /></td><td><asp:TextBox ID="txtDescription" runat="server" /></td></tr>
    <tr><td><asp:Label ID="Label3" runat="server" Text="Unit No" /></td><td><dxe:ASPxSpinEdit ID="txtUnitNo" runat="server" MinValue="0" MaxValue="9999" NumberType="Integer" Width="90px" /></td><td><asp:Label ID="Label5" runat="server" Text="IP Address" /></td><td><asp:TextBox ID="txtIP" runat="server" /></td></tr>
    <tr><td><asp:Label ID="Label6" runat="server" Text="MAC Address" /></td><td><asp:TextBox ID="txtMac" runat="server" Enabled="False" /></td><td><asp:Label ID="Label51" runat="server" Text="Firmware" /></td><td><asp:TextBox ID="txtFirmware" runat="server" Enabled="False" /></td></tr>
    <tr><td><asp:Label ID="Label7" runat="server" Text="Door ID" /></td><td><dxe:ASPxSpinEdit ID="txtDoorID" runat="server" MinValue="0" MaxValue="1" NumberType="Integer" Width="90px" /></td><td><asp:Label ID="Label12" runat="server" Text="Door Open Time (s)" /></td><td><dxe:ASPxSpinEdit ID="txtOpenTime" runat="server" MinValue="0" MaxValue="255" NumberType="Integer" Width="90px" Number="5" /></td></tr>
    <tr><td><asp:Label ID="Label20" runat="server" Text="Fire Alarm" /></td><td><asp:CheckBox ID="ChkFireAlarm" runat="server" Text="" /></td><td><asp:Label ID="Label13" runat="server" Text="Door Release Time (s)" /></td><td><dxe:ASPxSpinEdit ID="txtReleaseTime" runat="server" MinValue="0" MaxValue="255" NumberType="Integer" Width="90px" Number="5" /></td></tr>
    <tr><td><asp:Label ID="Label16" runat="server" Text="Card Lock Out" /></td><td><asp:CheckBox ID="ChkLockout" runat="server" Text="" /></td><td><asp:Label ID="Label14" runat="server" Text="Lock Release Time Zone" /></td><td><asp:DropDownList ID="CboLockRelTZ" runat="server" /></td></tr>
    <tr><td><asp:Label ID="Label17" runat="server" Text="Buzzer" /></td><td><asp:CheckBox ID="ChkBuzzer" runat="server" Text="" /></td><td><asp:Label ID="Label18" runat="server" Text="Push Button Time Zone" /></td><td><asp:DropDownList ID="cboPushButtonTz" runat="server" /></td></tr>
    <tr><td><asp:Label ID="Label15" runat="server" Text="Anti-passback Time Zone" /></td><td><asp:DropDownList ID="CboAntipassback" runat="server" /></td><td><asp:Label ID="Label21" runat="server" Text="Report Mode" /></td><td><asp:CheckBox ID="ChkReportMode" runat="server" Text="" /></td></tr>
    <tr><td><asp:Label ID="Label19" runat="server" Text="Global Anti-passback Group" /></td><td><dxe:ASPxSpinEdit ID="txtGlobalAnti" runat="server" MinValue="0" MaxValue="99" NumberType="Integer" Width="90px" Number="0" /></td><td><asp:Label ID="Label8" runat="server" Text="Auto PIN Mode" /></td><td><asp:CheckBox ID="ChkAutoPinMode" runat="server" Text="" /></td></tr>
    <tr><td><asp:Label ID="Label53" runat="server" Text="Guard Tour Mode" /></td><td><asp:CheckBox ID="chkGuardTour" runat="server" Text="Yes" /></td><td><asp:Label ID="Label9" runat="server" Text="Card + PIN Mode" /></td><td><asp:CheckBox ID="ChkCardPinMode" runat="server" Text="" /></td></tr>
    <tr><td><asp:Label ID="lblDualCardMode" runat="server" Text="Dual Card Mode" /></td><td><asp:CheckBox ID="chkDualCardMode" runat="server" Text="" /></td><td><asp:Label ID="Label10" runat="server" Text="Card + PIN In Time Zone" /></td><td><asp:DropDownList ID="cboCardPinInTz" runat="server" /></td></tr>
    <tr><td><asp:Label ID="lblInDualCardTZ" runat="server" Text="Dual Card In Time Zone" /></td><td><asp:DropDownList ID="cboDualCardInTZ" runat="server" /></td><td><asp:Label ID="Label11" runat="server" Text="Card + PIN Out Time Zone" /></td><td><asp:DropDownList ID="cboCardPinOutTz" runat="server" /></td></tr>
    <tr><td><asp:Label ID="lblOutDualCardTZ" runat="server" Text="Dual Card Out Time Zone" /></td><td><asp:DropDownList ID="cboDualCardOutTZ" runat="server" /></td><td><asp:Label ID="lblDoorStatus" runat="server" Text="Status" /></td><td><asp:CheckBox ID="chkActive" runat="server" Text="Active" /></td></tr>
    <tr><td><asp:Label ID="Label56" runat="server" Text="Rack ID" /></td><td><dxe:ASPxSpinEdit ID="cboRackID" runat="server" MinValue="0" MaxValue="255" NumberType="Integer" Width="90px" Number="0" /></td><td><asp:Label ID="Label2" runat="server" Text="Rack Output Control" /></td><td><asp:DropDownList ID="cboRackControl" runat="server"><asp:ListItem>0</asp:ListItem><asp:ListItem>1</asp:ListItem><asp:ListItem>2</asp:ListItem><asp:ListItem>3</asp:ListItem><asp:ListItem>4</asp:ListItem><asp:ListItem>5</asp:ListItem><asp:ListItem>6</asp:ListItem><asp:ListItem>7</asp:ListItem><asp:ListItem>8</asp:ListItem></asp:DropDownList></td></tr>
    <tr><td><asp:Label ID="Label52" runat="server" Text="Modes" /></td><td><asp:CheckBox ID="chkAlarm" runat="server" Text="Alarm" /> <asp:CheckBox ID="chkLCD" runat="server" Text="LCD" /> <asp:CheckBox ID="chkLift" runat="server" Text="Lift" /> <asp:CheckBox ID="chkFalcoLook" runat="server" Text="Rack Mode (32 I/O points)" /></td><td><asp:Label ID="Label54" runat="server" Text="Random Check" /></td><td><asp:CheckBox ID="chkRandomCheck" runat="server" Text="" /></td></tr>
  </table>
  <dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" HeaderText="Random Check"><PanelCollection><dxrp:PanelContent runat="server"><asp:Label ID="Label55" runat="server" Text="Random Counter" /> <dxe:ASPxSpinEdit ID="txtRandomCOunter" runat="server" MinValue="0" MaxValue="255" NumberType="Integer" Width="90px" /></dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
  </asp:Panel>
  </dx:ContentControl></ContentCollection></dxtc:TabPage>
  <dxtc:TabPage Text="PIN"><ContentCollection><dx:ContentControl runat="server">
  <asp:Panel ID="Panel2" runat="server">
  <table>
    <tr><td><asp:Label ID="Label38" runat="server" Text="PIN" /></td><td><asp:Label ID="Label41" runat="server" Text="PIN Number" /></td><td><asp:Label ID="Label42" runat="server" Text="Time Zone" /></td></tr>
    <tr><td><asp:Label ID="Label39" runat="server" Text="PIN 1" /></td><td><asp:TextBox ID="txtPin1" runat="server" MaxLength="4" Text="0000" /></td><td><asp:DropDownList ID="cboPin1" runat="server" /></td></tr>
    <tr><td><asp:Label ID="Label40" runat="server" Text="PIN 2" /></td><td><asp:TextBox ID="txtPin2" runat="server" MaxLength="4" Text="0000" /></td><td><asp:DropDownList ID="cboPin2" runat="server" /></td></tr>
    <tr><td><asp:Label ID="Label43" runat="server" Text="PIN 3" /></td><td><asp:TextBox ID="txtPin3" runat="server" MaxLength="4" Text="0000" /></td><td><asp:DropDownList ID="cboPin3" runat="server" /></td></tr>
    <tr><td><asp:Label ID="Label44" runat="server" Text="PIN 4" /></td><td><asp:TextBox ID="txtPin4" runat="server" MaxLength="4" Text="0000" /></td><td><asp:DropDownList ID="cboPin4" runat="server" /></td></tr>
    <tr><td><asp:Label ID="Label45" runat="server" Text="PIN 5" /></td><td><asp:TextBox ID="txtPin5" runat="server" MaxLength="4" Text="0000" /></td><td><asp:DropDownList ID="cboPin5" runat="server" /></td></tr>
    <tr><td><asp:Label ID="Label46" runat="server" Text="PIN 6" /></td><td><asp:TextBox ID="txtPin6" runat="server" MaxLength="4" Text="0000" /></td><td><asp:DropDownList ID="cboPin6" runat="server" /></td></tr>
    <tr><td><asp:Label ID="Label47" runat="server" Text="PIN 7" /></td><td><asp:TextBox ID="txtPin7" runat="server" MaxLength="4" Text="0000" /></td><td><asp:DropDownList ID="cboPin7" runat="server" /></td></tr>
    <tr><td><asp:Label ID="Label48" runat="server" Text="PIN 8" /></td><td><asp:TextBox ID="txtPin8" runat="server" MaxLength="4" Text="0000" /></td><td><asp:DropDownList ID="cboPin8" runat="server" /></td></tr>
    <tr><td><asp:Label ID="Label49" runat="server" Text="PIN 9" /></td><td><asp:TextBox ID="txtPin9" runat="server" MaxLength="4" Text="0000" /></td><td><asp:DropDownList ID="cboPin9" runat="server" /></td></tr>
    <tr><td><asp:Label ID="Label50" runat="server" Text="PIN 10" /></td><td><asp:TextBox ID="txtPin10" runat="server" MaxLength="4" Text="0000" /></td><td><asp:DropDownList ID="cboPin10" runat="server" /></td></tr>
  </table>
  </asp:Panel>
  </dx:ContentControl></ContentCollection></dxtc:TabPage>
  <dxtc:TabPage Text="Network"><ContentCollection><dx:ContentControl runat="server">
  <asp:Panel ID="Panel3" runat="server">
  <dxe:ASPxButton ID="btnRefreshNetworkConfig" runat="server" Text="Read from Controller" />
  <dxe:ASPxButton ID="btnUpdateNetworkConfig" runat="server" Text="Send to Controller" />
  <table>
    <tr><td><asp:Label ID="Label22" runat="server" Text="IP Address" /></td><td><asp:TextBox ID="txtNIP" runat="server" /></td></tr>
    <tr><td><asp:Label ID="Label23" runat="server" Text="MAC Address" /></td><td><asp:TextBox ID="txtNMac" runat="server" Enabled="False" /></td></tr>
    <tr><td><asp:Label ID="Label24" runat="server" Text="Gateway" /></td><td><asp:TextBox ID="txtNGateway" runat="server" /></td></tr>
    <tr><td><asp:Label ID="Label25" runat="server" Text="Subnet Mask" /></td><td><asp:TextBox ID="txtNSubNet" runat="server" /></td></tr>
    <tr><td><asp:Label ID="Label26" runat="server" Text="Destination Server IP" /></td><td><asp:TextBox ID="txtNDestIp" runat="server" /></td></tr>
    <tr><td><asp:Label ID="Label27" runat="server" Text="Destination TCP Port" /></td><td><asp:TextBox ID="txtNDestTCP" runat="server" /></td></tr>
    <tr><td><asp:Label ID="Label28" runat="server" Text="Source IP" /></td><td><asp:TextBox ID="txtNSrcIP" runat="server" /></td></tr>
    <tr><td><asp:Label ID="Label29" runat="server" Text="Source UDP Port" /></td><td><asp:TextBox ID="txtNSrcUDP" runat="server" /></td></tr>
    <tr><td><asp:Label ID="Label30" runat="server" Text="Info Destination IP" /></td><td><asp:TextBox ID="txtNInfoDestIP" runat="server" /></td></tr>
    <tr><td><asp:Label ID="Label31" runat="server" Text="Info Destination Port" /></td><td><asp:TextBox ID="txtNInfoDestPort" runat="server" /></td></tr>
    <tr><td><asp:Label ID="Label32" runat="server" Text="Device Name" /></td><td><asp:TextBox ID="txtNDeviceName" runat="server" Enabled="False" /></td></tr>
  </table>
  </asp:Panel>
  </dx:ContentControl></ContentCollection></dxtc:TabPage>
  <dxtc:TabPage Text="Camera"><ContentCollection><dx:ContentControl runat="server">
  <asp:Panel ID="Panel4" runat="server">
  <table>
    <tr><td><asp:Label ID="Label35" runat="server" Text="" /></td><td><asp:Label ID="Label36" runat="server" Text="Camera 1" /></td><td><asp:Label ID="Label37" runat="server" Text="Camera 2" /></td><td></td></tr>
    <tr><td><asp:Label ID="Label33" runat="server" Text="Entry" /></td><td><dxe:ASPxComboBox ID="cboCamEntry1" runat="server" /></td><td><dxe:ASPxComboBox ID="cboCamEntry2" runat="server" /></td><td><dxe:ASPxComboBox ID="cboCamEntry3" runat="server" /></td></tr>
    <tr><td><asp:Label ID="Label34" runat="server" Text="Exit" /></td><td><dxe:ASPxComboBox ID="cboCamExit1" runat="server" /></td><td><dxe:ASPxComboBox ID="cboCamExit2" runat="server" /></td><td><dxe:ASPxComboBox ID="cboCamExit3" runat="server" /></td></tr>
  </table>
  </asp:Panel>
  </dx:ContentControl></ContentCollection></dxtc:TabPage>
</TabPages></dxtc:ASPxPageControl>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxe:ASPxButton ID="BtnSave" runat="server" Text="Save" />
<dxe:ASPxButton ID="btnCancel" runat="server" Text="Cancel" />
</asp:Content>
