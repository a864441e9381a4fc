<%@ Page Language="C#" AutoEventWireup="false" Inherits="GroupAccessLevel" MasterPageFile="~/MasterPage.master" Title="Access Level" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxCallbackPanel" TagPrefix="dxcp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanelBody" runat="server" Width="100%" HeaderText="Access Level"><PanelCollection><dxrp:PanelContent runat="server">
  <dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" Width="100%" HeaderText="Access Level"><PanelCollection><dxrp:PanelContent runat="server">
    <asp:Label ID="Label1" runat="server" Text="Access Level" />
    <dxe:ASPxComboBox ID="cboGroupNo" runat="server" AutoPostBack="True" /><br />
    <asp:Label ID="Label2" runat="server" Text="Description" />
    <asp:TextBox ID="txtDesc" runat="server" /><br />
    <dxcp:ASPxCallbackPanel ID="ASPxCallbackPanel1" runat="server" ClientInstanceName="ASPxCallbackPanel1"><PanelCollection><dxrp:PanelContent runat="server">
      <asp:Label ID="lblMessage" runat="server" Text="" ForeColor="Red" />
      <asp:DataGrid ID="DataGrid" runat="server" AutoGenerateColumns="False" OnItemDataBound="DataGrid_ItemDataBound" CellPadding="3"><Columns><asp:TemplateColumn HeaderText="Select"><ItemTemplate><asp:CheckBox ID="ItemCheckBox" runat="server" /></ItemTemplate></asp:TemplateColumn><asp:BoundColumn DataField="TagName" HeaderText="Controller" /><asp:BoundColumn DataField="Desc" HeaderText="Description" /><asp:TemplateColumn HeaderText="Time Zone"><ItemTemplate><asp:DropDownList ID="cboTimeZone" runat="server" /></ItemTemplate></asp:TemplateColumn></Columns></asp:DataGrid>
    </dxrp:PanelContent></PanelCollection></dxcp:ASPxCallbackPanel>
    <dxe:ASPxButton ID="BtnEdit" runat="server" Text="Save" />
    <dxe:ASPxButton ID="btnCancel" runat="server" Text="Back" />
  </dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</asp:Content>
