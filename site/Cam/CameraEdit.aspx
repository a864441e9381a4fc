<%@ Page Language="C#" AutoEventWireup="false" Inherits="CameraEdit" MasterPageFile="~/MasterPage.master" Title="Camera" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxCallbackPanel" TagPrefix="dxcp" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<asp:Label ID="Label2" runat="server" Text="Camera Detail" Font-Bold="True" /><br />
<asp:Label ID="lblMessage" runat="server" Text="" ForeColor="Red" />
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" Width="500px" HeaderText="Detail"><PanelCollection><dxrp:PanelContent runat="server">
<table>
<tr><td><asp:Label ID="Label3" runat="server" Text="Camera Server :" /></td><td><dxe:ASPxComboBox ID="cboCamServer" runat="server" ClientInstanceName="cboCamServer"><ClientSideEvents SelectedIndexChanged="function(s,e){ASPxCallbackPanel1.PerformCallback('');}" /></dxe:ASPxComboBox></td></tr>
<tr><td><asp:Label ID="Label1" runat="server" Text="Camera :" /></td><td>
<dxcp:ASPxCallbackPanel ID="ASPxCallbackPanel1" runat="server" ClientInstanceName="ASPxCallbackPanel1"><PanelCollection><dxrp:PanelContent runat="server">
  <dxe:ASPxComboBox ID="cboCamera" runat="server" ClientInstanceName="cboCamera" />
</dxrp:PanelContent></PanelCollection></dxcp:ASPxCallbackPanel>
<dxe:ASPxButton ID="btnTest" runat="server" Text="Camera List" AutoPostBack="False"><ClientSideEvents Click="function(s,e){ASPxCallbackPanel1.PerformCallback('');}" /></dxe:ASPxButton>
</td></tr>
</table>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxe:ASPxButton ID="BtnEdit" runat="server" Text="Save" />
<dxe:ASPxButton ID="btnCancel" runat="server" Text="Cancel" />
</asp:Content>
