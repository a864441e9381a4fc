<%@ Page Language="C#" AutoEventWireup="false" Inherits="GuardTour_GTCheckPointList" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<!DOCTYPE html>
<html>
<head runat="server" id="Head1"><title>Checkpoints</title></head>
<body>
<form id="form1" runat="server">
<h3>Checkpoints</h3>
<dxwgv:ASPxGridView ID="DataGrid" runat="server" ClientInstanceName="DataGrid" KeyFieldName="TagName" AutoGenerateColumns="False" Width="100%"><Columns><dxwgv:GridViewDataTextColumn FieldName="TagName" Caption="Checkpoint" VisibleIndex="0" /><dxwgv:GridViewDataTextColumn FieldName="UnitNo" Caption="Unit No" VisibleIndex="1" /></Columns><SettingsBehavior AllowFocusedRow="True" /></dxwgv:ASPxGridView>
<dxe:ASPxButton ID="ASPxButton1" runat="server" Text="Close" AutoPostBack="False"><ClientSideEvents Click="function(s,e){window.close();}" /></dxe:ASPxButton>
</form>
</body>
</html>
