<%@ Page Language="C#" AutoEventWireup="false" Inherits="OutputTypeView" MasterPageFile="~/MasterPage.master" Title="Output Type" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
  <asp:Label ID="Label2" runat="server" Text="Output Type" Font-Bold="True" /><br />
  <asp:Label ID="lblError" runat="server" Text="" ForeColor="Red" /><br />
  <dxe:ASPxButton ID="BtnAdd" runat="server" Text="Add" />
  <dxe:ASPxButton ID="BtnEdit" runat="server" Text="Edit" />
  <dxe:ASPxButton ID="BtnDelete" runat="server" Text="Delete" />
  <dxwgv:ASPxGridView ID="DataGrid" runat="server" KeyFieldName="OutputTypeID" AutoGenerateColumns="False" Width="100%" ClientInstanceName="DataGrid"><Columns>
    <dxwgv:GridViewCommandColumn VisibleIndex="0" />
    <dxwgv:GridViewDataTextColumn FieldName="OutputTypeID" Caption="Output Type ID" VisibleIndex="1" />
    <dxwgv:GridViewDataTextColumn FieldName="Type" Caption="Type" VisibleIndex="2" />
    <dxwgv:GridViewDataTextColumn FieldName="Description" Caption="Description" VisibleIndex="3" />
    <dxwgv:GridViewDataTextColumn FieldName="OnTimerHr" Caption="On Hr" VisibleIndex="4" />
    <dxwgv:GridViewDataTextColumn FieldName="OnTimerMin" Caption="On Min" VisibleIndex="5" />
    <dxwgv:GridViewDataTextColumn FieldName="OnTimerSec" Caption="On Sec" VisibleIndex="6" />
    <dxwgv:GridViewDataTextColumn FieldName="OffTimerHr" Caption="Off Hr" VisibleIndex="7" />
    <dxwgv:GridViewDataTextColumn FieldName="OffTimerMin" Caption="Off Min" VisibleIndex="8" />
    <dxwgv:GridViewDataTextColumn FieldName="OffTimerSec" Caption="Off Sec" VisibleIndex="9" />
  </Columns><SettingsBehavior AllowFocusedRow="True" /></dxwgv:ASPxGridView>
<dxpc:ASPxPopupControl ID="Popup" runat="server" ClientInstanceName="Popup" HeaderText="Delete" Modal="True" PopupHorizontalAlign="WindowCenter" PopupVerticalAlign="WindowCenter"><ContentCollection><dxpc:PopupControlContentControl runat="server">
  <asp:Panel ID="Panel1" runat="server">
    <asp:Label ID="Label1" runat="server" Text="Delete this output type?" />
    <dxe:ASPxButton ID="ASPxButton1" runat="server" Text="OK" />
    <dxe:ASPxButton ID="ASPxButton2" runat="server" Text="Cancel" AutoPostBack="False"><ClientSideEvents Click="function(s,e){Popup.Hide();}" /></dxe:ASPxButton>
  </asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
</asp:Content>
