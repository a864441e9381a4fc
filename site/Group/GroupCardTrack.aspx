<%@ Page Language="C#" AutoEventWireup="false" Inherits="GroupCardTrack" MasterPageFile="~/MasterPage.master" Title="Group Card Track" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxCallbackPanel" TagPrefix="dxcp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanelBody" runat="server" Width="100%" HeaderText="Group Card Track"><PanelCollection><dxrp:PanelContent runat="server">
  <dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" Width="100%" HeaderText="Group Card Track"><PanelCollection><dxrp:PanelContent runat="server">
    <asp:Label ID="Label1" runat="server" Text="System User" />
    <dxe:ASPxComboBox ID="cboSystemUser" runat="server" ClientInstanceName="cboSystemUser"><ClientSideEvents SelectedIndexChanged="function(s,e){ASPxCallbackPanel1.PerformCallback(s.GetValue());}" /></dxe:ASPxComboBox>
    <dxcp:ASPxCallbackPanel ID="ASPxCallbackPanel1" runat="server" ClientInstanceName="ASPxCallbackPanel1"><PanelCollection><dxrp:PanelContent runat="server">
      <asp:Label ID="lblMessage" runat="server" Text="" ForeColor="Red" />
      <dxwgv:ASPxGridView ID="DataGrid" runat="server" KeyFieldName="CardNo"><Columns><dxwgv:GridViewCommandColumn ShowSelectCheckbox="True" VisibleIndex="0" Caption=" " /><dxwgv:GridViewDataTextColumn FieldName="CardNo" Caption="Card No" VisibleIndex="1" /><dxwgv:GridViewDataTextColumn FieldName="Name" Caption="Name" VisibleIndex="2" /><dxwgv:GridViewDataTextColumn FieldName="Region" Caption="Staff No" VisibleIndex="3" /><dxwgv:GridViewDataTextColumn FieldName="CardDB_08" Caption="Tracked By" VisibleIndex="4" /></Columns><SettingsPager Mode="ShowAllRecords" /></dxwgv:ASPxGridView>
    </dxrp:PanelContent></PanelCollection></dxcp:ASPxCallbackPanel>
    <dxe:ASPxButton ID="btnView" runat="server" Text="View" />
    <dxe:ASPxButton ID="BtnEdit" runat="server" Text="Save" />
    <dxe:ASPxButton ID="btnCancel" runat="server" Text="Back" />
  </dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</asp:Content>
