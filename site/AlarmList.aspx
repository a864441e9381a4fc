<%@ Page Language="C#" AutoEventWireup="false" Inherits="AlarmList" MasterPageFile="~/MasterPage.master" Title="Alarm List" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxTimer" TagPrefix="dxt" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxTabControl" TagPrefix="dxtc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxCallbackPanel" TagPrefix="dxcp" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxtc:ASPxTabControl ID="ASPxTabControl1" runat="server" ActiveTabIndex="1"><Tabs><dxtc:Tab Text="Live Transaction" NavigateUrl="Main.aspx" /><dxtc:Tab Text="Alarm List" NavigateUrl="AlarmList.aspx" /></Tabs></dxtc:ASPxTabControl>
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" HeaderText="Unacknowledged Alarms"><PanelCollection><dxrp:PanelContent runat="server">
<dxe:ASPxButton ID="btnAcknowledge" runat="server" Text="Acknowledge" />
<dxe:ASPxButton ID="btnAcknowledge2" runat="server" Text="Acknowledge All" />
<dxwgv:ASPxGridView ID="DataGrid" runat="server" KeyFieldName="ID" AutoGenerateColumns="False" Width="100%" ClientInstanceName="DataGrid"><Columns><dxwgv:GridViewDataTextColumn FieldName="TrDateTime" Caption="Date Time" VisibleIndex="0" /><dxwgv:GridViewDataTextColumn FieldName="CardNo" Caption="Card No" VisibleIndex="1" /><dxwgv:GridViewDataTextColumn FieldName="TrName" Caption="Name" VisibleIndex="2" /><dxwgv:GridViewDataTextColumn FieldName="Transaction" Caption="Transaction" VisibleIndex="3" /><dxwgv:GridViewDataTextColumn FieldName="TrController" Caption="Door" VisibleIndex="4" /><dxwgv:GridViewDataTextColumn FieldName="UnitNo" Caption="Unit No" VisibleIndex="5" /><dxwgv:GridViewDataTextColumn FieldName="TrCode" Caption="Code" VisibleIndex="6" /></Columns><SettingsBehavior AllowFocusedRow="True" /></dxwgv:ASPxGridView>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxt:ASPxTimer ID="timer" runat="server" Interval="5000" ClientInstanceName="timer"><ClientSideEvents Tick="function(s, e) { DataGrid.PerformCallback(''); }" /></dxt:ASPxTimer>
<dxpc:ASPxPopupControl ID="Popup" runat="server" HeaderText="Alarm" PopupElementID="DataGrid" PopupAction="RightMouseClick"><ContentCollection><dxpc:PopupControlContentControl runat="server">
<asp:Panel ID="Panel11" runat="server">
<dxe:ASPxButton ID="btnPopLive" runat="server" Text="Live Camera" />
<dxe:ASPxButton ID="btnPopPlayBack" runat="server" Text="Playback" />
<dxe:ASPxButton ID="btnAknowledge" runat="server" Text="Acknowledge" />
</asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
<dxpc:ASPxPopupControl ID="Popup2" runat="server" HeaderText="Acknowledge Alarm" Modal="True" PopupHorizontalAlign="WindowCenter" PopupVerticalAlign="WindowCenter"><ContentCollection><dxpc:PopupControlContentControl runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel2" runat="server" HeaderText="Acknowledge"><PanelCollection><dxrp:PanelContent runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel3" runat="server" HeaderText="Alarm"><PanelCollection><dxrp:PanelContent runat="server">
<table><tr><td><asp:Label ID="Label1" runat="server" Text="Date Time" /></td><td><asp:TextBox ID="txtAckDateTime" runat="server" ReadOnly="True" /></td></tr>
<tr><td><asp:Label ID="Label2" runat="server" Text="Door" /></td><td><asp:TextBox ID="txtAckDoor" runat="server" ReadOnly="True" /></td></tr>
<tr><td><asp:Label ID="Label4" runat="server" Text="Card No" /></td><td><asp:TextBox ID="txtAckCardNo" runat="server" ReadOnly="True" /></td></tr>
<tr><td><asp:Label ID="Label5" runat="server" Text="Card Name" /></td><td><asp:TextBox ID="txtAckCardName" runat="server" ReadOnly="True" /></td></tr>
<tr><td><asp:Label ID="Label3" runat="server" Text="Transaction" /></td><td><asp:TextBox ID="txtAckTransaction" runat="server" ReadOnly="True" /></td></tr>
<tr><td><asp:Label ID="Label6" runat="server" Text="Alarm ID" /></td><td><asp:TextBox ID="txtAckID" runat="server" ReadOnly="True" /></td></tr>
<tr><td>Note</td><td><asp:TextBox ID="txtAckNote" runat="server" TextMode="MultiLine" Rows="3" /></td></tr></table>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxe:ASPxButton ID="ASPxButton3" runat="server" Text="Acknowledge" />
<dxe:ASPxButton ID="ASPxButton4" runat="server" Text="Cancel" AutoPostBack="False" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
<dxpc:ASPxPopupControl ID="ASPxPopupLogin" runat="server" HeaderText="Login required" Modal="True" PopupHorizontalAlign="WindowCenter" PopupVerticalAlign="WindowCenter"><ContentCollection><dxpc:PopupControlContentControl runat="server">
<dxcp:ASPxCallbackPanel ID="ASPxCallbackPanel1" runat="server"><PanelCollection><dxrp:PanelContent runat="server">
<asp:Label ID="lblerrlogin" runat="server" Text="" ForeColor="Red" />
<table><tr><td><asp:Label ID="Label7" runat="server" Text="Login ID : " /></td><td><dxe:ASPxTextBox ID="txtUserName" runat="server" /></td></tr>
<tr><td><asp:Label ID="Label8" runat="server" Text="Login Password : " /></td><td><dxe:ASPxTextBox ID="txtPass" runat="server" Password="True" /></td></tr></table>
<dxe:ASPxButton ID="btnLogin" runat="server" Text="Login" />
</dxrp:PanelContent></PanelCollection></dxcp:ASPxCallbackPanel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
</asp:Content>
