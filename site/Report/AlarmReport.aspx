<%@ Page Language="C#" AutoEventWireup="false" Inherits="Report_AlarmReport" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.XtraReports" Namespace="DevExpress.XtraReports.Web" TagPrefix="dxxr" %>
<html xmlns="http://www.w3.org/1999/xhtml"><head id="Head1" runat="server"><title>Alarm Report</title></head>
<body><form id="form1" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" HeaderText="Alarm Report"><PanelCollection><dxrp:PanelContent ID="PanelContent1" runat="server">
<asp:Panel ID="Panel1" runat="server">
<asp:Label ID="Label1" runat="server" Text="Date From" /> <dxe:ASPxDateEdit ID="cboDateFrom" runat="server" EditFormat="Custom" EditFormatString="dd/MM/yyyy" />
<asp:Label ID="Label2" runat="server" Text="Date To" /> <dxe:ASPxDateEdit ID="cboDateTo" runat="server" EditFormat="Custom" EditFormatString="dd/MM/yyyy" />
<dxe:ASPxButton ID="btnOk" runat="server" Text="OK" />
</asp:Panel>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxxr:ReportToolbar ID="ReportToolbar1" runat="server" />
<dxxr:ReportViewer ID="ReportViewer1" runat="server" />
<dxe:ASPxButton ID="ASPxButton1" runat="server" Text="Close" AutoPostBack="False" UseSubmitBehavior="False"><ClientSideEvents Click="function(s, e) { window.close(); }" /></dxe:ASPxButton>
</form></body></html>
