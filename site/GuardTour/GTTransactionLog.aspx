<%@ Page Language="C#" AutoEventWireup="false" Inherits="GuardTour_GTTransactionLog" MasterPageFile="~/GuardTour/GTMasterPage.master" Title="Guard Tour Log" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView.Export" TagPrefix="dxwgve" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" HeaderText="Guard Tour Log" Width="100%"><PanelCollection><dxrp:PanelContent runat="server">
<dxe:ASPxButton ID="ASPxButton2" runat="server" Text="Back to Filter" />
<dxe:ASPxButton ID="ASPxButton1" runat="server" Text="Export to XLS" />
<dxe:ASPxButton ID="ASPxButton3" runat="server" Text="Export to PDF" />
<dxwgv:ASPxGridView ID="DataGrid" runat="server" ClientInstanceName="DataGrid" KeyFieldName="ID" AutoGenerateColumns="False" Width="100%"><Columns><dxwgv:GridViewDataTextColumn FieldName="TrDateTime" Caption="Date Time" VisibleIndex="0" /><dxwgv:GridViewDataTextColumn FieldName="CardNo" Caption="Card No" VisibleIndex="1" /><dxwgv:GridViewDataTextColumn FieldName="CardName" Caption="Card Name" VisibleIndex="2" /><dxwgv:GridViewDataTextColumn FieldName="RouteID" Caption="Route ID" VisibleIndex="3" /><dxwgv:GridViewDataTextColumn FieldName="TagName" Caption="Checkpoint" VisibleIndex="4" /><dxwgv:GridViewDataTextColumn FieldName="Transaction" Caption="Transaction" VisibleIndex="5" /><dxwgv:GridViewDataTextColumn FieldName="Status" Caption="Status" VisibleIndex="6" /></Columns><SettingsPager PageSize="50" /></dxwgv:ASPxGridView>
<dxwgve:ASPxGridViewExporter ID="ExpGrid" runat="server" GridViewID="DataGrid" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</asp:Content>
