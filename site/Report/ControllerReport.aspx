<%@ Page Language="C#" AutoEventWireup="false" Inherits="ControllerReport" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.XtraReports" Namespace="DevExpress.XtraReports.Web" TagPrefix="dxxr" %>
<html xmlns="http://www.w3.org/1999/xhtml"><head runat="server"><title>Controller Report</title></head>
<body><form id="form1" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" HeaderText="Controller Report"><PanelCollection><dxrp:PanelContent runat="server">
<asp:Panel ID="Panel1" runat="server">
<asp:Label ID="Label1" runat="server" Text="Access Level From" /> <dxe:ASPxComboBox ID="cboFrom" runat="server" />
<asp:Label ID="Label2" runat="server" Text="To" /> <dxe:ASPxComboBox ID="cboTo" runat="server" />
<dxe:ASPxButton ID="btnOk" runat="server" Text="OK" />
</asp:Panel>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxxr:ReportToolbar ID="ReportToolbar1" runat="server" />
<dxxr:ReportViewer ID="ReportViewer1" runat="server" />
<dxe:ASPxButton ID="ASPxButton1" runat="server" Text="Close" AutoPostBack="False" UseSubmitBehavior="False"><ClientSideEvents Click="function(s, e) { window.close(); }" /></dxe:ASPxButton>
</form></body></html>
