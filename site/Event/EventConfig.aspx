<%@ Page Language="C#" AutoEventWireup="false" Inherits="EventConfig" MasterPageFile="~/MasterPage.master" Title="Event Configuration" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxCallbackPanel" TagPrefix="dxcp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxe:ASPxButton ID="BtnEdit" runat="server" Text="Save" />
<dxe:ASPxButton ID="ASPxButton1" runat="server" Text="Back" />
<dxcp:ASPxCallbackPanel ID="ASPxCallbackPanel1" runat="server" ClientInstanceName="ASPxCallbackPanel1"><PanelCollection><dxrp:PanelContent runat="server">
  <asp:Label ID="lblMessage" runat="server" Text="" ForeColor="Red" />
  <asp:DataGrid ID="DataGrid" runat="server" AutoGenerateColumns="False" OnItemDataBound="DataGrid_ItemDataBound" CellPadding="3"><Columns><asp:BoundColumn DataField="CODE" HeaderText="Code" /><asp:BoundColumn DataField="TRANSACTIONS" HeaderText="Transaction" /><asp:TemplateColumn HeaderText="Colour"><ItemTemplate><asp:DropDownList ID="ItemDropDown" runat="server" /></ItemTemplate></asp:TemplateColumn><asp:TemplateColumn HeaderText="Popup Alarm"><ItemTemplate><asp:CheckBox ID="ItemCheckBox" runat="server" /></ItemTemplate></asp:TemplateColumn><asp:TemplateColumn HeaderText="E-mail"><ItemTemplate><asp:CheckBox ID="ItemCheckBoxEmail" runat="server" /></ItemTemplate></asp:TemplateColumn><asp:TemplateColumn HeaderText="SMS"><ItemTemplate><asp:CheckBox ID="ItemCheckBoxSMS" runat="server" /></ItemTemplate></asp:TemplateColumn></Columns></asp:DataGrid>
</dxrp:PanelContent></PanelCollection></dxcp:ASPxCallbackPanel>
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel2" runat="server" Width="100%" HeaderText="Event Configuration"><PanelCollection><dxrp:PanelContent runat="server">
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</asp:Content>
