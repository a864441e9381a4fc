<%@ Page Language="C#" AutoEventWireup="false" Inherits="AlarmHolidayView" MasterPageFile="~/MasterPage.master" Title="Alarm Holiday" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanelBody" runat="server" Width="100%" HeaderText="Alarm Holiday"><PanelCollection><dxrp:PanelContent runat="server">
  <asp:Label ID="lblError" runat="server" Text="" ForeColor="Red" />
  <dxwgv:ASPxGridView ID="DataGrid" runat="server" KeyFieldName="HolNo"><Columns><dxwgv:GridViewDataTextColumn FieldName="HolNo" Caption="Holiday No" VisibleIndex="1" /><dxwgv:GridViewDataTextColumn FieldName="Desc" Caption="Description" VisibleIndex="2" /><dxwgv:GridViewDataTextColumn FieldName="MM" Caption="Month" VisibleIndex="3" /><dxwgv:GridViewDataTextColumn FieldName="DD" Caption="Day" VisibleIndex="4" /><dxwgv:GridViewDataTextColumn FieldName="TSNo" Caption="Time Zone" VisibleIndex="5" /></Columns><SettingsBehavior AllowFocusedRow="True" /></dxwgv:ASPxGridView>
  <dxe:ASPxButton ID="BtnAdd" runat="server" Text="Add" />
  <dxe:ASPxButton ID="BtnEdit" runat="server" Text="Edit" />
  <dxe:ASPxButton ID="BtnDelete" runat="server" Text="Delete" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxpc:ASPxPopupControl ID="Popup" runat="server" ClientInstanceName="Popup" HeaderText="Delete" Modal="True" PopupHorizontalAlign="WindowCenter" PopupVerticalAlign="WindowCenter"><ContentCollection><dxpc:PopupControlContentControl runat="server">
  <asp:Panel ID="Panel1" runat="server">
    <asp:Label ID="Label1" runat="server" Text="Delete the selected alarm holiday?" />
    <dxe:ASPxButton ID="ASPxButton1" runat="server" Text="OK" />
    <dxe:ASPxButton ID="ASPxButton2" runat="server" Text="Cancel" AutoPostBack="False"><ClientSideEvents Click="function(s,e){Popup.Hide();}" /></dxe:ASPxButton>
  </asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
</asp:Content>
