<%@ Page Language="C#" AutoEventWireup="false" Inherits="IOOutputConfig" MasterPageFile="~/MasterPage.master" Title="I/O Output Configuration" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxCallbackPanel" TagPrefix="dxcp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" Width="100%" HeaderText="I/O Output Configuration"><PanelCollection><dxrp:PanelContent runat="server">
  <asp:Label ID="lblMessage" runat="server" Text="" ForeColor="Red" /><br />
  <asp:Label ID="Label1" runat="server" Text="Controller" />
  <dxe:ASPxComboBox ID="cboController" runat="server" ClientInstanceName="cboController"><ClientSideEvents SelectedIndexChanged="function(s,e){ASPxCallbackPanel1.PerformCallback('');}" /></dxe:ASPxComboBox>
  <dxcp:ASPxCallbackPanel ID="ASPxCallbackPanel1" runat="server" ClientInstanceName="ASPxCallbackPanel1"><PanelCollection><dxrp:PanelContent runat="server">
    <asp:DataGrid ID="DataGrid1" runat="server" AutoGenerateColumns="False" OnItemDataBound="DataGrid_ItemDataBound" Width="100%">
      <Columns>
        <asp:BoundColumn DataField="IOID" HeaderText="ID" ReadOnly="True" />
        <asp:BoundColumn DataField="OutputPoint" HeaderText="Output Point" ReadOnly="True" />
        <asp:TemplateColumn HeaderText="Name"><ItemTemplate><asp:TextBox ID="txtOutputName" runat="server" MaxLength="100" Text='<%# Eval("OutputName") %>' /></ItemTemplate></asp:TemplateColumn>
        <asp:TemplateColumn HeaderText="Output Type"><ItemTemplate><asp:DropDownList ID="cboOutputType" runat="server" /></ItemTemplate></asp:TemplateColumn>
        <asp:TemplateColumn HeaderText="Time Zone"><ItemTemplate><asp:DropDownList ID="cboTimeZone" runat="server" /></ItemTemplate></asp:TemplateColumn>
      </Columns>
    </asp:DataGrid>
  </dxrp:PanelContent></PanelCollection></dxcp:ASPxCallbackPanel>
  <dxe:ASPxButton ID="BtnEdit" runat="server" Text="Save" />
  <dxe:ASPxButton ID="btnCancel" runat="server" Text="Cancel" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxpc:ASPxPopupControl ID="Popup" runat="server" ClientInstanceName="Popup" HeaderText="System" Modal="True" PopupHorizontalAlign="WindowCenter" PopupVerticalAlign="WindowCenter"><ContentCollection><dxpc:PopupControlContentControl runat="server">
  <asp:Panel ID="Panel1" runat="server">
    <asp:Label ID="Label16" runat="server" Text="I/O output points saved. Download them to the controller?" />
    <dxe:ASPxButton ID="ASPxButton2" runat="server" Text="OK" />
    <dxe:ASPxButton ID="ASPxButton3" runat="server" Text="Cancel" />
  </asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
</asp:Content>
