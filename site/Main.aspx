<%@ Page Language="C#" AutoEventWireup="false" Inherits="Main" MasterPageFile="~/MasterPage.master" Title="Live Transaction" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxTimer" TagPrefix="dxt" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxTabControl" TagPrefix="dxtc" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxtc:ASPxTabControl ID="ASPxTabControl1" runat="server" ActiveTabIndex="0"><Tabs><dxtc:Tab Text="Live Transaction" NavigateUrl="Main.aspx" /><dxtc:Tab Text="Alarm List" NavigateUrl="AlarmList.aspx" /></Tabs></dxtc:ASPxTabControl>
<dxt:ASPxTimer ID="timer" runat="server" Interval="1000" ClientInstanceName="timer"><ClientSideEvents Tick="function(s, e) { DataGrid.PerformCallback(''); }" /></dxt:ASPxTimer>
<dxt:ASPxTimer ID="Aspxtimer1" runat="server" Interval="60000" ClientInstanceName="Aspxtimer1" Enabled="False" />
<dxwgv:ASPxGridView ID="DataGrid" runat="server" KeyFieldName="ID" AutoGenerateColumns="False" Width="100%" ClientInstanceName="DataGrid"><Columns><dxwgv:GridViewDataTextColumn FieldName="TrDateTime" Caption="Date Time" VisibleIndex="0" /><dxwgv:GridViewDataTextColumn FieldName="CardNo" Caption="Card No" VisibleIndex="1" /><dxwgv:GridViewDataTextColumn FieldName="TrName" Caption="Name" VisibleIndex="2" /><dxwgv:GridViewDataTextColumn FieldName="Transaction" Caption="Transaction" VisibleIndex="3" /><dxwgv:GridViewDataTextColumn FieldName="TrController" Caption="Door" VisibleIndex="4" /><dxwgv:GridViewDataTextColumn FieldName="UnitNo" Caption="Unit No" VisibleIndex="5" /><dxwgv:GridViewDataTextColumn FieldName="TrCode" Caption="Code" VisibleIndex="6" /></Columns><SettingsBehavior AllowFocusedRow="True" /></dxwgv:ASPxGridView>
<asp:Panel ID="Panel1" runat="server">
<asp:Label ID="lblError" runat="server" Text="" ForeColor="Red" />
<dxe:ASPxButton ID="ASPxButton2" runat="server" Text="Card Holder" Visible="False" />
<dxe:ASPxButton ID="BtnLive" runat="server" Text="Live" />
<dxe:ASPxButton ID="btnWatch" runat="server" Text="Watch" />
<dxe:ASPxButton ID="btnPopLive" runat="server" Text="Live Camera" />
<dxe:ASPxButton ID="btnPopPlayBack" runat="server" Text="Playback" />
<dxe:ASPxButton ID="btnPopWatch" runat="server" Text="Entry/Exit Watch" />
<dxe:ASPxButton ID="btnUserWatch" runat="server" Text="Card User Info" />
<dxe:ASPxButton ID="btnFalcoLook" runat="server" Text="Card Photo" />
<dxe:ASPxButton ID="btnAknowledge" runat="server" Text="Acknowledge" Visible="False" />
</asp:Panel>
<dxpc:ASPxPopupControl ID="Popup" runat="server" HeaderText="Transaction" PopupElementID="DataGrid" PopupAction="RightMouseClick"><ContentCollection><dxpc:PopupControlContentControl runat="server">
<p>Select a transaction in the list, then choose a camera action.</p>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
<dxpc:ASPxPopupControl ID="ASPxPopupControl3" runat="server" HeaderText="Alarm"><ContentCollection><dxpc:PopupControlContentControl runat="server">
<asp:Label ID="Label4" runat="server" Text="A new alarm has arrived." />
<dxe:ASPxButton ID="ASPxButton1" runat="server" Text="Close" AutoPostBack="False" />
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
</asp:Content>
