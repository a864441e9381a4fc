<%@ Page Language="C#" AutoEventWireup="false" Inherits="Report_ReportFilter" MasterPageFile="~/MasterPage.master" Title="Time Attendance Reports" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" HeaderText="Time Attendance Reports"><PanelCollection><dxrp:PanelContent runat="server">
<asp:Label ID="lblError" runat="server" Text="" ForeColor="Red" /><table>
<tr><td>Report</td><td><dxe:ASPxComboBox ID="cboReport" runat="server" Width="320px"><Items>
<dxe:ListEditItem Text="Daily Complete" Value="1" /><dxe:ListEditItem Text="Daily Incomplete" Value="2" />
<dxe:ListEditItem Text="Daily Lateness" Value="3" /><dxe:ListEditItem Text="Daily Early Out" Value="4" />
<dxe:ListEditItem Text="Daily Overtime" Value="5" /><dxe:ListEditItem Text="Daily Absentee" Value="6" />
<dxe:ListEditItem Text="Daily Combine Detail" Value="7" /><dxe:ListEditItem Text="Daily Combine Summary" Value="8" />
<dxe:ListEditItem Text="Monthly Staff Time Attendance" Value="9" /><dxe:ListEditItem Text="Monthly Time Attendance" Value="13" />
<dxe:ListEditItem Text="Break Complete" Value="14" /><dxe:ListEditItem Text="Break Incomplete" Value="15" />
<dxe:ListEditItem Text="Lunch Complete" Value="16" /><dxe:ListEditItem Text="Lunch Incomplete" Value="17" />
<dxe:ListEditItem Text="Daily In/Out" Value="20" /><dxe:ListEditItem Text="Daily In/Out Summary" Value="21" />
<dxe:ListEditItem Text="First In Last Out" Value="22" /><dxe:ListEditItem Text="Attendance Check List" Value="23" />
<dxe:ListEditItem Text="Monthly Time Attendance (by status)" Value="24" /><dxe:ListEditItem Text="First In Last Out with Scans" Value="244" />
</Items></dxe:ASPxComboBox></td></tr>
<tr><td>Date From</td><td><dxe:ASPxDateEdit ID="cboDateFrom" runat="server" EditFormat="Custom" EditFormatString="dd/MM/yyyy" /></td></tr>
<tr><td>Date To</td><td><dxe:ASPxDateEdit ID="cboDateTo" runat="server" EditFormat="Custom" EditFormatString="dd/MM/yyyy" /></td></tr>
<tr><td>Card From</td><td><dxe:ASPxTextBox ID="txtCardFrom" runat="server" /></td></tr>
<tr><td>Card To</td><td><dxe:ASPxTextBox ID="txtCardTo" runat="server" /></td></tr>
<tr><td>Door</td><td><dxe:ASPxComboBox ID="cboDoor" runat="server" /></td></tr>
<tr><td>Department</td><td><dxe:ASPxComboBox ID="cboDepartment" runat="server" /></td></tr>
<tr><td></td><td><dxe:ASPxCheckBox ID="chkFILO" runat="server" Text="First scan in, last scan out (any reader)" /></td></tr>
</table><dxe:ASPxButton ID="btnOk" runat="server" Text="Show Report" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</asp:Content>
