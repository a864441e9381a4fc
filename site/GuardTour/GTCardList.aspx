<%@ Page Language="C#" AutoEventWireup="false" Inherits="GuardTour_GTCardList" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<!DOCTYPE html>
<html>
<head runat="server" id="Head1"><title>Tour Cards</title></head>
<body>
<form id="form1" runat="server">
<h3>Tour Cards</h3>
<dxwgv:ASPxGridView ID="DataGrid" runat="server" ClientInstanceName="DataGrid" KeyFieldName="CardNo" AutoGenerateColumns="False" Width="100%"><Columns><dxwgv:GridViewDataTextColumn FieldName="CardNo" Caption="Card No" VisibleIndex="0" /><dxwgv:GridViewDataTextColumn FieldName="Name" Caption="Name" VisibleIndex="1" /><dxwgv:GridViewDataTextColumn FieldName="Region" Caption="Staff No" VisibleIndex="2" /></Columns><SettingsBehavior AllowFocusedRow="True" /></dxwgv:ASPxGridView>
<dxe:ASPxButton ID="ASPxButton1" runat="server" Text="Close" AutoPostBack="False"><ClientSideEvents Click="function(s,e){window.close();}" /></dxe:ASPxButton>
</form>
</body>
</html>
