<%@ Page Language="C#" AutoEventWireup="false" Inherits="GroupDeleteCard" MasterPageFile="~/MasterPage.master" Title="Group Auto-Delete Cards" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxCallbackPanel" TagPrefix="dxcp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanelBody" runat="server" Width="100%" HeaderText="Group Auto-Delete Cards"><PanelCollection><dxrp:PanelContent runat="server">
  <dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" Width="100%" HeaderText="Controllers"><PanelCollection><dxrp:PanelContent runat="server">
    <dxcp:ASPxCallbackPanel ID="ASPxCallbackPanel1" runat="server" ClientInstanceName="ASPxCallbackPanel1"><PanelCollection><dxrp:PanelContent runat="server">
      <dxwgv:ASPxGridView ID="DataGrid" runat="server" KeyFieldName="TagName"><Columns><dxwgv:GridViewCommandColumn ShowSelectCheckbox="True" VisibleIndex="0" Caption=" " /><dxwgv:GridViewDataTextColumn FieldName="TagName" Caption="Controller" VisibleIndex="1" /><dxwgv:GridViewDataTextColumn FieldName="Desc" Caption="Description" VisibleIndex="2" /><dxwgv:GridViewDataTextColumn FieldName="UnitNo" Caption="Unit No" VisibleIndex="3" /></Columns><SettingsPager Mode="ShowAllRecords" /></dxwgv:ASPxGridView>
    </dxrp:PanelContent></PanelCollection></dxcp:ASPxCallbackPanel>
    <dxe:ASPxCheckBox ID="ASPxCheckBox1" runat="server" Text="Select all" ClientInstanceName="ASPxCheckBox1"><ClientSideEvents CheckedChanged="function(s,e){ASPxCallbackPanel1.PerformCallback('');}" /></dxe:ASPxCheckBox>
    <dxe:ASPxButton ID="BtnEdit" runat="server" Text="Save" />
    <dxe:ASPxButton ID="btnBack" runat="server" Text="Back" />
  </dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</asp:Content>
