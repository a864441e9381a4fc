<%@ Page Language="C#" AutoEventWireup="false" Inherits="DetectDoor" MasterPageFile="~/MasterPage.master" Title="Detect Controllers" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<asp:ScriptManager ID="ScriptManager1" runat="server" />
<asp:UpdatePanel ID="UpdatePanel1" runat="server"><ContentTemplate>
  <asp:Label ID="Label2" runat="server" Text="Controllers found on the network (red: not registered yet)" /><br />
  <asp:Label ID="lblNote" runat="server" Text="Searching the network for controllers..." ForeColor="Red" /><br />
  <dxwgv:ASPxGridView ID="DataGrid" runat="server" KeyFieldName="IP" AutoGenerateColumns="False" Width="100%" ClientInstanceName="DataGrid"><Columns>
    <dxwgv:GridViewDataTextColumn FieldName="IP" Caption="IP Address" VisibleIndex="0" />
    <dxwgv:GridViewDataTextColumn FieldName="Mac" Caption="MAC Address" VisibleIndex="1" />
    <dxwgv:GridViewDataTextColumn FieldName="DeviceName" Caption="Device Name" VisibleIndex="2" />
    <dxwgv:GridViewDataTextColumn FieldName="Type" Caption="Type" VisibleIndex="3" />
    <dxwgv:GridViewDataTextColumn FieldName="Assigned" Caption="Door ID" VisibleIndex="4" />
    <dxwgv:GridViewDataTextColumn FieldName="Status" Caption="Status" VisibleIndex="5" />
  </Columns><SettingsBehavior AllowFocusedRow="True" /></dxwgv:ASPxGridView>
  <asp:UpdateProgress ID="UpdateProgress1" runat="server"><ProgressTemplate>Searching...</ProgressTemplate></asp:UpdateProgress>
  <dxe:ASPxButton ID="BtnRefresf" runat="server" Text="Search Again" Enabled="False" />
  <dxe:ASPxButton ID="btnAdd" runat="server" Text="Add" Enabled="False" OnClick="btnAdd_Click" />
  <dxe:ASPxButton ID="btnBack" runat="server" Text="Back" Enabled="False" OnClick="btnBack_Click" />
  <asp:Timer ID="Timer1" runat="server" Interval="500" Enabled="False" />
</ContentTemplate></asp:UpdatePanel>
</asp:Content>
