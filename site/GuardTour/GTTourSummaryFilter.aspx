<%@ Page Language="C#" AutoEventWireup="false" Inherits="GuardTour_GTTourSummaryFilter" MasterPageFile="~/GuardTour/GTMasterPage.master" Title="Tour Summary" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxTabControl" TagPrefix="dxtc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxClasses" TagPrefix="dx" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" HeaderText="Tour Summary" Width="100%"><PanelCollection><dxrp:PanelContent runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel2" runat="server" HeaderText="Date"><PanelCollection><dxrp:PanelContent runat="server">
<table><tr><td><asp:Label ID="Label1" runat="server" Text="Date" /></td><td><dxe:ASPxDateEdit ID="cboDateFrom" runat="server" EditFormat="Custom" EditFormatString="yyyy/MM/dd" /></td></tr>
</table>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxtc:ASPxPageControl ID="ASPxPageControl1" runat="server" ActiveTabIndex="0"><TabPages>
<dxtc:TabPage Text="Route"><ContentCollection><dx:ContentControl runat="server">
<asp:Panel ID="Panel22" runat="server">
<table><tr><td><asp:Label ID="Label77" runat="server" Text="Route" /></td><td><dxe:ASPxComboBox ID="cboRoute" runat="server" Width="250px" /></td><td><dxe:ASPxCheckBox ID="chkignoreroute" runat="server" Text="Ignore route (all routes)" Checked="True" /></td></tr></table>
</asp:Panel>
</dx:ContentControl></ContentCollection></dxtc:TabPage>
</TabPages></dxtc:ASPxPageControl>
<dxe:ASPxButton ID="ASPxButton1" runat="server" Text="View Report" />
<dxe:ASPxButton ID="ASPxButton2" runat="server" Text="Back" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</asp:Content>
