<%@ Page Language="C#" AutoEventWireup="false" Inherits="GroupAP" MasterPageFile="~/MasterPage.master" Title="Global Anti-Passback" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxCallbackPanel" TagPrefix="dxcp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanelBody" runat="server" Width="100%" HeaderText="Global Anti-Passback"><PanelCollection><dxrp:PanelContent runat="server">
  <dxpc:ASPxPopupControl ID="Popup" runat="server" ClientInstanceName="Popup" HeaderText="Saved" Modal="True" PopupHorizontalAlign="WindowCenter" PopupVerticalAlign="WindowCenter"><ContentCollection><dxpc:PopupControlContentControl runat="server">
    <asp:Panel ID="Panel1" runat="server">
      <asp:Label ID="Label7" runat="server" Text="Group saved. Download the door parameters to the controllers now?" />
      <dxe:ASPxButton ID="BtnOk" runat="server" Text="Download" />
      <dxe:ASPxButton ID="BtnCancel" runat="server" Text="Close" AutoPostBack="False"><ClientSideEvents Click="function(s,e){Popup.Hide();}" /></dxe:ASPxButton>
    </asp:Panel>
  </dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
  <dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" Width="100%" HeaderText="Global Anti-Passback"><PanelCollection><dxrp:PanelContent runat="server">
    <asp:Label ID="Label1" runat="server" Text="Anti-passback Group" />
    <dxe:ASPxComboBox ID="cboGroupNo" runat="server" ClientInstanceName="cboGroupNo"><ClientSideEvents SelectedIndexChanged="function(s,e){ASPxCallbackPanel1.PerformCallback(s.GetValue());}" /></dxe:ASPxComboBox>
    <dxcp:ASPxCallbackPanel ID="ASPxCallbackPanel1" runat="server" ClientInstanceName="ASPxCallbackPanel1"><PanelCollection><dxrp:PanelContent runat="server">
      <asp:Label ID="lblMessage" runat="server" Text="" ForeColor="Red" />
      <dxwgv:ASPxGridView ID="DataGrid" runat="server" KeyFieldName="TagName"><Columns><dxwgv:GridViewCommandColumn ShowSelectCheckbox="True" VisibleIndex="0" Caption=" " /><dxwgv:GridViewDataTextColumn FieldName="TagName" Caption="Controller" VisibleIndex="1" /><dxwgv:GridViewDataTextColumn FieldName="Desc" Caption="Description" VisibleIndex="2" /><dxwgv:GridViewDataTextColumn FieldName="UnitNo" Caption="Unit No" VisibleIndex="3" /><dxwgv:GridViewDataTextColumn FieldName="Controller_07" Caption="Group" VisibleIndex="4" /></Columns><SettingsPager Mode="ShowAllRecords" /></dxwgv:ASPxGridView>
    </dxrp:PanelContent></PanelCollection></dxcp:ASPxCallbackPanel>
    <dxe:ASPxButton ID="BtnEdit" runat="server" Text="Save" />
    <dxe:ASPxButton ID="btnBack" runat="server" Text="Back" />
  </dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</asp:Content>
