<%@ Page Language="C#" AutoEventWireup="false" Inherits="vs.ASP._3.FloorPlanOnline" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxCallbackPanel" TagPrefix="dxcp" %>
<!DOCTYPE html>
<html>
<head runat="server" id="Head1"><title>Floor Plan Online</title></head>
<body>
<form id="form1" runat="server">
<asp:Label ID="lblPlan" runat="server" Text="" />
<br />
<asp:DropDownList ID="cboPlan" runat="server" AutoPostBack="True" Height="21px" />
<br />
<dxcp:ASPxCallbackPanel ID="MapPanel" runat="server" Width="1024px" Height="768px" ClientInstanceName="MapPanel"><PanelCollection><dxrp:PanelContent runat="server">

</dxrp:PanelContent></PanelCollection></dxcp:ASPxCallbackPanel>
</form>
</body>
</html>
