<%@ Page Language="C#" AutoEventWireup="false" Inherits="TimeSet2" MasterPageFile="~/MasterPage.master" Title="Time Set" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxMenu" TagPrefix="dxm" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView.Export" TagPrefix="dxwgve" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanelBody" runat="server" Width="100%" HeaderText="Time Set"><PanelCollection><dxrp:PanelContent runat="server">
  <asp:Label ID="lblError" runat="server" Text="" ForeColor="Red" />
  <dxe:ASPxButton ID="buttonAdd" runat="server" Text="Add" />
  <dxe:ASPxButton ID="buttonEdit" runat="server" Text="Edit" />
  <dxe:ASPxButton ID="buttonDelete" runat="server" Text="Delete" />
  <dxe:ASPxButton ID="buttonBack" runat="server" Text="Back" AutoPostBack="False"><ClientSideEvents Click="function(s,e){window.location='../Main.aspx';}" /></dxe:ASPxButton>
  <dxm:ASPxMenu ID="MenuPrint" runat="server"><Items><dxm:MenuItem Text="Print" NavigateUrl="javascript:window.print();" /></Items></dxm:ASPxMenu>
  <dxe:ASPxButton ID="ButtonExpPdf" runat="server" Text="PDF" />
  <dxe:ASPxButton ID="buttonExpXls" runat="server" Text="XLS" />
  <dxwgv:ASPxGridView ID="DataGrid" runat="server" KeyFieldName="TSNo" AutoGenerateColumns="False" Width="100%" ClientInstanceName="DataGrid"><Columns><dxwgv:GridViewDataTextColumn FieldName="TSNo" Caption="TS No" VisibleIndex="1" /><dxwgv:GridViewDataTextColumn FieldName="Descr" Caption="Description" VisibleIndex="2" /><dxwgv:GridViewDataTextColumn FieldName="Start01" Caption="Start 1" VisibleIndex="3" /><dxwgv:GridViewDataTextColumn FieldName="End01" Caption="End 1" VisibleIndex="4" /><dxwgv:GridViewDataTextColumn FieldName="Start02" Caption="Start 2" VisibleIndex="5" /><dxwgv:GridViewDataTextColumn FieldName="End02" Caption="End 2" VisibleIndex="6" /><dxwgv:GridViewDataTextColumn FieldName="Start03" Caption="Start 3" VisibleIndex="7" /><dxwgv:GridViewDataTextColumn FieldName="End03" Caption="End 3" VisibleIndex="8" /></Columns><SettingsBehavior AllowFocusedRow="True" /></dxwgv:ASPxGridView>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxpc:ASPxPopupControl ID="Popup" runat="server" ClientInstanceName="Popup" HeaderText="Delete" Modal="True" PopupHorizontalAlign="WindowCenter" PopupVerticalAlign="WindowCenter"><ContentCollection><dxpc:PopupControlContentControl runat="server">
  <asp:Panel ID="Panel1" runat="server">
    <asp:Label ID="Label1" runat="server" Text="Delete the selected time set?" />
    <dxe:ASPxButton ID="ASPxButton1" runat="server" Text="OK" />
    <dxe:ASPxButton ID="ASPxButton2" runat="server" Text="Cancel" AutoPostBack="False"><ClientSideEvents Click="function(s,e){Popup.Hide();}" /></dxe:ASPxButton>
  </asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
<dxwgve:ASPxGridViewExporter ID="ExpGrid" runat="server" GridViewID="DataGrid" />
</asp:Content>
