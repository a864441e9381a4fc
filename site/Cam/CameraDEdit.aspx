<%@ Page Language="C#" AutoEventWireup="false" Inherits="CameraDEdit" MasterPageFile="~/MasterPage.master" Title="Camera" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxCallbackPanel" TagPrefix="dxcp" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<asp:Label ID="Label2" runat="server" Text="Camera Detail" Font-Bold="True" /><br />
<asp:Label ID="lblMessage" runat="server" Text="" ForeColor="Red" />
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" Width="500px" HeaderText="Detail"><PanelCollection><dxrp:PanelContent runat="server">
<dxcp:ASPxCallbackPanel ID="ASPxCallbackPanel1" runat="server" ClientInstanceName="ASPxCallbackPanel1"><PanelCollection><dxrp:PanelContent runat="server">
<table>
<tr><td><asp:Label ID="Label3" runat="server" Text="Camera Server :" /></td><td><dxe:ASPxComboBox ID="cboCamServer" runat="server" /></td></tr>
<tr><td><asp:Label ID="Label1" runat="server" Text="Camera Name :" /></td><td><dxe:ASPxTextBox ID="txtCameraName" runat="server" MaxLength="100" /></td></tr>
</table>
</dxrp:PanelContent></PanelCollection></dxcp:ASPxCallbackPanel>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxe:ASPxButton ID="BtnEdit" runat="server" Text="Save" />
<dxe:ASPxButton ID="btnCancel" runat="server" Text="Cancel" />
</asp:Content>
