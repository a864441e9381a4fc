<%@ Page Language="C#" AutoEventWireup="false" Inherits="RGroupCard" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.XtraReports" Namespace="DevExpress.XtraReports.Web" TagPrefix="dxxr" %>
<html xmlns="http://www.w3.org/1999/xhtml"><head runat="server"><title>Group Card Report</title></head>
<body><form id="form1" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" HeaderText="Group Card Report"><PanelCollection><dxrp:PanelContent runat="server">
<asp:Panel ID="Panel1" runat="server"><table>
<tr><td><dxe:ASPxCheckBox ID="chk1" runat="server" /></td><td><asp:Label ID="Label1" runat="server" Text="Access Level From" /></td><td><dxe:ASPxComboBox ID="cboFrom" runat="server" /></td><td><asp:Label ID="Label2" runat="server" Text="To" /></td><td><dxe:ASPxComboBox ID="cboTo" runat="server" /></td></tr>
<tr><td><dxe:ASPxCheckBox ID="chk2" runat="server" /></td><td><asp:Label ID="Label3" runat="server" Text="Department" /></td><td colspan="3"><dxe:ASPxComboBox ID="cboDepartment" runat="server" /></td></tr>
<tr><td><dxe:ASPxCheckBox ID="chk3" runat="server" /></td><td><asp:Label ID="Label4" runat="server" Text="Sort By" /></td><td colspan="3"><dxe:ASPxComboBox ID="cboSort" runat="server" SelectedIndex="0"><Items>
<dxe:ListEditItem Text="Card No" Value="CardNo" /><dxe:ListEditItem Text="Name" Value="Name" /><dxe:ListEditItem Text="Access Level" Value="AccessLevel" /></Items></dxe:ASPxComboBox></td></tr>
</table><dxe:ASPxButton ID="btnOk" runat="server" Text="OK" />
</asp:Panel>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxxr:ReportToolbar ID="ReportToolbar1" runat="server" />
<dxxr:ReportViewer ID="ReportViewer1" runat="server" />
<dxe:ASPxButton ID="ASPxButton1" runat="server" Text="Close" AutoPostBack="False" UseSubmitBehavior="False"><ClientSideEvents Click="function(s, e) { window.close(); }" /></dxe:ASPxButton>
</form></body></html>
