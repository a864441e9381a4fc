<%@ Page Language="C#" AutoEventWireup="false" Inherits="Upload" MasterPageFile="~/MasterPage.master" Title="Upload" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxCallbackPanel" TagPrefix="dxcp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<script type="text/javascript">
var cardBox = 'start';
function SelectAndClosePopup(values) { if (cardBox == 'start') { cboStartCardNo.SetText(values); ASPxCallbackPanel1.PerformCallback('Start'); } else { cboEndCardNo.SetText(values); } Popup.Hide(); }
</script>
<asp:Label ID="lblMainTitle" runat="server" Text="Upload from Controllers" Font-Bold="True" /><br />
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" HeaderText="Select the controllers" Width="100%"><PanelCollection><dxrp:PanelContent runat="server">
<dxcp:ASPxCallbackPanel ID="ASPxCallbackPanel1" runat="server" ClientInstanceName="ASPxCallbackPanel1"><PanelCollection><dxrp:PanelContent runat="server">
<asp:Panel ID="Panel1" runat="server">
<asp:Label ID="Label1" runat="server" Text="Start Card No :" />
<dxe:ASPxButtonEdit ID="cboStartCardNo" runat="server" ClientInstanceName="cboStartCardNo" MaxLength="10"><Buttons><dxe:EditButton Text="..." /></Buttons><ClientSideEvents ButtonClick="function(s, e) { cardBox = 'start'; Popup.Show(); }" ValueChanged="function(s, e) { ASPxCallbackPanel1.PerformCallback('Start'); }" /></dxe:ASPxButtonEdit>
<asp:Label ID="Label4" runat="server" Text="End Card No :" />
<dxe:ASPxButtonEdit ID="cboEndCardNo" runat="server" ClientInstanceName="cboEndCardNo" MaxLength="10"><Buttons><dxe:EditButton Text="..." /></Buttons><ClientSideEvents ButtonClick="function(s, e) { cardBox = 'end'; Popup.Show(); }" /></dxe:ASPxButtonEdit>
</asp:Panel>
<dxe:ASPxCheckBox ID="ASPxCheckBox1" runat="server" Text="Select all"><ClientSideEvents CheckedChanged="function(s, e) { ASPxCallbackPanel1.PerformCallback(''); }" /></dxe:ASPxCheckBox>
<dxwgv:ASPxGridView ID="DataGrid" runat="server" ClientInstanceName="DataGrid" KeyFieldName="TagName" AutoGenerateColumns="False" Width="100%"><Columns>
<dxwgv:GridViewCommandColumn ShowSelectCheckbox="True" VisibleIndex="0" />
<dxwgv:GridViewDataTextColumn FieldName="UnitNo" Caption="Unit No" VisibleIndex="1" />
<dxwgv:GridViewDataTextColumn FieldName="TagName" Caption="Controller" VisibleIndex="2" />
<dxwgv:GridViewDataTextColumn FieldName="Controller_01" Caption="IP Address" VisibleIndex="3" />
<dxwgv:GridViewDataTextColumn FieldName="Controller_02" Caption="Door ID" VisibleIndex="4" />
</Columns><SettingsPager PageSize="50" /></dxwgv:ASPxGridView>
</dxrp:PanelContent></PanelCollection></dxcp:ASPxCallbackPanel>
<dxe:ASPxButton ID="BtnEdit" runat="server" Text="Upload" />
<dxe:ASPxButton ID="btnBack" runat="server" Text="Back" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxpc:ASPxPopupControl ID="Popup" runat="server" ClientInstanceName="Popup" HeaderText="Select a card" Width="500px"><ContentCollection><dxpc:PopupControlContentControl runat="server">
<asp:Panel ID="PanelPop" runat="server">
<dxwgv:ASPxGridView ID="DataGridCard" runat="server" ClientInstanceName="DataGridCard" KeyFieldName="CardNo" AutoGenerateColumns="False" Width="100%"><Columns>
<dxwgv:GridViewDataTextColumn FieldName="CardNo" Caption="Card No" VisibleIndex="0" />
<dxwgv:GridViewDataTextColumn FieldName="Name" Caption="Name" VisibleIndex="1" />
</Columns><SettingsBehavior AllowFocusedRow="True" /><SettingsPager PageSize="15" /><ClientSideEvents RowDblClick="function(s, e) { s.GetRowValues(e.visibleIndex, 'CardNo', OnGetRowValues); }" /></dxwgv:ASPxGridView>
<dxe:ASPxButton ID="btnOkDelete" runat="server" Text="OK" AutoPostBack="False" UseSubmitBehavior="False"><ClientSideEvents Click="function(s, e) { DataGridCard.GetRowValues(DataGridCard.GetFocusedRowIndex(), 'CardNo', OnGetRowValues); }" /></dxe:ASPxButton>
<dxe:ASPxButton ID="btnOkCancel" runat="server" Text="Cancel" AutoPostBack="False" UseSubmitBehavior="False"><ClientSideEvents Click="function(s, e) { Popup.Hide(); }" /></dxe:ASPxButton>
</asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
</asp:Content>
