<%@ Page Language="C#" AutoEventWireup="false" Inherits="GuardTour_GTReport" MasterPageFile="~/GuardTour/GTMasterPage.master" Title="Guard Tour Reports" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" HeaderText="Guard Tour Reports" Width="500px"><PanelCollection><dxrp:PanelContent runat="server">
<table>
<tr><td><dxe:ASPxImage ID="ASPxImage3" runat="server" ImageUrl="~/WebImage/report.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="ASPxHyperLink1" runat="server" Text="Tour Summary" NavigateUrl="~/GuardTour/GTTourSummaryFilter.aspx" /><br /><dxe:ASPxLabel ID="lblSummaryBranch" runat="server" Text="The checkpoints of a route's tours on one day." /></td></tr>
<tr><td><dxe:ASPxImage ID="ASPxImage1" runat="server" ImageUrl="~/WebImage/report.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="ASPxHyperLink2" runat="server" Text="Transaction Log" NavigateUrl="~/GuardTour/GTTransactionFilter.aspx" /><br /><dxe:ASPxLabel ID="ASPxLabel1" runat="server" Text="Guard tour transactions by date, time, card, route and kind." /></td></tr>
<tr><td><dxe:ASPxImage ID="ASPxImage2" runat="server" ImageUrl="~/WebImage/report.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="ASPxHyperLink3" runat="server" Text="Alarm Log" NavigateUrl="~/GuardTour/GTAlarmLogFilter.aspx" /><br /><dxe:ASPxLabel ID="ASPxLabel2" runat="server" Text="Guard tour alarms by date, time, card and route." /></td></tr>
</table>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</asp:Content>
