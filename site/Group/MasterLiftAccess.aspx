<%@ Page Language="C#" AutoEventWireup="false" Inherits="MasterLiftAccess" MasterPageFile="~/MasterPage.master" Title="Lift Access Group" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxCallbackPanel" TagPrefix="dxcp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<asp:Label ID="Label1" runat="server" Text="Lift Group" />
<dxe:ASPxComboBox ID="cboGroupNo" runat="server" AutoPostBack="True" /><br />
<asp:Label ID="Label3" runat="server" Text="Description" />
<asp:TextBox ID="txtDesc" runat="server" /><br />
<dxcp:ASPxCallbackPanel ID="ASPxCallbackPanel1" runat="server" ClientInstanceName="ASPxCallbackPanel1"><PanelCollection><dxrp:PanelContent runat="server">
  <asp:Label ID="lblMessage" runat="server" Text="" ForeColor="Red" />
  <asp:DataGrid ID="DataGrid1" runat="server" AutoGenerateColumns="False" OnItemDataBound="DataGrid_ItemDataBound" CellPadding="3"><Columns><asp:TemplateColumn HeaderText="Select"><ItemTemplate><asp:CheckBox ID="ItemCheckBox" runat="server" /></ItemTemplate></asp:TemplateColumn><asp:BoundColumn DataField="TagName" HeaderText="Controller" /><asp:TemplateColumn HeaderText="Lift Access Level"><ItemTemplate><asp:DropDownList ID="ItemDropDown" runat="server" /></ItemTemplate></asp:TemplateColumn></Columns></asp:DataGrid>
</dxrp:PanelContent></PanelCollection></dxcp:ASPxCallbackPanel>
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" Width="100%" HeaderText="Lift Access Group"><PanelCollection><dxrp:PanelContent runat="server">
  <dxe:ASPxButton ID="BtnEdit" runat="server" Text="Save" />
  <dxe:ASPxButton ID="btnCancel" runat="server" Text="Back" AutoPostBack="False"><ClientSideEvents Click="function(s,e){window.location='../Main.aspx';}" /></dxe:ASPxButton>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</asp:Content>
