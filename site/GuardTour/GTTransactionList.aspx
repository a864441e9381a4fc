<%@ Page Language="C#" AutoEventWireup="false" Inherits="GuardTour_GTTransactionList" MasterPageFile="~/GuardTour/GTMasterPage.master" Title="Guard Tour Transactions" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxTabControl" TagPrefix="dxtc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxTimer" TagPrefix="dxt" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
<dxtc:ASPxTabControl ID="ASPxTabControl1" runat="server"><Tabs><dxtc:Tab Text="Transaction List" NavigateUrl="~/GuardTour/GTTransactionList.aspx" /><dxtc:Tab Text="Alarm List" NavigateUrl="~/GuardTour/GTAlarmList.aspx" /><dxtc:Tab Text="Route Monitor" NavigateUrl="~/GuardTour/GTRouteList.aspx" /></Tabs></dxtc:ASPxTabControl>
<dxwgv:ASPxGridView ID="DataGrid" runat="server" ClientInstanceName="DataGrid" KeyFieldName="ID" AutoGenerateColumns="False" Width="100%"><Columns><dxwgv:GridViewDataTextColumn FieldName="TrDateTime" Caption="Date Time" VisibleIndex="0" /><dxwgv:GridViewDataTextColumn FieldName="CardNo" Caption="Card No" VisibleIndex="1" /><dxwgv:GridViewDataTextColumn FieldName="CardName" Caption="Card Name" VisibleIndex="2" /><dxwgv:GridViewDataTextColumn FieldName="RouteID" Caption="Route ID" VisibleIndex="3" /><dxwgv:GridViewDataTextColumn FieldName="TagName" Caption="Checkpoint" VisibleIndex="4" /><dxwgv:GridViewDataTextColumn FieldName="Transaction" Caption="Transaction" VisibleIndex="5" /><dxwgv:GridViewDataTextColumn FieldName="Status" Caption="Status" VisibleIndex="6" /></Columns><SettingsBehavior AllowFocusedRow="True" /><SettingsPager PageSize="20" /></dxwgv:ASPxGridView>
<dxt:ASPxTimer ID="timer" runat="server" ClientInstanceName="timer" Interval="5000"><ClientSideEvents Tick="function(s,e){DataGrid.PerformCallback('');}" /></dxt:ASPxTimer>
</asp:Content>
