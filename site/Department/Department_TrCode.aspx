<%@ Page Language="C#" AutoEventWireup="false" Inherits="Department_TrCode" Title="Transaction Code" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView.Export" TagPrefix="dxwgve" %>
<!DOCTYPE html>
<html>
<head runat="server"><title>Transaction Code</title></head>
<body>
<form id="form1" runat="server">
  <dxe:ASPxButton ID="buttonExpXls" runat="server" Text="Export to XLS" />
  <dxwgv:ASPxGridView ID="DataGrid" runat="server" AutoGenerateColumns="False" Width="100%" ClientInstanceName="DataGrid"><Columns>
    <dxwgv:GridViewDataTextColumn FieldName="CODE" Caption="Code" VisibleIndex="0" />
    <dxwgv:GridViewDataTextColumn FieldName="Code2" Caption="Decimal Code" VisibleIndex="1" />
    <dxwgv:GridViewDataTextColumn FieldName="TRANSACTIONS" Caption="Transaction" VisibleIndex="2" />
  </Columns><SettingsPager Mode="ShowAllRecords" /></dxwgv:ASPxGridView>
  <dxwgve:ASPxGridViewExporter ID="ExpGrid" runat="server" GridViewID="DataGrid" />
</form>
</body>
</html>
