<%@ Page Language="C#" AutoEventWireup="false" Inherits="TransactionLive" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxTimer" TagPrefix="dxt" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<!DOCTYPE html>
<html>
<head runat="server"><title>Live Transactions</title>
<script type="text/javascript">
// Opens a camera window (live, watch, playback, card track); the camera buttons call it (from VBScript in the browsers that run it).
function ViewHtml(url, modal) { window.open(url, 'CameraView', 'width=800,height=600,resizable=yes,status=no,toolbar=no,menubar=no,location=no'); }
</script></head>
<body>
<form id="form1" runat="server">
<dxt:ASPxTimer ID="timer" runat="server" Interval="2000"><ClientSideEvents Tick="function(s,e){DataGrid.PerformCallback('');}" /></dxt:ASPxTimer>
<dxt:ASPxTimer ID="Aspxtimer1" runat="server" ClientInstanceName="Aspxtimer1" Enabled="False" Interval="60000" />
<dxwgv:ASPxGridView ID="DataGrid" runat="server" KeyFieldName="ID"><Columns><dxwgv:GridViewDataTextColumn FieldName="TrDateTime" Caption="Date Time" VisibleIndex="1" /><dxwgv:GridViewDataTextColumn FieldName="CardNo" Caption="Card No" VisibleIndex="2" /><dxwgv:GridViewDataTextColumn FieldName="TrName" Caption="Name" VisibleIndex="3" /><dxwgv:GridViewDataTextColumn FieldName="Transaction" Caption="Transaction" VisibleIndex="4" /><dxwgv:GridViewDataTextColumn FieldName="TrController" Caption="Door" VisibleIndex="5" /><dxwgv:GridViewDataTextColumn FieldName="UnitNo" Caption="Unit No" VisibleIndex="6" /><dxwgv:GridViewDataTextColumn FieldName="TrCode" Caption="Code" VisibleIndex="7" /></Columns><SettingsBehavior AllowFocusedRow="True" /></dxwgv:ASPxGridView>
<dxpc:ASPxPopupControl ID="Popup" runat="server" ClientInstanceName="Popup" HeaderText="Camera" Modal="True" PopupHorizontalAlign="WindowCenter" PopupVerticalAlign="WindowCenter"><ContentCollection><dxpc:PopupControlContentControl runat="server">
  <asp:Panel ID="Panel1" runat="server">
    <dxe:ASPxButton ID="btnPopLive" runat="server" Text="Live Camera" />
    <dxe:ASPxButton ID="btnPopPlayBack" runat="server" Text="Playback" />
    <dxe:ASPxButton ID="btnPopWatch" runat="server" Text="Entry/Exit Watch" />
    <dxe:ASPxButton ID="BtnCardTrack" runat="server" Text="Card Track" />
    <dxe:ASPxButton ID="BtnCardDetail" runat="server" Text="Card Detail" />
  </asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
<input type="button" value="Camera / card actions" onclick="Popup.Show();" />
</form>
</body>
</html>
