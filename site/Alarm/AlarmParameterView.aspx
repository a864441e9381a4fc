<%@ Page Language="C#" AutoEventWireup="false" Inherits="AlarmParameterView" MasterPageFile="~/MasterPage.master" Title="Alarm Parameter" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanelBody" runat="server" Width="100%" HeaderText="Alarm Parameter"><PanelCollection><dxrp:PanelContent runat="server">
  <asp:Label ID="lblError" runat="server" Text="" ForeColor="Red" />
  <dxwgv:ASPxGridView ID="DataGrid" runat="server" KeyFieldName="Controller"><Columns><dxwgv:GridViewDataTextColumn FieldName="Controller" Caption="Controller" VisibleIndex="1" /><dxwgv:GridViewDataTextColumn FieldName="AlarmModeDesc" Caption="Description" VisibleIndex="2" /><dxwgv:GridViewDataTextColumn FieldName="AlarmMode" Caption="Alarm Mode" VisibleIndex="3" /><dxwgv:GridViewDataTextColumn FieldName="ArmingTZ" Caption="Arming Time Zone" VisibleIndex="4" /><dxwgv:GridViewDataTextColumn FieldName="DelayExit" Caption="Delay Exit" VisibleIndex="5" /><dxwgv:GridViewDataTextColumn FieldName="DelaySchArming" Caption="Delay Scheduled Arming" VisibleIndex="6" /><dxwgv:GridViewDataTextColumn FieldName="DelayAutoArming" Caption="Delay Auto Arming" VisibleIndex="7" /></Columns><SettingsBehavior AllowFocusedRow="True" /></dxwgv:ASPxGridView>
  <dxe:ASPxButton ID="BtnAdd" runat="server" Text="Add" />
  <dxe:ASPxButton ID="BtnEdit" runat="server" Text="Edit" />
  <dxe:ASPxButton ID="BtnDelete" runat="server" Text="Delete" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxpc:ASPxPopupControl ID="Popup" runat="server" ClientInstanceName="Popup" HeaderText="Delete" Modal="True" PopupHorizontalAlign="WindowCenter" PopupVerticalAlign="WindowCenter"><ContentCollection><dxpc:PopupControlContentControl runat="server">
  <asp:Panel ID="Panel1" runat="server">
    <asp:Label ID="Label1" runat="server" Text="Delete the parameters, points and zone plan of the selected controller?" />
    <dxe:ASPxButton ID="ASPxButton1" runat="server" Text="OK" />
    <dxe:ASPxButton ID="ASPxButton2" runat="server" Text="Cancel" AutoPostBack="False"><ClientSideEvents Click="function(s,e){Popup.Hide();}" /></dxe:ASPxButton>
  </asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
</asp:Content>
