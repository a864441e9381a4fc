<%@ Page Language="C#" AutoEventWireup="false" Inherits="CamServerEdit" MasterPageFile="~/MasterPage.master" Title="Camera Server" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<asp:Label ID="Label2" runat="server" Text="Camera Server Detail" Font-Bold="True" /><br />
<asp:Label ID="lblMessage" runat="server" Text="" ForeColor="Red" />
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" Width="500px" HeaderText="Detail"><PanelCollection><dxrp:PanelContent runat="server">
<table>
<tr><td><asp:Label ID="Label3" runat="server" Text="Camera Server :" /></td><td><asp:TextBox ID="txtCamServerName" runat="server" MaxLength="100" /></td></tr>
<tr><td><asp:Label ID="lblCamServer2" runat="server" Text="Camera Server :" /></td><td><dxe:ASPxComboBox ID="txtCamServerName2" runat="server" ClientInstanceName="txtCamServerName2" DropDownStyle="DropDown" />
  <dxe:ASPxButton ID="ASPxButton1" runat="server" Text="Find Server" AutoPostBack="False" /></td></tr>
<tr><td><asp:Label ID="Label1" runat="server" Text="IP Address :" /></td><td><asp:TextBox ID="txtCamServerIP" runat="server" MaxLength="100" /></td></tr>
<tr><td><asp:Label ID="Label4" runat="server" Text="Port :" /></td><td><asp:TextBox ID="txtCamServerPort" runat="server" MaxLength="10" /></td></tr>
<tr><td><asp:Label ID="Label7" runat="server" Text="Playback Port :" /></td><td><asp:TextBox ID="txtCamServerPlaybackPort" runat="server" MaxLength="10" /></td></tr>
<tr><td><asp:Label ID="Label5" runat="server" Text="Login ID :" /></td><td><asp:TextBox ID="txtLoginID" runat="server" MaxLength="100" /></td></tr>
<tr><td><asp:Label ID="Label6" runat="server" Text="Password :" /></td><td><asp:TextBox ID="txtPassword" runat="server" TextMode="Password" MaxLength="100" /></td></tr>
<tr><td></td><td><dxe:ASPxButton ID="btnTest" runat="server" Text="Test Connection" /></td></tr>
</table>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxe:ASPxButton ID="BtnEdit" runat="server" Text="Save" />
<dxe:ASPxButton ID="btnCancel" runat="server" Text="Cancel" />
</asp:Content>
