<%@ Page Language="C#" AutoEventWireup="false" Inherits="OutputTriggerView" MasterPageFile="~/MasterPage.master" Title="Output Trigger Group" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
  <asp:Label ID="Label2" runat="server" Text="Output Trigger Group" Font-Bold="True" /><br />
  <asp:Label ID="lblError" runat="server" Text="" ForeColor="Red" /><br />
  <dxe:ASPxButton ID="BtnAdd" runat="server" Text="Add" />
  <dxe:ASPxButton ID="BtnEdit" runat="server" Text="Edit" />
  <dxe:ASPxButton ID="BtnDelete" runat="server" Text="Delete" />
  <dxwgv:ASPxGridView ID="DataGrid" runat="server" KeyFieldName="GroupNo" AutoGenerateColumns="False" Width="100%" ClientInstanceName="DataGrid"><Columns>
    <dxwgv:GridViewCommandColumn VisibleIndex="0" />
    <dxwgv:GridViewDataTextColumn FieldName="GroupNo" Caption="Group No" VisibleIndex="1" />
    <dxwgv:GridViewDataTextColumn FieldName="Description" Caption="Description" VisibleIndex="2" />
  </Columns><SettingsBehavior AllowFocusedRow="True" /></dxwgv:ASPxGridView>
<dxpc:ASPxPopupControl ID="Popup" runat="server" ClientInstanceName="Popup" HeaderText="Delete" Modal="True" PopupHorizontalAlign="WindowCenter" PopupVerticalAlign="WindowCenter"><ContentCollection><dxpc:PopupControlContentControl runat="server">
  <asp:Panel ID="Panel1" runat="server">
    <asp:Label ID="Label1" runat="server" Text="Are you sure to delete this output trigger group?" />
    <dxe:ASPxButton ID="ASPxButton1" runat="server" Text="OK" />
    <dxe:ASPxButton ID="ASPxButton2" runat="server" Text="Cancel" AutoPostBack="False"><ClientSideEvents Click="function(s,e){Popup.Hide();}" /></dxe:ASPxButton>
  </asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
</asp:Content>
