<%@ Page Language="C#" AutoEventWireup="false" Inherits="GuardTour_GTEventView" MasterPageFile="~/GuardTour/GTMasterPage.master" Title="Event Codes" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" HeaderText="Event Codes" Width="100%"><PanelCollection><dxrp:PanelContent runat="server">
<dxe:ASPxButton ID="btnAdd" runat="server" Text="Add" AutoPostBack="False"><ClientSideEvents Click="function(s,e){window.open('../GuardTour/GTEventEdit.aspx?Mode=New','_blank','scrollbars=1,toolbars=0,location=0,status=1,menubar=0,resizable=1,width=600');}" /></dxe:ASPxButton>
<dxe:ASPxButton ID="btnEdit" runat="server" Text="Edit" AutoPostBack="False"><ClientSideEvents Click="function(s,e){DataGrid.GetRowValues(DataGrid.GetFocusedRowIndex(),'EventID',OnGetRowValues);}" /></dxe:ASPxButton>
<dxe:ASPxButton ID="btnDelete" runat="server" Text="Delete" />
<dxe:ASPxButton ID="btnRefresh" runat="server" Text="Refresh" AutoPostBack="False"><ClientSideEvents Click="function(s,e){window.location.href=window.location.href;}" /></dxe:ASPxButton>
<dxe:ASPxButton ID="btnBack" runat="server" Text="Back" AutoPostBack="False"><ClientSideEvents Click="function(s,e){window.location='GTTransactionList.aspx';}" /></dxe:ASPxButton>
<dxwgv:ASPxGridView ID="DataGrid" runat="server" ClientInstanceName="DataGrid" KeyFieldName="EventID" AutoGenerateColumns="False" Width="100%"><Columns><dxwgv:GridViewDataTextColumn FieldName="EventID" Caption="Event ID" VisibleIndex="0" /><dxwgv:GridViewDataTextColumn FieldName="EventDesc" Caption="Description" VisibleIndex="1" /></Columns><SettingsBehavior AllowFocusedRow="True" /></dxwgv:ASPxGridView>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxpc:ASPxPopupControl ID="Popup" runat="server" ClientInstanceName="Popup" HeaderText="Delete" Modal="True" PopupHorizontalAlign="WindowCenter" PopupVerticalAlign="WindowCenter"><ContentCollection><dxpc:PopupControlContentControl runat="server">
<asp:Panel ID="PanelPop" runat="server">
<asp:Label ID="Label1" runat="server" Text="Delete the selected event code?" /><br />
<dxe:ASPxButton ID="btnOkDelete" runat="server" Text="OK" />
<dxe:ASPxButton ID="btnOkCancel" runat="server" Text="Cancel" AutoPostBack="False"><ClientSideEvents Click="function(s,e){Popup.Hide();}" /></dxe:ASPxButton>
</asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
</asp:Content>
