<%@ Page Language="C#" AutoEventWireup="false" Inherits="Report_DoorAccessAuditReport" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView.Export" TagPrefix="dxwgve" %>
<html xmlns="http://www.w3.org/1999/xhtml"><head id="Head1" runat="server"><title>Door Access Audit Report</title></head>
<body><form id="form1" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" HeaderText="Door Access Audit"><PanelCollection><dxrp:PanelContent ID="PanelContent1" runat="server">
<asp:Label ID="Label3" runat="server" Text="Door" /> <dxe:ASPxComboBox ID="cboController" runat="server" />
<dxe:ASPxButton ID="ASPxButton1" runat="server" Text="Show" />
<dxe:ASPxButton ID="ASPxButton2" runat="server" Text="Back" AutoPostBack="False" UseSubmitBehavior="False"><ClientSideEvents Click="function(s, e) { window.location = '../ReportMenu.aspx'; }" /></dxe:ASPxButton>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxe:ASPxButton ID="btnPrint" runat="server" Text="Print" AutoPostBack="False" UseSubmitBehavior="False"><ClientSideEvents Click="function(s, e) { window.print(); }" /></dxe:ASPxButton>
<dxe:ASPxButton ID="btnExpPdf" runat="server" Text="PDF" ToolTip="Export to PDF" />
<dxe:ASPxButton ID="btnExpXls" runat="server" Text="XLS" ToolTip="Export to Excel" />
<dxwgv:ASPxGridView ID="DataGrid" runat="server" AutoGenerateColumns="False" Width="100%"><Columns>
<dxwgv:GridViewDataTextColumn FieldName="CardNo" Caption="Card No" VisibleIndex="0" />
<dxwgv:GridViewDataTextColumn FieldName="Name" Caption="Name" VisibleIndex="1" />
<dxwgv:GridViewDataTextColumn FieldName="StaffNo" Caption="Staff No" VisibleIndex="2" />
<dxwgv:GridViewDataTextColumn FieldName="Department" Caption="Department" VisibleIndex="3" />
<dxwgv:GridViewDataTextColumn FieldName="DoorName" Caption="Door" VisibleIndex="4" />
<dxwgv:GridViewDataTextColumn FieldName="TZNo" Caption="Time Zone" VisibleIndex="5" />
</Columns><SettingsPager PageSize="50" /></dxwgv:ASPxGridView>
<dxwgve:ASPxGridViewExporter ID="ASPxGridViewExporter1" runat="server" GridViewID="DataGrid" />
</form></body></html>
