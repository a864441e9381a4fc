<%@ Page Language="C#" AutoEventWireup="false" Inherits="VisitorReportView" MasterPageFile="~/MasterPage.master" Title="Visitor Report" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" HeaderText="Visitor Report"><PanelCollection><dxrp:PanelContent runat="server">
<asp:Label ID="Label2" runat="server" Text="Choose the visit dates of the report." />
<table><tr><td><asp:Label ID="Label1" runat="server" Text="Start Date :" /></td><td><dxe:ASPxDateEdit ID="StartDate" runat="server" /></td></tr>
<tr><td><asp:Label ID="Label3" runat="server" Text="End Date :" /></td><td><dxe:ASPxDateEdit ID="EndDate" runat="server" /></td></tr></table>
<dxe:ASPxButton ID="btnOk" runat="server" Text="OK" />
<dxe:ASPxButton ID="btnBack" runat="server" Text="Back" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</asp:Content>
