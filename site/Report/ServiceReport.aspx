<%@ Page Language="C#" AutoEventWireup="false" Inherits="Report_ServiceReport" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<%@ Register Assembly="DevExpress.XtraReports" Namespace="DevExpress.XtraReports.Web" TagPrefix="dxxr" %>
<html xmlns="http://www.w3.org/1999/xhtml"><head runat="server"><title>Service Report</title>
<script type="text/javascript">
var cardTarget = null;
function PickCard(target) { cardTarget = target; Popup.Show(); }
function SelectAndClosePopup(values) { if (cardTarget) cardTarget.SetText(values); Popup.Hide(); }
</script></head>
<body><form id="form1" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" HeaderText="Service Report"><PanelCollection><dxrp:PanelContent runat="server">
<asp:Panel ID="Panel1" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel4" runat="server" HeaderText="Filter"><PanelCollection><dxrp:PanelContent runat="server"><table>
<tr><td></td><td><asp:Label ID="Label2" runat="server" Text="Report" /></td><td><dxe:ASPxComboBox ID="cboReportType" runat="server" SelectedIndex="0" AutoPostBack="True"><Items>
<dxe:ListEditItem Text="Last Location (active cards)" Value="0" /><dxe:ListEditItem Text="Inactive / Unused Cards" Value="1" /></Items></dxe:ASPxComboBox></td>
<td><asp:Label ID="lblInactive" runat="server" Text="Last Use" Visible="False" /></td><td><dxe:ASPxComboBox ID="cboInactive" runat="server" SelectedIndex="0" Visible="False"><Items>
<dxe:ListEditItem Text="Never used" Value="0" /><dxe:ListEditItem Text="Used in the last 7 days" Value="-7" /><dxe:ListEditItem Text="Used in the last 30 days" Value="-30" />
<dxe:ListEditItem Text="Used in the last 90 days" Value="-90" /><dxe:ListEditItem Text="Used in the last 180 days" Value="-180" />
<dxe:ListEditItem Text="Used in the last 365 days" Value="-365" /><dxe:ListEditItem Text="Not used for more than 365 days" Value="-365" /></Items></dxe:ASPxComboBox></td></tr>
<tr><td><dxe:ASPxCheckBox ID="chk1" runat="server" /></td><td><asp:Label ID="Label4" runat="server" Text="Card From" /></td>
<td><dxe:ASPxButtonEdit ID="cboStartCard" runat="server" ClientInstanceName="cboStartCard"><Buttons><dxe:EditButton /></Buttons><ClientSideEvents ButtonClick="function(s, e) { PickCard(s); }" /></dxe:ASPxButtonEdit></td>
<td><asp:Label ID="Label6" runat="server" Text="" /><asp:Label ID="Label5" runat="server" Text="To" /></td>
<td><dxe:ASPxButtonEdit ID="cboEndCard" runat="server" ClientInstanceName="cboEndCard"><Buttons><dxe:EditButton /></Buttons><ClientSideEvents ButtonClick="function(s, e) { PickCard(s); }" /></dxe:ASPxButtonEdit></td></tr>
<tr><td><dxe:ASPxCheckBox ID="chk2" runat="server" /></td><td><asp:Label ID="Label1" runat="server" Text="Staff No" /></td><td colspan="3"><asp:TextBox ID="txtStaffNo" runat="server" /></td></tr>
<tr><td><dxe:ASPxCheckBox ID="chk3" runat="server" /></td><td><asp:Label ID="Label3" runat="server" Text="Department" /></td><td colspan="3"><dxe:ASPxComboBox ID="cboDepartment" runat="server" /></td></tr>
</table><dxe:ASPxButton ID="btnOk" runat="server" Text="OK" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</asp:Panel>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxxr:ReportToolbar ID="ReportToolbar1" runat="server" />
<dxxr:ReportViewer ID="ReportViewer1" runat="server" />
<dxe:ASPxButton ID="ASPxButton1" runat="server" Text="Close" AutoPostBack="False" UseSubmitBehavior="False"><ClientSideEvents Click="function(s, e) { window.close(); }" /></dxe:ASPxButton>
<dxpc:ASPxPopupControl ID="Popup" runat="server" ClientInstanceName="Popup" HeaderText="Select Card" Modal="True"><ContentCollection><dxpc:PopupControlContentControl runat="server">
<asp:Panel ID="PanelPop" runat="server">
<dxwgv:ASPxGridView ID="DataGrid" runat="server" ClientInstanceName="DataGrid" KeyFieldName="CardNo" AutoGenerateColumns="False"><Columns>
<dxwgv:GridViewDataTextColumn FieldName="CardNo" Caption="Card No" VisibleIndex="0" />
<dxwgv:GridViewDataTextColumn FieldName="Name" Caption="Name" VisibleIndex="1" />
<dxwgv:GridViewDataTextColumn FieldName="StaffNo" Caption="Staff No" VisibleIndex="2" />
<dxwgv:GridViewDataTextColumn FieldName="DepartmentCode" Caption="Department" VisibleIndex="3" />
</Columns><SettingsBehavior AllowFocusedRow="True" /><ClientSideEvents RowDblClick="function(s, e) { s.GetRowValues(e.visibleIndex, 'CardNo', OnGetRowValues); }" /></dxwgv:ASPxGridView>
<dxe:ASPxButton ID="btnOkDelete" runat="server" Text="OK" AutoPostBack="False" UseSubmitBehavior="False"><ClientSideEvents Click="function(s, e) { DataGrid.GetRowValues(DataGrid.GetFocusedRowIndex(), 'CardNo', OnGetRowValues); }" /></dxe:ASPxButton>
<dxe:ASPxButton ID="btnOkCancel" runat="server" Text="Cancel" AutoPostBack="False" UseSubmitBehavior="False"><ClientSideEvents Click="function(s, e) { Popup.Hide(); }" /></dxe:ASPxButton>
</asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
</form></body></html>
