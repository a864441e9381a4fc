<%@ Page Language="C#" AutoEventWireup="false" Inherits="EditAlarmParameter" MasterPageFile="~/MasterPage.master" Title="Edit Alarm Parameter" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxTabControl" TagPrefix="dxtc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxClasses" TagPrefix="dxw" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<asp:ScriptManager ID="ScriptManager1" runat="server" />
<dxrp:ASPxRoundPanel ID="ASPxRoundPanelBody" runat="server" Width="100%" HeaderText="Alarm Parameter"><PanelCollection><dxrp:PanelContent runat="server">
  <asp:UpdatePanel ID="UpdatePanel1" runat="server"><ContentTemplate>
    <asp:Label ID="lblMessage" runat="server" Text="" ForeColor="Red" />
    <asp:Label ID="Label1" runat="server" Text="Controller" />
    <asp:DropDownList ID="cboController" runat="server" AutoPostBack="True" /><br />
    <asp:Label ID="Label3" runat="server" Text="Description" />
    <asp:TextBox ID="txtDesc" runat="server" /><br />
    <asp:Label ID="Label4" runat="server" Text="Unit No" />
    <dxe:ASPxSpinEdit ID="txtUnitNo" runat="server" MinValue="0" MaxValue="255" NumberType="Integer" Width="80px" /><br />
  </ContentTemplate></asp:UpdatePanel>
  <dxtc:ASPxPageControl ID="ASPxPageControl1" runat="server" ActiveTabIndex="0"><TabPages><dxtc:TabPage Text="Parameters"><ContentCollection><dxw:ContentControl runat="server">
    <dxrp:ASPxRoundPanel ID="ASPxRoundPanel2" runat="server" Width="100%" HeaderText="Alarm Settings"><PanelCollection><dxrp:PanelContent runat="server">
      <asp:Label ID="Label5" runat="server" Text="Alarm Mode" />
      <asp:CheckBox ID="chkAlarmActivated" runat="server" Text="Alarm Activated" /><br />
      <asp:CheckBox ID="chkAlarmCardPIN" runat="server" Text="Card + PIN" /><br />
      <asp:CheckBox ID="chkAlarmAutoPin" runat="server" Text="Auto PIN" /><br />
      <asp:Label ID="Label6" runat="server" Text="Arming Time Zone" />
      <asp:DropDownList ID="cboArmingTime" runat="server" /><br />
      <asp:Label ID="Label7" runat="server" Text="Delay Exit" />
      <dxe:ASPxSpinEdit ID="txtDelayExit" runat="server" MinValue="0" MaxValue="255" NumberType="Integer" Width="80px" /><br />
      <asp:Label ID="Label10" runat="server" Text="seconds" />
      <asp:Label ID="Label8" runat="server" Text="Delay Scheduled Arming" />
      <dxe:ASPxSpinEdit ID="txtDelaySchArm" runat="server" MinValue="0" MaxValue="255" NumberType="Integer" Width="80px" /><br />
      <asp:Label ID="Label11" runat="server" Text="seconds" />
      <asp:Label ID="Label9" runat="server" Text="Delay Auto Arming" />
      <dxe:ASPxSpinEdit ID="txtDelayAutoArm" runat="server" MinValue="0" MaxValue="255" NumberType="Integer" Width="80px" /><br />
      <asp:Label ID="Label12" runat="server" Text="seconds" />
    </dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
    <dxrp:ASPxRoundPanel ID="ASPxRoundPanel3" runat="server" Width="100%" HeaderText="Arming PIN Numbers"><PanelCollection><dxrp:PanelContent runat="server">
      <asp:Label ID="Label13" runat="server" Text="No" /><br />
      <asp:Label ID="Label14" runat="server" Text="Arming PIN" />
      <asp:Label ID="Label25" runat="server" Text="Time Zone" />
      <asp:Label ID="Label15" runat="server" Text="1" />
      <asp:TextBox ID="txtPin1" runat="server" MaxLength="4" Width="60px" /><br />
      <asp:DropDownList ID="cboTz1" runat="server" /><br />
      <asp:Label ID="Label16" runat="server" Text="2" />
      <asp:TextBox ID="txtPin2" runat="server" MaxLength="4" Width="60px" /><br />
      <asp:DropDownList ID="cboTz2" runat="server" /><br />
      <asp:Label ID="Label17" runat="server" Text="3" />
      <asp:TextBox ID="txtPin3" runat="server" MaxLength="4" Width="60px" /><br />
      <asp:DropDownList ID="cboTz3" runat="server" /><br />
      <asp:Label ID="Label18" runat="server" Text="4" />
      <asp:TextBox ID="txtPin4" runat="server" MaxLength="4" Width="60px" /><br />
      <asp:DropDownList ID="cboTz4" runat="server" /><br />
      <asp:Label ID="Label19" runat="server" Text="5" />
      <asp:TextBox ID="txtPin5" runat="server" MaxLength="4" Width="60px" /><br />
      <asp:DropDownList ID="cboTz5" runat="server" /><br />
      <asp:Label ID="Label20" runat="server" Text="6" />
      <asp:TextBox ID="txtPin6" runat="server" MaxLength="4" Width="60px" /><br />
      <asp:DropDownList ID="cboTz6" runat="server" /><br />
      <asp:Label ID="Label21" runat="server" Text="7" />
      <asp:TextBox ID="txtPin7" runat="server" MaxLength="4" Width="60px" /><br />
      <asp:DropDownList ID="cboTz7" runat="server" /><br />
      <asp:Label ID="Label22" runat="server" Text="8" />
      <asp:TextBox ID="txtPin8" runat="server" MaxLength="4" Width="60px" /><br />
      <asp:DropDownList ID="cboTz8" runat="server" /><br />
      <asp:Label ID="Label23" runat="server" Text="9" />
      <asp:TextBox ID="txtPin9" runat="server" MaxLength="4" Width="60px" /><br />
      <asp:DropDownList ID="cboTz9" runat="server" /><br />
      <asp:Label ID="Label24" runat="server" Text="10" />
      <asp:TextBox ID="txtPin10" runat="server" MaxLength="4" Width="60px" /><br />
      <asp:DropDownList ID="cboTz10" runat="server" /><br />
    </dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
  </dxw:ContentControl></ContentCollection></dxtc:TabPage></TabPages></dxtc:ASPxPageControl>
  <dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" Width="100%" HeaderText=""><PanelCollection><dxrp:PanelContent runat="server">
    <dxe:ASPxButton ID="BtnEdit" runat="server" Text="Save" />
    <dxe:ASPxButton ID="ASPxButton1" runat="server" Text="Back" />
  </dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</asp:Content>
