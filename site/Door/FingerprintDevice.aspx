<%@ Page Language="C#" AutoEventWireup="false" Inherits="FingerprintDevice" MasterPageFile="~/MasterPage.master" Title="Biometric Device" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView.Export" TagPrefix="dxwgve" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanelBody" runat="server" Width="100%" HeaderText="Biometric Device"><PanelCollection><dxrp:PanelContent ID="PanelContent1" runat="server">
  <asp:Label ID="lblError" runat="server" Text="" ForeColor="Red" /><br />
  <dxe:ASPxButton ID="buttonAdd" runat="server" Text="Add Biometric Device" />
  <dxe:ASPxButton ID="buttonEdit" runat="server" Text="Edit" />
  <dxe:ASPxButton ID="buttonDelete" runat="server" Text="Delete" />
  <dxe:ASPxButton ID="buttonBack" runat="server" Text="Back" />
  <dxe:ASPxButton ID="ButtonExpPdf" runat="server" Text="PDF" ToolTip="Export to PDF" />
  <dxe:ASPxButton ID="buttonExpXls" runat="server" Text="XLS" ToolTip="Export to Excel" />
  <dxwgv:ASPxGridView ID="DataGrid" runat="server" KeyFieldName="Table43_02" AutoGenerateColumns="False" Width="100%" ClientInstanceName="DataGrid"><Columns>
    <dxwgv:GridViewCommandColumn ShowSelectCheckbox="True" VisibleIndex="0" />
    <dxwgv:GridViewDataTextColumn FieldName="Table43_01" Caption="Device Name" VisibleIndex="1" />
    <dxwgv:GridViewDataTextColumn FieldName="Table43_02" Caption="IP Address" VisibleIndex="2" />
    <dxwgv:GridViewDataTextColumn FieldName="Table43_03" Caption="Port" VisibleIndex="3" />
    <dxwgv:GridViewDataTextColumn FieldName="Table43_04" Caption="Model" VisibleIndex="4" />
    <dxwgv:GridViewDataCheckColumn FieldName="Status" Caption="Active" VisibleIndex="5" />
    <dxwgv:GridViewDataTextColumn FieldName="Table43_06" Caption="Terminal ID" VisibleIndex="6" />
  </Columns><SettingsBehavior AllowFocusedRow="True" /></dxwgv:ASPxGridView>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxpc:ASPxPopupControl ID="Popup" runat="server" ClientInstanceName="Popup" HeaderText="Delete" Modal="True" PopupHorizontalAlign="WindowCenter" PopupVerticalAlign="WindowCenter"><ContentCollection><dxpc:PopupControlContentControl runat="server">
  <asp:Panel ID="Panel1" runat="server">
    <asp:Label ID="Label1" runat="server" Text="Delete the ticked devices?" />
    <dxe:ASPxButton ID="ASPxButton1" runat="server" Text="OK" />
    <dxe:ASPxButton ID="ASPxButton2" runat="server" Text="Cancel" AutoPostBack="False"><ClientSideEvents Click="function(s,e){Popup.Hide();}" /></dxe:ASPxButton>
  </asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
<dxwgve:ASPxGridViewExporter ID="ExpGrid" runat="server" GridViewID="DataGrid" />
</asp:Content>
