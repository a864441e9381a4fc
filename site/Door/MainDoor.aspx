<%@ Page Language="C#" AutoEventWireup="false" Inherits="MainDoor" MasterPageFile="~/MasterPage.master" Title="Door Controller" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxMenu" TagPrefix="dxm" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView.Export" TagPrefix="dxwgve" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanelBody" runat="server" Width="100%" HeaderText="Door Controller"><PanelCollection><dxrp:PanelContent runat="server">
  <asp:Label ID="lblError" runat="server" Text="" ForeColor="Red" /><br />
  <dxe:ASPxButton ID="buttonAdd" runat="server" Text="Add Controller" ToolTip="Find controllers on the network and add one" />
  <dxe:ASPxButton ID="buttonAddExt" runat="server" Text="Add Ext" ToolTip="Add the expansion (second door) of a controller" />
  <dxe:ASPxButton ID="buttonManualAdd" runat="server" Text="Manual" ToolTip="Add a controller by hand" />
  <dxe:ASPxButton ID="buttonPointer" runat="server" Text="Pointer" ToolTip="Reset the transaction pointer of the selected controller" />
  <dxe:ASPxButton ID="buttonEdit" runat="server" Text="Edit" ToolTip="Edit the selected controller" />
  <dxe:ASPxButton ID="buttonDelete" runat="server" Text="Delete" ToolTip="Delete the ticked controllers" />
  <dxe:ASPxButton ID="buttonBack" runat="server" Text="Back" />
  <dxm:ASPxMenu ID="MenuPrint" runat="server"><Items><dxm:MenuItem Text="Print" NavigateUrl="javascript:window.print();" /></Items></dxm:ASPxMenu>
  <dxe:ASPxButton ID="ButtonExpPdf" runat="server" Text="PDF" ToolTip="Export to PDF" />
  <dxe:ASPxButton ID="buttonExpXls" runat="server" Text="XLS" ToolTip="Export to Excel" />
  <dxwgv:ASPxGridView ID="DataGrid" runat="server" KeyFieldName="TagName" AutoGenerateColumns="False" Width="100%" ClientInstanceName="DataGrid"><Columns>
    <dxwgv:GridViewCommandColumn ShowSelectCheckbox="True" VisibleIndex="0" />
    <dxwgv:GridViewDataTextColumn FieldName="TagName" Caption="Tag Name" VisibleIndex="1" />
    <dxwgv:GridViewDataTextColumn FieldName="Desc" Caption="Description" VisibleIndex="2" />
    <dxwgv:GridViewDataTextColumn FieldName="UnitNo" Caption="Unit No" VisibleIndex="3" />
    <dxwgv:GridViewDataTextColumn FieldName="Controller_01" Caption="IP Address" VisibleIndex="4" />
    <dxwgv:GridViewDataTextColumn FieldName="Controller_02" Caption="Door ID" VisibleIndex="5" />
    <dxwgv:GridViewDataTextColumn FieldName="Controller_09" Caption="MAC Address" VisibleIndex="6" />
    <dxwgv:GridViewDataTextColumn FieldName="Controller_10" Caption="Firmware" VisibleIndex="7" />
    <dxwgv:GridViewDataTextColumn FieldName="OpenTime" Caption="Open Time" VisibleIndex="8" />
    <dxwgv:GridViewDataTextColumn FieldName="ReleaseTime" Caption="Release Time" VisibleIndex="9" />
    <dxwgv:GridViewDataTextColumn FieldName="RelTZ" Caption="Lock Release TZ" VisibleIndex="10" />
    <dxwgv:GridViewDataTextColumn FieldName="AntiPBTZ" Caption="Anti-passback TZ" VisibleIndex="11" />
    <dxwgv:GridViewDataTextColumn FieldName="PushButtonTZ" Caption="Push Button TZ" VisibleIndex="12" />
    <dxwgv:GridViewDataCheckColumn FieldName="Status" Caption="Active" VisibleIndex="13" />
  </Columns><SettingsBehavior AllowFocusedRow="True" /></dxwgv:ASPxGridView>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxpc:ASPxPopupControl ID="Popup" runat="server" ClientInstanceName="Popup" HeaderText="Delete" Modal="True" PopupHorizontalAlign="WindowCenter" PopupVerticalAlign="WindowCenter"><ContentCollection><dxpc:PopupControlContentControl runat="server">
  <asp:Panel ID="Panel1" runat="server">
    <asp:Label ID="Label1" runat="server" Text="Delete the ticked controllers?" />
    <dxe:ASPxButton ID="ASPxButton1" runat="server" Text="OK" />
    <dxe:ASPxButton ID="ASPxButton2" runat="server" Text="Cancel" AutoPostBack="False"><ClientSideEvents Click="function(s,e){Popup.Hide();}" /></dxe:ASPxButton>
  </asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
<dxwgve:ASPxGridViewExporter ID="ExpGrid" runat="server" GridViewID="DataGrid" />
</asp:Content>
