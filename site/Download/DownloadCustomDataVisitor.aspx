<%@ Page Language="C#" AutoEventWireup="false" Inherits="DownloadCustomDataVisitor" MasterPageFile="~/MasterPage.master" Title="Download (Visitor Card)" %>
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
<asp:Label ID="Label2" runat="server" Text="Download (Visitor Card)" Font-Bold="True" /><br />
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" HeaderText="Card range" Width="100%"><PanelCollection><dxrp:PanelContent runat="server">
<asp:Label ID="lblMessage" runat="server" Text="" ForeColor="Red" />
<dxcp:ASPxCallbackPanel ID="ASPxCallbackPanel1" runat="server" ClientInstanceName="ASPxCallbackPanel1"><PanelCollection><dxrp:PanelContent runat="server">
<table>
<tr><td><asp:Label ID="Label1" runat="server" Text="Start Card No :" /></td><td><dxe:ASPxButtonEdit ID="cboStartCardNo" runat="server" ClientInstanceName="cboStartCardNo" MaxLength="10"><Buttons><dxe:EditButton Text="..." /></Buttons><ClientSideEvents ButtonClick="function(s, e) { cardBox = 'start'; Popup.Show(); }" ValueChanged="function(s, e) { ASPxCallbackPanel1.PerformCallback('Start'); }" /></dxe:ASPxButtonEdit></td></tr>
<tr><td><asp:Label ID="Label4" runat="server" Text="End Card No :" /></td><td><dxe:ASPxButtonEdit ID="cboEndCardNo" runat="server" ClientInstanceName="cboEndCardNo" MaxLength="10"><Buttons><dxe:EditButton Text="..." /></Buttons><ClientSideEvents ButtonClick="function(s, e) { cardBox = 'end'; Popup.Show(); }" /></dxe:ASPxButtonEdit></td></tr>
<tr><td><asp:Label ID="Label3" runat="server" Text="Card Name :" /></td><td><dxe:ASPxComboBox ID="cboCardName" runat="server" ClientInstanceName="cboCardName" DropDownStyle="DropDown"><ClientSideEvents ValueChanged="function(s, e) { ASPxCallbackPanel1.PerformCallback('CardName'); }" /></dxe:ASPxComboBox></td></tr>
</table>
<dxe:ASPxCheckBox ID="ChkAll" runat="server" Text="By controller"><ClientSideEvents CheckedChanged="function(s, e) { ASPxCallbackPanel1.PerformCallback('ChkAll'); }" /></dxe:ASPxCheckBox>
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel2" runat="server" HeaderText="Controllers" Enabled="False"><PanelCollection><dxrp:PanelContent runat="server">
<asp:Label ID="Label5" runat="server" Text="From :" /><dxe:ASPxComboBox ID="cboConFrom" runat="server" ClientInstanceName="cboConFrom"><ClientSideEvents SelectedIndexChanged="function(s, e) { ASPxCallbackPanel1.PerformCallback('ConFrom'); }" /></dxe:ASPxComboBox>
<asp:Label ID="Label6" runat="server" Text="To :" /><dxe:ASPxComboBox ID="cboCOnTo" runat="server" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxe:ASPxCheckBox ID="ChkFilter" runat="server" Text="By access level"><ClientSideEvents CheckedChanged="function(s, e) { ASPxCallbackPanel1.PerformCallback('ChkFil'); }" /></dxe:ASPxCheckBox>
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel3" runat="server" HeaderText="Access levels" Enabled="False"><PanelCollection><dxrp:PanelContent runat="server">
<asp:Label ID="Label9" runat="server" Text="From :" /><dxe:ASPxComboBox ID="cboFilFrom" runat="server" ClientInstanceName="cboFilFrom"><ClientSideEvents SelectedIndexChanged="function(s, e) { ASPxCallbackPanel1.PerformCallback('FilFrom'); }" /></dxe:ASPxComboBox>
<asp:Label ID="Label10" runat="server" Text="To :" /><dxe:ASPxComboBox ID="cboFilTo" runat="server" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</dxrp:PanelContent></PanelCollection></dxcp:ASPxCallbackPanel>
<dxe:ASPxButton ID="BtnEdit" runat="server" Text="Download" />
<dxe:ASPxButton ID="ASPxButton1" runat="server" Text="Back" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxpc:ASPxPopupControl ID="Popup" runat="server" ClientInstanceName="Popup" HeaderText="Select a card" Width="500px"><ContentCollection><dxpc:PopupControlContentControl runat="server">
<asp:Panel ID="PanelPop" runat="server">
<dxwgv:ASPxGridView ID="DataGrid" runat="server" ClientInstanceName="DataGrid" KeyFieldName="CardNo" AutoGenerateColumns="False" Width="100%"><Columns>
<dxwgv:GridViewDataTextColumn FieldName="CardNo" Caption="Card No" VisibleIndex="0" />
<dxwgv:GridViewDataTextColumn FieldName="Name" Caption="Name" VisibleIndex="1" />
<dxwgv:GridViewDataTextColumn FieldName="IDNo" Caption="ID No" VisibleIndex="2" />
<dxwgv:GridViewDataTextColumn FieldName="Company" Caption="Company" VisibleIndex="3" />
</Columns><SettingsBehavior AllowFocusedRow="True" /><SettingsPager PageSize="15" /><ClientSideEvents RowDblClick="function(s, e) { s.GetRowValues(e.visibleIndex, 'CardNo', OnGetRowValues); }" /></dxwgv:ASPxGridView>
<dxe:ASPxButton ID="btnOkDelete" runat="server" Text="OK" AutoPostBack="False" UseSubmitBehavior="False"><ClientSideEvents Click="function(s, e) { DataGrid.GetRowValues(DataGrid.GetFocusedRowIndex(), 'CardNo', OnGetRowValues); }" /></dxe:ASPxButton>
<dxe:ASPxButton ID="btnOkCancel" runat="server" Text="Cancel" AutoPostBack="False" UseSubmitBehavior="False"><ClientSideEvents Click="function(s, e) { Popup.Hide(); }" /></dxe:ASPxButton>
</asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
</asp:Content>
