<%@ Page Language="C#" AutoEventWireup="false" Inherits="AlarmAcknowledgeList" MasterPageFile="~/MasterPage.master" Title="Acknowledged Alarms" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" Width="100%" HeaderText="Acknowledged Alarms"><PanelCollection><dxrp:PanelContent runat="server">
  <asp:Label ID="Label2" runat="server" Text="Acknowledged Alarms" />
  <dxwgv:ASPxGridView ID="DataGrid" runat="server" KeyFieldName="Table40_06"><Columns><dxwgv:GridViewDataTextColumn FieldName="Table40_01" Caption="Door" VisibleIndex="1" /><dxwgv:GridViewDataTextColumn FieldName="Table40_02" Caption="Remark" VisibleIndex="2" /><dxwgv:GridViewDataTextColumn FieldName="Table40_03" Caption="Transaction Time" VisibleIndex="3" /><dxwgv:GridViewDataTextColumn FieldName="Table40_04" Caption="Acknowledged At" VisibleIndex="4" /><dxwgv:GridViewDataTextColumn FieldName="Table40_05" Caption="Acknowledged By" VisibleIndex="5" /><dxwgv:GridViewDataTextColumn FieldName="Table40_06" Caption="Alarm ID" VisibleIndex="6" /></Columns><SettingsBehavior AllowFocusedRow="True" /></dxwgv:ASPxGridView>
  <asp:Label ID="lblError" runat="server" Text="" ForeColor="Red" />
  <dxe:ASPxButton ID="BtnDelete" runat="server" Text="Delete" />
  <dxe:ASPxButton ID="ASPxButton3" runat="server" Text="Back" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxpc:ASPxPopupControl ID="Popup" runat="server" ClientInstanceName="Popup" HeaderText="Confirm delete with your login" Modal="True" PopupHorizontalAlign="WindowCenter" PopupVerticalAlign="WindowCenter"><ContentCollection><dxpc:PopupControlContentControl runat="server">
  <asp:Panel ID="Panel1" runat="server">
    <asp:Label ID="lblMsg" runat="server" Text="" ForeColor="Red" />
    <asp:Label ID="Label3" runat="server" Text="User Name" />
    <asp:TextBox ID="txtUserName" runat="server" /><br />
    <asp:Label ID="Label4" runat="server" Text="Password" />
    <asp:TextBox ID="txtPass" runat="server" TextMode="Password" /><br />
    <dxe:ASPxButton ID="ASPxButton1" runat="server" Text="OK" />
    <dxe:ASPxButton ID="ASPxButton2" runat="server" Text="Cancel" AutoPostBack="False"><ClientSideEvents Click="function(s,e){Popup.Hide();}" /></dxe:ASPxButton>
  </asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
</asp:Content>
