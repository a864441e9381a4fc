<%@ Page Language="C#" AutoEventWireup="false" Inherits="GuardTour_GTAlarmList" MasterPageFile="~/GuardTour/GTMasterPage.master" Title="Guard Tour Alarms" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxTabControl" TagPrefix="dxtc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxTimer" TagPrefix="dxt" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
<dxtc:ASPxTabControl ID="ASPxTabControl1" runat="server"><Tabs><dxtc:Tab Text="Transaction List" NavigateUrl="~/GuardTour/GTTransactionList.aspx" /><dxtc:Tab Text="Alarm List" NavigateUrl="~/GuardTour/GTAlarmList.aspx" /><dxtc:Tab Text="Route Monitor" NavigateUrl="~/GuardTour/GTRouteList.aspx" /></Tabs></dxtc:ASPxTabControl>
<dxe:ASPxButton ID="ASPxButton1" runat="server" Text="Acknowledge" />
<dxe:ASPxButton ID="ASPxButton2" runat="server" Text="Acknowledge All" />
<dxwgv:ASPxGridView ID="DataGrid" runat="server" ClientInstanceName="DataGrid" KeyFieldName="ID" AutoGenerateColumns="False" Width="100%"><Columns><dxwgv:GridViewDataTextColumn FieldName="TrDateTime" Caption="Date Time" VisibleIndex="0" /><dxwgv:GridViewDataTextColumn FieldName="CardNo" Caption="Card No" VisibleIndex="1" /><dxwgv:GridViewDataTextColumn FieldName="CardName" Caption="Card Name" VisibleIndex="2" /><dxwgv:GridViewDataTextColumn FieldName="RouteID" Caption="Route ID" VisibleIndex="3" /><dxwgv:GridViewDataTextColumn FieldName="Location" Caption="Location" VisibleIndex="4" /><dxwgv:GridViewDataTextColumn FieldName="CheckPoint" Caption="Checkpoint" VisibleIndex="5" /><dxwgv:GridViewDataTextColumn FieldName="Status" Caption="Event" VisibleIndex="6" /></Columns><SettingsBehavior AllowFocusedRow="True" /><SettingsPager PageSize="20" /></dxwgv:ASPxGridView>
<dxt:ASPxTimer ID="timer" runat="server" ClientInstanceName="timer" Interval="5000"><ClientSideEvents Tick="function(s,e){DataGrid.PerformCallback('');}" /></dxt:ASPxTimer>
<dxpc:ASPxPopupControl ID="Popup2" runat="server" ClientInstanceName="Popup2" HeaderText="Acknowledge Alarm" Modal="True" PopupHorizontalAlign="WindowCenter" PopupVerticalAlign="WindowCenter"><ContentCollection><dxpc:PopupControlContentControl runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel2" runat="server" HeaderText="Alarm"><PanelCollection><dxrp:PanelContent runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel3" runat="server" HeaderText="Details"><PanelCollection><dxrp:PanelContent runat="server">
<table>
<tr><td><asp:Label ID="Label8" runat="server" Text="ID" /></td><td><asp:TextBox ID="txtID" runat="server" ReadOnly="True" /></td></tr><tr><td><asp:Label ID="Label1" runat="server" Text="Date Time" /></td><td><asp:TextBox ID="txtDateTime" runat="server" ReadOnly="True" /></td></tr><tr><td><asp:Label ID="Label2" runat="server" Text="Route ID" /></td><td><asp:TextBox ID="txtRouteID" runat="server" ReadOnly="True" /></td></tr><tr><td><asp:Label ID="Label4" runat="server" Text="Card No" /></td><td><asp:TextBox ID="txtCardNo" runat="server" ReadOnly="True" /></td></tr><tr><td><asp:Label ID="Label5" runat="server" Text="Card Name" /></td><td><asp:TextBox ID="txtCardName" runat="server" ReadOnly="True" /></td></tr><tr><td><asp:Label ID="Label3" runat="server" Text="Checkpoint" /></td><td><asp:TextBox ID="txtCheckPoint" runat="server" ReadOnly="True" /></td></tr><tr><td><asp:Label ID="Label6" runat="server" Text="Location" /></td><td><asp:TextBox ID="txtLocation" runat="server" ReadOnly="True" /></td></tr><tr><td><asp:Label ID="Label7" runat="server" Text="Event" /></td><td><asp:TextBox ID="txtEvent" runat="server" ReadOnly="True" /></td></tr>
<tr><td>Comment</td><td><asp:TextBox ID="txtComment" runat="server" TextMode="MultiLine" Rows="3" /></td></tr>
</table>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxe:ASPxButton ID="btnOk" runat="server" Text="OK" />
<dxe:ASPxButton ID="btnCancel" runat="server" Text="Cancel" AutoPostBack="False"><ClientSideEvents Click="function(s,e){Popup2.Hide();}" /></dxe:ASPxButton>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
</asp:Content>
