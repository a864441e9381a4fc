<%@ Page Language="C#" AutoEventWireup="false" Inherits="vs.ASP._3.FingerPrintRegister" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxCallbackPanel" TagPrefix="dxcp" %>
<!DOCTYPE html>
<html>
<head runat="server" id="Head1"><title>Fingerprint Enrolment</title></head>
<body>
<form id="form1" runat="server">
<asp:ScriptManager ID="ScriptManager1" runat="server" />
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" HeaderText="Fingerprint Enrolment" Width="500px"><PanelCollection><dxrp:PanelContent ID="PanelContent1" runat="server">
<dxe:ASPxLabel ID="ASPxLabel5" runat="server" Text="Click Search to select the card user." />
<dxe:ASPxButton ID="ASPxButton1" runat="server" Text="Search" AutoPostBack="False" UseSubmitBehavior="False"><ClientSideEvents Click="function(s, e) { Popup.Show(); }" /></dxe:ASPxButton>
<table>
<tr><td rowspan="4"><dxe:ASPxImage ID="ASPxImage1" runat="server" Width="100px" Height="120px" /></td>
<td><dxe:ASPxLabel ID="ASPxLabel1" runat="server" Text="Name" /></td><td><dxe:ASPxLabel ID="txtName" runat="server" /></td></tr>
<tr><td><dxe:ASPxLabel ID="ASPxLabel2" runat="server" Text="Card No" /></td><td><dxe:ASPxLabel ID="txtCardNo" runat="server" /></td></tr>
<tr><td><dxe:ASPxLabel ID="ASPxLabel3" runat="server" Text="Department" /></td><td><dxe:ASPxLabel ID="txtDepartment" runat="server" /></td></tr>
<tr><td><dxe:ASPxLabel ID="ASPxLabel4" runat="server" Text="IC No" /></td><td><dxe:ASPxLabel ID="txtIC" runat="server" /></td></tr>
</table>
<dxe:ASPxButton ID="btnEnroll" runat="server" Text="Enroll" AutoPostBack="False" UseSubmitBehavior="False"><ClientSideEvents Click="function(s, e) { ASPxPopupControl1.Show(); }" /></dxe:ASPxButton>
<dxe:ASPxButton ID="ASPxButton2" runat="server" Text="Cancel" AutoPostBack="False" UseSubmitBehavior="False"><ClientSideEvents Click="function(s, e) { ASPxPopupControl1.Hide(); }" /></dxe:ASPxButton>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxpc:ASPxPopupControl ID="ASPxPopupControl1" runat="server" ClientInstanceName="ASPxPopupControl1" HeaderText="Enroll" Modal="True"><ContentCollection><dxpc:PopupControlContentControl runat="server">
<asp:Panel ID="Panel1" runat="server">
<dxe:ASPxImage ID="imgStatus" runat="server" />
<dxe:ASPxLabel ID="ASPxLabel6" runat="server" Text="Place your finger on the reader, then apply light pressure." /><br />
<dxcp:ASPxCallbackPanel ID="CallbackPanel1" runat="server" ClientInstanceName="CallbackPanel1"><PanelCollection><dxrp:PanelContent runat="server">
<table><tr><td><dxe:ASPxLabel ID="ASPxLabel7" runat="server" Text="First Scan" /><br /><dxe:ASPxImage ID="imgfr1" runat="server" Width="80px" Height="100px" /></td>
<td><dxe:ASPxLabel ID="ASPxLabel8" runat="server" Text="Second Scan" /><br /><dxe:ASPxImage ID="imgfr2" runat="server" Width="80px" Height="100px" /></td>
<td><dxe:ASPxLabel ID="ASPxLabel9" runat="server" Text="Place Finger" /><br /><dxe:ASPxImage ID="ASPxImage5" runat="server" Width="80px" Height="100px" /></td></tr></table>
<dxe:ASPxLabel ID="lblConfirm" runat="server" Text="" />
</dxrp:PanelContent></PanelCollection></dxcp:ASPxCallbackPanel>
<dxe:ASPxButton ID="btnSave" runat="server" Text="Save" />
<dxe:ASPxButton ID="btnReset" runat="server" Text="Reset" AutoPostBack="False" UseSubmitBehavior="False" />
<dxe:ASPxButton ID="btnClose" runat="server" Text="Close" AutoPostBack="False" UseSubmitBehavior="False"><ClientSideEvents Click="function(s, e) { ASPxPopupControl1.Hide(); }" /></dxe:ASPxButton>
</asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
<dxpc:ASPxPopupControl ID="Popup" runat="server" ClientInstanceName="Popup" HeaderText="Card No" Modal="True"><ContentCollection><dxpc:PopupControlContentControl runat="server">
<asp:Panel ID="PanelPop" runat="server">
<dxe:ASPxLabel ID="ASPxLabel10" runat="server" Text="Select the card number to assign the fingerprint to and click OK." />
<dxwgv:ASPxGridView ID="DataGrid" runat="server" KeyFieldName="CardNo" AutoGenerateColumns="False" Width="100%"><Columns>
  <dxwgv:GridViewDataTextColumn FieldName="CardNo" Caption="Card No" VisibleIndex="0" />
  <dxwgv:GridViewDataTextColumn FieldName="Name" Caption="Name" VisibleIndex="1" />
  <dxwgv:GridViewDataTextColumn FieldName="DepartmentDescription" Caption="Department" VisibleIndex="2" />
  <dxwgv:GridViewDataTextColumn FieldName="Region" Caption="IC No" VisibleIndex="3" />
</Columns><SettingsBehavior AllowFocusedRow="True" /></dxwgv:ASPxGridView>
<dxe:ASPxButton ID="btnOk" runat="server" Text="OK" AutoPostBack="False" UseSubmitBehavior="False"><ClientSideEvents Click="function(s, e) { Popup.Hide(); }" /></dxe:ASPxButton>
<dxe:ASPxButton ID="btnOkCancel" runat="server" Text="Cancel" AutoPostBack="False" UseSubmitBehavior="False"><ClientSideEvents Click="function(s, e) { Popup.Hide(); }" /></dxe:ASPxButton>
</asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
<asp:HiddenField ID="fingerprinttemplate1" runat="server" />
<asp:HiddenField ID="fingerprinttemplate2" runat="server" />
</form>
</body>
</html>
