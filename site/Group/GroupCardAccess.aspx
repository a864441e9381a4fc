<%@ Page Language="C#" AutoEventWireup="false" Inherits="GroupCardAccess" MasterPageFile="~/MasterPage.master" Title="Group Card Access" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxCallbackPanel" TagPrefix="dxcp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanelBody" runat="server" Width="100%" HeaderText="Group Card Access"><PanelCollection><dxrp:PanelContent runat="server">
  <dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" Width="100%" HeaderText="Group Card Access"><PanelCollection><dxrp:PanelContent runat="server">
    <asp:Label ID="Label1" runat="server" Text="Access Level" />
    <dxe:ASPxComboBox ID="cboGroupNo" runat="server" AutoPostBack="True" /><br />
    <asp:Label ID="Label2" runat="server" Text="Description" />
    <asp:TextBox ID="txtDesc" runat="server" /><br />
    <dxcp:ASPxCallbackPanel ID="ASPxCallbackPanel1" runat="server" ClientInstanceName="ASPxCallbackPanel1"><PanelCollection><dxrp:PanelContent runat="server">
      <asp:Label ID="lblMessage" runat="server" Text="" ForeColor="Red" />
      <dxwgv:ASPxGridView ID="DataGrid" runat="server" KeyFieldName="TagName"><Columns><dxwgv:GridViewCommandColumn ShowSelectCheckbox="True" VisibleIndex="0" Caption=" "><EditButton Visible="True" Text="Edit" /><UpdateButton Visible="True" Text="Update" /><CancelButton Visible="True" Text="Cancel" /></dxwgv:GridViewCommandColumn><dxwgv:GridViewDataTextColumn FieldName="TagName" Caption="Controller" VisibleIndex="1" ReadOnly="True" /><dxwgv:GridViewDataTextColumn FieldName="Desc" Caption="Description" VisibleIndex="2" ReadOnly="True" /><dxwgv:GridViewDataComboBoxColumn FieldName="TZ" Caption="Time Zone" VisibleIndex="3" /></Columns><SettingsPager Mode="ShowAllRecords" /></dxwgv:ASPxGridView>
    </dxrp:PanelContent></PanelCollection></dxcp:ASPxCallbackPanel>
    <dxe:ASPxButton ID="BtnEdit" runat="server" Text="Save" />
    <dxe:ASPxButton ID="btnCancel" runat="server" Text="Back" />
  </dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</asp:Content>
