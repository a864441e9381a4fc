<%@ Page Language="C#" AutoEventWireup="false" Inherits="GuardTour_GTRouteList" MasterPageFile="~/GuardTour/GTMasterPage.master" Title="Route Monitor" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxTabControl" TagPrefix="dxtc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxTimer" TagPrefix="dxt" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
<dxtc:ASPxTabControl ID="ASPxTabControl1" runat="server"><Tabs><dxtc:Tab Text="Transaction List" NavigateUrl="~/GuardTour/GTTransactionList.aspx" /><dxtc:Tab Text="Alarm List" NavigateUrl="~/GuardTour/GTAlarmList.aspx" /><dxtc:Tab Text="Route Monitor" NavigateUrl="~/GuardTour/GTRouteList.aspx" /></Tabs></dxtc:ASPxTabControl>
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" HeaderText="Tour Routes" Width="100%"><PanelCollection><dxrp:PanelContent runat="server">
<dxe:ASPxButton ID="ASPxButton1" runat="server" Text="Stop Tour" />
<dxe:ASPxButton ID="ASPxButton2" runat="server" Text="Start Tour" />
<dxe:ASPxButton ID="ASPxButton3" runat="server" Text="Stop All Tours" />
<dxe:ASPxButton ID="ASPxButton4" runat="server" Text="Start All Tours" />
<dxwgv:ASPxGridView ID="DataGridRoute" runat="server" ClientInstanceName="DataGridRoute" KeyFieldName="RouteID" AutoGenerateColumns="False" Width="100%"><Columns><dxwgv:GridViewDataTextColumn FieldName="RouteID" Caption="Route ID" VisibleIndex="0" /><dxwgv:GridViewDataTextColumn FieldName="RouteDesc" Caption="Description" VisibleIndex="1" /><dxwgv:GridViewDataTextColumn FieldName="SchID" Caption="Schedule" VisibleIndex="2" /><dxwgv:GridViewDataTextColumn FieldName="GracePeriod" Caption="Grace Period" VisibleIndex="3" /><dxwgv:GridViewDataTextColumn FieldName="Status" Caption="Status" VisibleIndex="4" /></Columns><SettingsBehavior AllowFocusedRow="True" /><ClientSideEvents FocusedRowChanged="function(s,e){DataGridCP.PerformCallback('');}" /></dxwgv:ASPxGridView>
<dxwgv:ASPxGridView ID="DataGridCP" runat="server" ClientInstanceName="DataGridCP" AutoGenerateColumns="False" Width="100%"><Columns><dxwgv:GridViewDataTextColumn FieldName="Location" Caption="Location" VisibleIndex="0" /><dxwgv:GridViewDataTextColumn FieldName="CheckPoint" Caption="Checkpoint" VisibleIndex="1" /><dxwgv:GridViewDataTextColumn FieldName="StartTime" Caption="Start Time" VisibleIndex="2" /><dxwgv:GridViewDataTextColumn FieldName="EndTime" Caption="End Time" VisibleIndex="3" /><dxwgv:GridViewDataTextColumn FieldName="RealEndTime" Caption="Real End Time" VisibleIndex="4" /><dxwgv:GridViewDataTextColumn FieldName="AllowedTravelTime" Caption="Minutes" VisibleIndex="5" /><dxwgv:GridViewDataTextColumn FieldName="Status" Caption="Status" VisibleIndex="6" /></Columns><SettingsPager PageSize="32" /></dxwgv:ASPxGridView>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxt:ASPxTimer ID="timer" runat="server" ClientInstanceName="timer" Interval="5000"><ClientSideEvents Tick="function(s,e){DataGridCP.PerformCallback('');}" /></dxt:ASPxTimer>
</asp:Content>
