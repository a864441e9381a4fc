<%@ Page Language="C#" AutoEventWireup="false" Inherits="GuardTour_GTScheduleView" MasterPageFile="~/GuardTour/GTMasterPage.master" Title="Time Schedules" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" HeaderText="Time Schedules" Width="100%"><PanelCollection><dxrp:PanelContent runat="server">
<dxe:ASPxButton ID="btnAdd" runat="server" Text="Add" AutoPostBack="False"><ClientSideEvents Click="function(s,e){window.open('../GuardTour/GTScheduleEdit.aspx?Mode=New','_blank','scrollbars=1,toolbars=0,location=0,status=1,menubar=0,resizable=1,width=600');}" /></dxe:ASPxButton>
<dxe:ASPxButton ID="btnEdit" runat="server" Text="Edit" AutoPostBack="False"><ClientSideEvents Click="function(s,e){DataGrid.GetRowValues(DataGrid.GetFocusedRowIndex(),'SchID',OnGetRowValues);}" /></dxe:ASPxButton>
<dxe:ASPxButton ID="btnDelete" runat="server" Text="Delete" />
<dxe:ASPxButton ID="btnRefresh" runat="server" Text="Refresh" AutoPostBack="False"><ClientSideEvents Click="function(s,e){window.location.href=window.location.href;}" /></dxe:ASPxButton>
<dxe:ASPxButton ID="btnBack" runat="server" Text="Back" AutoPostBack="False"><ClientSideEvents Click="function(s,e){window.location='GTTransactionList.aspx';}" /></dxe:ASPxButton>
<dxwgv:ASPxGridView ID="DataGrid" runat="server" ClientInstanceName="DataGrid" KeyFieldName="SchID" AutoGenerateColumns="False" Width="100%"><Columns><dxwgv:GridViewDataTextColumn FieldName="SchID" Caption="Schedule ID" VisibleIndex="0" /><dxwgv:GridViewDataTextColumn FieldName="SchDesc" Caption="Description" VisibleIndex="1" /><dxwgv:GridViewDataTextColumn FieldName="StartTime1" Caption="Start 1" VisibleIndex="2" /><dxwgv:GridViewDataTextColumn FieldName="EndTime1" Caption="End 1" VisibleIndex="3" /><dxwgv:GridViewDataTextColumn FieldName="StartTime2" Caption="Start 2" VisibleIndex="4" /><dxwgv:GridViewDataTextColumn FieldName="EndTime2" Caption="End 2" VisibleIndex="5" /><dxwgv:GridViewDataTextColumn FieldName="StartTime3" Caption="Start 3" VisibleIndex="6" /><dxwgv:GridViewDataTextColumn FieldName="EndTime3" Caption="End 3" VisibleIndex="7" /><dxwgv:GridViewDataTextColumn FieldName="StartTime4" Caption="Start 4" VisibleIndex="8" /><dxwgv:GridViewDataTextColumn FieldName="EndTime4" Caption="End 4" VisibleIndex="9" /><dxwgv:GridViewDataTextColumn FieldName="StartTime5" Caption="Start 5" VisibleIndex="10" /><dxwgv:GridViewDataTextColumn FieldName="EndTime5" Caption="End 5" VisibleIndex="11" /><dxwgv:GridViewDataTextColumn FieldName="StartTime6" Caption="Start 6" VisibleIndex="12" /><dxwgv:GridViewDataTextColumn FieldName="EndTime6" Caption="End 6" VisibleIndex="13" /><dxwgv:GridViewDataTextColumn FieldName="StartTime7" Caption="Start 7" VisibleIndex="14" /><dxwgv:GridViewDataTextColumn FieldName="EndTime7" Caption="End 7" VisibleIndex="15" /></Columns><SettingsBehavior AllowFocusedRow="True" /></dxwgv:ASPxGridView>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxpc:ASPxPopupControl ID="Popup" runat="server" ClientInstanceName="Popup" HeaderText="Delete" Modal="True" PopupHorizontalAlign="WindowCenter" PopupVerticalAlign="WindowCenter"><ContentCollection><dxpc:PopupControlContentControl runat="server">
<asp:Panel ID="PanelPop" runat="server">
<asp:Label ID="Label1" runat="server" Text="Delete the selected time schedule?" /><br />
<dxe:ASPxButton ID="btnOkDelete" runat="server" Text="OK" />
<dxe:ASPxButton ID="btnOkCancel" runat="server" Text="Cancel" AutoPostBack="False"><ClientSideEvents Click="function(s,e){Popup.Hide();}" /></dxe:ASPxButton>
</asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
</asp:Content>
