<%@ Page Language="C#" AutoEventWireup="false" Inherits="AuditTrial" MasterPageFile="~/MasterPage.master" Title="Audit Trail" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" HeaderText="Audit Trail"><PanelCollection><dxrp:PanelContent runat="server">
<asp:Label ID="Label2" runat="server" Text="Filter the audit trail, then open the report." />
<table><tr><td><asp:Label ID="Label1" runat="server" Text="Start Date" /></td><td><dxe:ASPxDateEdit ID="StartDate" runat="server" /></td></tr>
<tr><td><asp:Label ID="Label3" runat="server" Text="End Date" /></td><td><dxe:ASPxDateEdit ID="EndDate" runat="server" /></td></tr>
<tr><td><asp:Label ID="Label4" runat="server" Text="Workstation" /></td><td><dxe:ASPxComboBox ID="cboMachine" runat="server" /></td></tr>
<tr><td><asp:Label ID="Label5" runat="server" Text="User" /></td><td><dxe:ASPxComboBox ID="cboUserName" runat="server" /></td></tr>
<tr><td><asp:Label ID="Label6" runat="server" Text="Event Type" /></td><td><dxe:ASPxComboBox ID="cboEventType" runat="server" /></td></tr></table>
<dxe:ASPxButton ID="btnOk" runat="server" Text="OK" />
<dxe:ASPxButton ID="btnBack" runat="server" Text="Back" AutoPostBack="False"><ClientSideEvents Click="function(s, e) { window.location = 'Main.aspx'; }" /></dxe:ASPxButton>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</asp:Content>
