<%@ Page Language="C#" AutoEventWireup="false" Inherits="vs.ASP._3.BadgePrintings" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.XtraReports" Namespace="DevExpress.XtraReports.Web" TagPrefix="dxxr" %>
<!DOCTYPE html>
<html>
<head runat="server" id="Head1"><title>Badge</title></head>
<body>
<form id="form1" runat="server">
<dxxr:ReportToolbar ID="ReportToolbar1" runat="server" ReportViewerID="ReportViewer1" />
<dxxr:ReportViewer ID="ReportViewer1" runat="server" />
<dxe:ASPxButton ID="ASPxButton1" runat="server" Text="Close" AutoPostBack="False" />
</form>
</body>
</html>
