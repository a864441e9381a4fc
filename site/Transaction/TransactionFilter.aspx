<%@ Page Language="C#" AutoEventWireup="false" Inherits="TransactionFilter" MasterPageFile="~/MasterPage.master" Title="Transaction Viewer" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<script type="text/javascript">
var cardTarget = null;
function PickCard(s) { cardTarget = s; Popup.Show(); }
function SelectAndClosePopup(values) { if (cardTarget && values != null) cardTarget.SetText(values); Popup.Hide(); }
function PickFocusedCard() {
  var r = DataGrid.GetMainElement().querySelector('tr[data-vi="' + DataGrid.GetFocusedRowIndex() + '"]');
  OnGetRowValues(r ? r.cells[0].innerText : null);
}
</script>
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" HeaderText="Transaction Viewer"><PanelCollection><dxrp:PanelContent runat="server">
<asp:Label ID="Label2" runat="server" Text="Choose the transactions to view." /><br />
<asp:Label ID="lblMessage" runat="server" Text="" ForeColor="Red" />
<table>
<tr><td colspan="3"><asp:Label ID="Label10" runat="server" Text="&lt;b&gt;Date and time&lt;/b&gt;" /></td></tr>
<tr><td><asp:Label ID="Label1" runat="server" Text="Start Date :" /></td><td><dxe:ASPxDateEdit ID="StartDate" runat="server" /></td>
<td><asp:Label ID="Label4" runat="server" Text="Start Time :" /></td><td><dxe:ASPxSpinEdit ID="StartHour" runat="server" Number="0" NumberType="Integer" MinValue="0" MaxValue="23" Width="50px" /> : <dxe:ASPxSpinEdit ID="StartMinute" runat="server" Number="0" NumberType="Integer" MinValue="0" MaxValue="59" Width="50px" /></td></tr>
<tr><td><asp:Label ID="Label3" runat="server" Text="End Date :" /></td><td><dxe:ASPxDateEdit ID="EndDate" runat="server" /></td>
<td><asp:Label ID="Label5" runat="server" Text="End Time :" /></td><td><dxe:ASPxSpinEdit ID="EndHour" runat="server" Number="23" NumberType="Integer" MinValue="0" MaxValue="23" Width="50px" /> : <dxe:ASPxSpinEdit ID="EndMinute" runat="server" Number="59" NumberType="Integer" MinValue="0" MaxValue="59" Width="50px" /></td></tr>
<tr><td colspan="4"><dxe:ASPxCheckBox ID="chkNoFilter" runat="server" Text="Filter by card" /> <asp:Label ID="Label11" runat="server" Text="" /></td></tr>
<tr><td><asp:Label ID="Label6" runat="server" Text="Card Type :" /></td><td><dxe:ASPxComboBox ID="cboCardType" runat="server" AutoPostBack="True" SelectedIndex="0"><Items><dxe:ListEditItem Text="Card User" Value="0" /><dxe:ListEditItem Text="Visitor" Value="1" /></Items></dxe:ASPxComboBox></td></tr>
<tr><td><asp:Label ID="Label7" runat="server" Text="Start Card No :" /></td><td><dxe:ASPxButtonEdit ID="cboStartCardNo" runat="server" ClientInstanceName="cboStartCardNo"><Buttons><dxe:EditButton Text="..." /></Buttons><ClientSideEvents ButtonClick="function(s, e) { PickCard(s); }" /></dxe:ASPxButtonEdit></td>
<td><asp:Label ID="Label8" runat="server" Text="End Card No :" /></td><td><dxe:ASPxButtonEdit ID="cboEndCardNo" runat="server" ClientInstanceName="cboEndCardNo"><Buttons><dxe:EditButton Text="..." /></Buttons><ClientSideEvents ButtonClick="function(s, e) { PickCard(s); }" /></dxe:ASPxButtonEdit></td></tr>
<tr><td colspan="4"><dxe:ASPxCheckBox ID="chkFilterByGroup" runat="server" Text="Filter by access level" /></td></tr>
<tr><td><asp:Label ID="Label9" runat="server" Text="Access Level :" /></td><td><dxe:ASPxComboBox ID="cboGroupNo" runat="server" /></td></tr>
<tr><td colspan="4"><dxe:ASPxCheckBox ID="chkFilterByCompany" runat="server" Text="Filter by company" /></td></tr>
<tr><td><asp:Label ID="Label13" runat="server" Text="Company :" /></td><td><dxe:ASPxComboBox ID="cboCompany" runat="server" /></td></tr>
<tr><td colspan="4"><dxe:ASPxCheckBox ID="chkFilterByTransaction" runat="server" Text="Filter by transaction" /></td></tr>
<tr><td><asp:Label ID="Label12" runat="server" Text="Transactions :" /></td><td colspan="3"><asp:CheckBoxList ID="ChkBoxEvent" runat="server" RepeatColumns="3" /></td></tr>
<tr><td colspan="4"><dxe:ASPxCheckBox ID="chkFilterByController" runat="server" Text="Filter by door" /></td></tr>
<tr><td><asp:Label ID="Label14" runat="server" Text="Doors :" /></td><td colspan="3"><asp:CheckBoxList ID="ChkBoxController" runat="server" RepeatColumns="3" /></td></tr>
</table>
<dxe:ASPxButton ID="btnOk" runat="server" Text="View" />
<dxe:ASPxButton ID="btnBack" runat="server" Text="Back" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxpc:ASPxPopupControl ID="Popup" runat="server" ClientInstanceName="Popup" HeaderText="Select Card" Width="600px"><ContentCollection><dxpc:PopupControlContentControl runat="server">
<asp:Panel ID="PanelPop" runat="server">
<dxwgv:ASPxGridView ID="DataGrid" runat="server" ClientInstanceName="DataGrid" KeyFieldName="CardNo" AutoGenerateColumns="False" Width="100%"><Columns>
<dxwgv:GridViewDataTextColumn FieldName="CardNo" Caption="Card No" VisibleIndex="0" />
<dxwgv:GridViewDataTextColumn FieldName="Name" Caption="Name" VisibleIndex="1" />
<dxwgv:GridViewDataTextColumn FieldName="StaffNo" Caption="Staff No" VisibleIndex="2" />
<dxwgv:GridViewDataTextColumn FieldName="DepartmentCode" Caption="Department" VisibleIndex="3" />
<dxwgv:GridViewDataTextColumn FieldName="Company" Caption="Company" VisibleIndex="4" />
</Columns><SettingsBehavior AllowFocusedRow="True" /><SettingsPager PageSize="10" /></dxwgv:ASPxGridView>
<dxe:ASPxButton ID="btnOkDelete" runat="server" Text="OK" AutoPostBack="False" UseSubmitBehavior="False"><ClientSideEvents Click="function(s, e) { PickFocusedCard(); }" /></dxe:ASPxButton>
<dxe:ASPxButton ID="btnOkCancel" runat="server" Text="Cancel" AutoPostBack="False" UseSubmitBehavior="False"><ClientSideEvents Click="function(s, e) { Popup.Hide(); }" /></dxe:ASPxButton>
</asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
</asp:Content>
