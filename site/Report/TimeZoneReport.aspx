<%@ Page Language="C#" AutoEventWireup="false" Inherits="TimeZoneReport" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.XtraReports" Namespace="DevExpress.XtraReports.Web" TagPrefix="dxxr" %>
<html xmlns="http://www.w3.org/1999/xhtml"><head runat="server"><title>Time Zone Report</title></head>
<body><form id="form1" runat="server">
<dxxr:ReportToolbar ID="ReportToolbar1" runat="server" />
<dxxr:ReportViewer ID="ReportViewer1" runat="server" />
<dxe:ASPxButton ID="ASPxButton1" runat="server" Text="Close" AutoPostBack="False" UseSubmitBehavior="False"><ClientSideEvents Click="function(s, e) { window.close(); }" /></dxe:ASPxButton>
</form></body></html>
