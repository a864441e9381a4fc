<%@ Page Language="C#" AutoEventWireup="false" Inherits="GuardTour_GTTransactionFilter" MasterPageFile="~/GuardTour/GTMasterPage.master" Title="Guard Tour Log Filter" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxTabControl" TagPrefix="dxtc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxClasses" TagPrefix="dx" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
<script type="text/javascript">var gtTarget=null;function PickCard(s){gtTarget=s;Popup.Show();}function SelectAndClosePopup(values){if(gtTarget)gtTarget.SetText(values);Popup.Hide();}</script>
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" HeaderText="Guard Tour Log Filter" Width="100%"><PanelCollection><dxrp:PanelContent runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel2" runat="server" HeaderText="Date"><PanelCollection><dxrp:PanelContent runat="server">
<table><tr><td><asp:Label ID="Label1" runat="server" Text="From" /></td><td><dxe:ASPxDateEdit ID="cboDateFrom" runat="server" EditFormat="Custom" EditFormatString="yyyy/MM/dd" /></td></tr>
<tr><td><asp:Label ID="Label2" runat="server" Text="To" /></td><td><dxe:ASPxDateEdit ID="cboDateTo" runat="server" EditFormat="Custom" EditFormatString="yyyy/MM/dd" /></td></tr>
</table>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel3" runat="server" HeaderText="Time"><PanelCollection><dxrp:PanelContent runat="server">
<table><tr><td></td><td><asp:Label ID="Label5" runat="server" Text="Hour" /></td><td><asp:Label ID="Label6" runat="server" Text="Minute" /></td></tr>
<tr><td><asp:Label ID="Label3" runat="server" Text="From" /></td><td><dxe:ASPxSpinEdit ID="txtHourFrom" runat="server" Number="0" MinValue="0" MaxValue="23" Width="60px" /></td><td><dxe:ASPxSpinEdit ID="txtMinuteFrom" runat="server" Number="0" MinValue="0" MaxValue="59" Width="60px" /></td></tr>
<tr><td><asp:Label ID="Label4" runat="server" Text="To" /></td><td><dxe:ASPxSpinEdit ID="txtHourTo" runat="server" Number="23" MinValue="0" MaxValue="23" Width="60px" /></td><td><dxe:ASPxSpinEdit ID="txtMinuteTo" runat="server" Number="59" MinValue="0" MaxValue="59" Width="60px" /></td></tr>
</table>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxtc:ASPxPageControl ID="ASPxPageControl1" runat="server" ActiveTabIndex="0"><TabPages>
<dxtc:TabPage Text="Card"><ContentCollection><dx:ContentControl runat="server">
<asp:Panel ID="Panel1" runat="server">
<table><tr><td><asp:Label ID="Label7" runat="server" Text="Card No From" /></td><td><dxe:ASPxButtonEdit ID="txtCardFrom" runat="server" Width="150px"><Buttons><dxe:EditButton /></Buttons><ClientSideEvents ButtonClick="function(s,e){PickCard(s);}" /></dxe:ASPxButtonEdit></td><td><dxe:ASPxCheckBox ID="chkignorecard" runat="server" Text="All cards" Checked="True" /></td></tr>
<tr><td><asp:Label ID="Label8" runat="server" Text="Card No To" /></td><td><dxe:ASPxButtonEdit ID="txtCardTo" runat="server" Width="150px"><Buttons><dxe:EditButton /></Buttons><ClientSideEvents ButtonClick="function(s,e){PickCard(s);}" /></dxe:ASPxButtonEdit></td><td></td></tr></table>
</asp:Panel>
</dx:ContentControl></ContentCollection></dxtc:TabPage>
<dxtc:TabPage Text="Transaction"><ContentCollection><dx:ContentControl runat="server">
<asp:Panel ID="Panel2" runat="server">
<table>
<tr><td><dxe:ASPxCheckBox ID="ASPxCheckBox1" runat="server" Text="Valid Entry" Checked="True" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox5" runat="server" Text="Tour Start" Checked="True" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox9" runat="server" Text="Log In" Checked="True" /></td></tr>
<tr><td><dxe:ASPxCheckBox ID="ASPxCheckBox2" runat="server" Text="Absent" Checked="True" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox6" runat="server" Text="Tour End" Checked="True" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox10" runat="server" Text="Log Out" Checked="True" /></td></tr>
<tr><td><dxe:ASPxCheckBox ID="ASPxCheckBox3" runat="server" Text="Early In" Checked="True" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox7" runat="server" Text="Acknowledge Alarm" Checked="True" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox11" runat="server" Text="System Startup" Checked="True" /></td></tr>
<tr><td><dxe:ASPxCheckBox ID="ASPxCheckBox4" runat="server" Text="Late In" Checked="True" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox8" runat="server" Text="Invalid Entry" Checked="True" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox12" runat="server" Text="System Shutdown" Checked="True" /></td></tr>
</table>
</asp:Panel>
</dx:ContentControl></ContentCollection></dxtc:TabPage>
<dxtc:TabPage Text="Route"><ContentCollection><dx:ContentControl runat="server">
<asp:Panel ID="Panel22" runat="server">
<table><tr><td><asp:Label ID="Label77" runat="server" Text="Route" /></td><td><dxe:ASPxComboBox ID="cboRoute" runat="server" Width="250px" /></td><td><dxe:ASPxCheckBox ID="chkignoreroute" runat="server" Text="All routes" Checked="True" /></td></tr></table>
</asp:Panel>
</dx:ContentControl></ContentCollection></dxtc:TabPage>
</TabPages></dxtc:ASPxPageControl>
<dxe:ASPxButton ID="ASPxButton1" runat="server" Text="View Report" />
<dxe:ASPxButton ID="ASPxButton2" runat="server" Text="Back" AutoPostBack="False"><ClientSideEvents Click="function(s,e){window.location='GTReport.aspx';}" /></dxe:ASPxButton>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxpc:ASPxPopupControl ID="Popup" runat="server" ClientInstanceName="Popup" HeaderText="Select Tour Card" Modal="True" PopupHorizontalAlign="WindowCenter" PopupVerticalAlign="WindowCenter"><ContentCollection><dxpc:PopupControlContentControl runat="server">
<asp:Panel ID="PanelPop" runat="server">
<dxwgv:ASPxGridView ID="DataGrid" runat="server" ClientInstanceName="DataGrid" KeyFieldName="CardNo" AutoGenerateColumns="False" Width="100%"><Columns><dxwgv:GridViewDataTextColumn FieldName="CardNo" Caption="Card No" VisibleIndex="0" /><dxwgv:GridViewDataTextColumn FieldName="Name" Caption="Name" VisibleIndex="1" /></Columns><SettingsBehavior AllowFocusedRow="True" /></dxwgv:ASPxGridView>
<dxe:ASPxButton ID="btnOkDelete" runat="server" Text="OK" AutoPostBack="False"><ClientSideEvents Click="function(s,e){DataGrid.GetRowValues(DataGrid.GetFocusedRowIndex(),'CardNo',OnGetRowValues);}" /></dxe:ASPxButton>
<dxe:ASPxButton ID="btnOkCancel" runat="server" Text="Cancel" AutoPostBack="False"><ClientSideEvents Click="function(s,e){Popup.Hide();}" /></dxe:ASPxButton>
</asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
</asp:Content>
