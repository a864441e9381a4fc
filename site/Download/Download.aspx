<%@ Page Language="C#" AutoEventWireup="false" Inherits="Download" MasterPageFile="~/MasterPage.master" Title="Download" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxCallbackPanel" TagPrefix="dxcp" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<asp:Label ID="lblMainTitle" runat="server" Text="Download to Controllers" Font-Bold="True" /><br />
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" HeaderText="Select the controllers" Width="100%"><PanelCollection><dxrp:PanelContent runat="server">
<dxcp:ASPxCallbackPanel ID="ASPxCallbackPanel1" runat="server" ClientInstanceName="ASPxCallbackPanel1"><PanelCollection><dxrp:PanelContent runat="server">
<dxe:ASPxCheckBox ID="ASPxCheckBox1" runat="server" Text="Select all"><ClientSideEvents CheckedChanged="function(s, e) { ASPxCallbackPanel1.PerformCallback(''); }" /></dxe:ASPxCheckBox>
<dxwgv:ASPxGridView ID="DataGrid" runat="server" ClientInstanceName="DataGrid" KeyFieldName="TagName" AutoGenerateColumns="False" Width="100%"><Columns>
<dxwgv:GridViewCommandColumn ShowSelectCheckbox="True" VisibleIndex="0" />
<dxwgv:GridViewDataTextColumn FieldName="UnitNo" Caption="Unit No" VisibleIndex="1" />
<dxwgv:GridViewDataTextColumn FieldName="TagName" Caption="Controller" VisibleIndex="2" />
<dxwgv:GridViewDataTextColumn FieldName="Controller_01" Caption="IP Address" VisibleIndex="3" />
<dxwgv:GridViewDataTextColumn FieldName="Controller_02" Caption="Door ID" VisibleIndex="4" />
</Columns><SettingsPager PageSize="50" /></dxwgv:ASPxGridView>
</dxrp:PanelContent></PanelCollection></dxcp:ASPxCallbackPanel>
<dxe:ASPxButton ID="BtnEdit" runat="server" Text="Download" />
<dxe:ASPxButton ID="btnBack" runat="server" Text="Back" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</asp:Content>
