<%@ Page Language="C#" AutoEventWireup="false" Inherits="FingerprintDeviceEdit" MasterPageFile="~/MasterPage.master" Title="Biometric Device" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanelBody" runat="server" Width="100%" HeaderText="Biometric Device"><PanelCollection><dxrp:PanelContent ID="PanelContent1" runat="server">
  <asp:Label ID="lblMessage" runat="server" Text="" ForeColor="Red" />
  <table>
    <tr><td><asp:Label ID="Label3" runat="server" Text="Device Name" /></td><td><asp:TextBox ID="txtDeviceName" runat="server" MaxLength="100" /></td></tr>
    <tr><td><asp:Label ID="Label1" runat="server" Text="IP Address" /></td><td><asp:TextBox ID="txtDeviceIP" runat="server" MaxLength="50" /></td></tr>
    <tr><td><asp:Label ID="Label4" runat="server" Text="Port" /></td><td><asp:TextBox ID="txtDevicePort" runat="server" MaxLength="10" /></td></tr>
    <tr><td><asp:Label ID="Label2" runat="server" Text="Terminal ID" /></td><td><asp:TextBox ID="txtTerminalID" runat="server" MaxLength="10" /></td></tr>
    <tr><td><asp:Label ID="Label5" runat="server" Text="Model" /></td><td><dxe:ASPxComboBox ID="cboModel" runat="server"><Items><dxe:ListEditItem Text="Black&amp;White" Value="Black&amp;White" /><dxe:ListEditItem Text="TFT" Value="TFT" /></Items></dxe:ASPxComboBox></td></tr>
    <tr><td><asp:Label ID="Label6" runat="server" Text="Status" /></td><td><asp:CheckBox ID="chkStatus" runat="server" Text="Active" Checked="True" /></td></tr>
  </table>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxe:ASPxButton ID="BtnSave" runat="server" Text="Save" />
<dxe:ASPxButton ID="btnCancel" runat="server" Text="Cancel" />
</asp:Content>
