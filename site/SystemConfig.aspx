<%@ Page Language="C#" AutoEventWireup="false" Inherits="SystemConfig" MasterPageFile="~/MasterPage.master" Title="System Configuration" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxTabControl" TagPrefix="dxtc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxClasses" TagPrefix="dxw" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" HeaderText="System Preference and Configuration"><PanelCollection><dxrp:PanelContent runat="server">
<asp:Label ID="lbltitle" runat="server" Text="System Configuration" />
<br />
<asp:Label ID="lblMessage" runat="server" Text="" ForeColor="Red" />
<dxtc:ASPxPageControl ID="ASPxPageControl1" runat="server" ActiveTabIndex="0" Width="100%"><TabPages><dxtc:TabPage Text="System"><ContentCollection><dxw:ContentControl runat="server">
<asp:Panel ID="Panel12" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel2" runat="server" HeaderText="Facility Code"><PanelCollection><dxrp:PanelContent runat="server">
<table><tr><td><asp:Label ID="lb1" runat="server" Text="Facility Code 1" /></td><td><asp:TextBox ID="txtfc1" runat="server" Columns="5" /></td></tr>
<tr><td><asp:Label ID="lb2" runat="server" Text="Facility Code 2" /></td><td><asp:TextBox ID="txtfc2" runat="server" Columns="5" /></td></tr>
<tr><td><asp:Label ID="lb3" runat="server" Text="Facility Code 3" /></td><td><asp:TextBox ID="txtfc3" runat="server" Columns="5" /></td></tr>
<tr><td><asp:Label ID="lb4" runat="server" Text="Facility Code 4" /></td><td><asp:TextBox ID="txtfc4" runat="server" Columns="5" /></td></tr>
<tr><td><asp:Label ID="lb5" runat="server" Text="Facility Code 5" /></td><td><asp:TextBox ID="txtfc5" runat="server" Columns="5" /></td></tr>
<tr><td><asp:Label ID="lb6" runat="server" Text="Facility Code 6" /></td><td><asp:TextBox ID="txtfc6" runat="server" Columns="5" /></td></tr>
<tr><td><asp:Label ID="lb7" runat="server" Text="Facility Code 7" /></td><td><asp:TextBox ID="txtfc7" runat="server" Columns="5" /></td></tr>
<tr><td><asp:Label ID="lb8" runat="server" Text="Facility Code 8" /></td><td><asp:TextBox ID="txtfc8" runat="server" Columns="5" /></td></tr></table>
<asp:CheckBox ID="ChkFacilityCode" runat="server" Text="Enable facility code" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel3" runat="server" HeaderText="Video Server Integration"><PanelCollection><dxrp:PanelContent runat="server">
<table><tr><td><asp:Label ID="lb9" runat="server" Text="Video Server Type" /></td><td><asp:DropDownList ID="cboCCTVServer" runat="server"><asp:ListItem Value="M">Milestone</asp:ListItem><asp:ListItem Value="D">Digifort</asp:ListItem><asp:ListItem Value="G">Geovision</asp:ListItem><asp:ListItem Value="A">Avigilon</asp:ListItem><asp:ListItem Value="V">Verint</asp:ListItem><asp:ListItem Value="E">ExacqVision</asp:ListItem><asp:ListItem Value="N">Network DVR</asp:ListItem></asp:DropDownList></td></tr></table>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxrp:ASPxRoundPanel ID="PanelFinger" runat="server" HeaderText="Biometric Device"><PanelCollection><dxrp:PanelContent runat="server">
<table><tr><td><asp:Label ID="lblGinfer1" runat="server" Text="Fingerprint Device Brand" /></td><td><asp:DropDownList ID="cboFingerPrint" runat="server"><asp:ListItem Value="ZK">ZK</asp:ListItem><asp:ListItem Value="SUPREMA">SUPREMA</asp:ListItem><asp:ListItem Value="VIRDI">VIRDI</asp:ListItem></asp:DropDownList></td></tr></table>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel8" runat="server" HeaderText="User Login"><PanelCollection><dxrp:PanelContent runat="server">
<table><tr><td><asp:Label ID="lb10" runat="server" Text="Number of days before the password must change" /></td><td><dxe:ASPxSpinEdit ID="txtNoOfDay" runat="server" MinValue="0" MaxValue="999" NumberType="Integer" /></td></tr>
<tr><td><asp:Label ID="lb11" runat="server" Text="Number of login retries before the account is locked" /></td><td><dxe:ASPxSpinEdit ID="txtNoOfRetry" runat="server" MinValue="0" MaxValue="99" NumberType="Integer" /></td></tr></table>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</asp:Panel>
</dxw:ContentControl></ContentCollection></dxtc:TabPage><dxtc:TabPage Text="Email"><ContentCollection><dxw:ContentControl runat="server">
<asp:Panel ID="Panel1" runat="server">
<dxrp:ASPxRoundPanel ID="SMTPRoundPanel" runat="server" HeaderText="SMTP Server"><PanelCollection><dxrp:PanelContent runat="server">
<table><tr><td><asp:Label ID="lb12" runat="server" Text="SMTP Server" /></td><td><asp:TextBox ID="txtSMTPServer" runat="server" /></td></tr>
<tr><td><asp:Label ID="lb13" runat="server" Text="SMTP Port" /></td><td><asp:TextBox ID="txtSMTPPort" runat="server" Columns="6" /></td></tr></table>
<asp:CheckBox ID="chkSMTPAuthentication" runat="server" Text="Authentication required" />
<asp:CheckBox ID="chkSMTPSSL" runat="server" Text="Use SSL" />
<table><tr><td><asp:Label ID="lb14" runat="server" Text="User Name" /></td><td><asp:TextBox ID="txtSmtpUserName" runat="server" /></td></tr>
<tr><td><asp:Label ID="lb15" runat="server" Text="Password" /></td><td><asp:TextBox ID="txtSmtpPass" runat="server" /></td></tr></table>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxrp:ASPxRoundPanel ID="EmailRoundPanel" runat="server" HeaderText="Email Account"><PanelCollection><dxrp:PanelContent runat="server">
<asp:CheckBox ID="chkSendEmail" runat="server" Text="Send an email to the recipients below when an alarm event is detected" />
<table><tr><td><asp:Label ID="lb16" runat="server" Text="Email 1" /></td><td><asp:TextBox ID="txtEmail1" runat="server" Columns="40" /></td></tr>
<tr><td><asp:Label ID="lb17" runat="server" Text="Email 2" /></td><td><asp:TextBox ID="txtEmail2" runat="server" Columns="40" /></td></tr>
<tr><td><asp:Label ID="lb18" runat="server" Text="Email 3" /></td><td><asp:TextBox ID="txtEmail3" runat="server" Columns="40" /></td></tr>
<tr><td><asp:Label ID="lb19" runat="server" Text="Email 4" /></td><td><asp:TextBox ID="txtEmail4" runat="server" Columns="40" /></td></tr>
<tr><td><asp:Label ID="lb20" runat="server" Text="Email 5" /></td><td><asp:TextBox ID="txtEmail5" runat="server" Columns="40" /></td></tr></table>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</asp:Panel>
</dxw:ContentControl></ContentCollection></dxtc:TabPage><dxtc:TabPage Text="SMS"><ContentCollection><dxw:ContentControl runat="server">
<asp:Panel ID="Panel2" runat="server">
<dxrp:ASPxRoundPanel ID="SMSRoundPanel" runat="server" HeaderText="SMS Modem"><PanelCollection><dxrp:PanelContent runat="server">
<table><tr><td><asp:Label ID="lb21" runat="server" Text="Service Centre" /></td><td><asp:TextBox ID="txtSMSServiceCenter" runat="server" /></td></tr>
<tr><td><asp:Label ID="lb22" runat="server" Text="SIM Phone No" /></td><td><asp:TextBox ID="txtSIMPhoneNo" runat="server" /></td></tr>
<tr><td><asp:Label ID="lb23" runat="server" Text="SIM PIN No" /></td><td><asp:TextBox ID="txtSIMPinNo" runat="server" /></td></tr>
<tr><td><asp:Label ID="lb24" runat="server" Text="COM Port" /></td><td><dxe:ASPxSpinEdit ID="cboComPort" runat="server" MinValue="0" MaxValue="99" NumberType="Integer" /></td></tr></table>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel7" runat="server" HeaderText="SMS Recipients"><PanelCollection><dxrp:PanelContent runat="server">
<asp:CheckBox ID="chkSendSMS" runat="server" Text="Send an SMS to the phones below when an alarm event is detected" />
<table><tr><td><asp:Label ID="lb25" runat="server" Text="Phone 1" /></td><td><asp:TextBox ID="txtPhone1" runat="server" /></td></tr>
<tr><td><asp:Label ID="lb26" runat="server" Text="Phone 2" /></td><td><asp:TextBox ID="txtPhone2" runat="server" /></td></tr>
<tr><td><asp:Label ID="lb27" runat="server" Text="Phone 3" /></td><td><asp:TextBox ID="txtPhone3" runat="server" /></td></tr>
<tr><td><asp:Label ID="lb28" runat="server" Text="Phone 4" /></td><td><asp:TextBox ID="txtPhone4" runat="server" /></td></tr>
<tr><td><asp:Label ID="lb29" runat="server" Text="Phone 5" /></td><td><asp:TextBox ID="txtPhone5" runat="server" /></td></tr></table>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</asp:Panel>
</dxw:ContentControl></ContentCollection></dxtc:TabPage></TabPages></dxtc:ASPxPageControl>
<dxe:ASPxButton ID="BtnSave" runat="server" Text="Save" />
<dxe:ASPxButton ID="BtnCancel" runat="server" Text="Cancel" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</asp:Content>
