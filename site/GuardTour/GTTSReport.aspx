<%@ Page Language="C#" AutoEventWireup="false" Inherits="GuardTour_GTTSReport" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.XtraReports" Namespace="DevExpress.XtraReports.Web" TagPrefix="dxxr" %>
<!DOCTYPE html>
<html>
<head runat="server"><title>Tour Summary Report</title></head>
<body>
<form id="form1" runat="server">
<dxe:ASPxButton ID="ASPxButton1" runat="server" Text="Back" AutoPostBack="False"><ClientSideEvents Click="function(s,e){window.location='GTTourSummaryFilter.aspx';}" /></dxe:ASPxButton>
<dxxr:ReportToolbar ID="ReportToolbar1" runat="server" />
<dxxr:ReportViewer ID="ReportViewer1" runat="server" />
</form>
</body>
</html>
