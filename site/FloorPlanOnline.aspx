<%@ Page Language="C#" AutoEventWireup="false" Inherits="vs.ASP._3.FloorPlanOnline" %>
<!DOCTYPE html>
<html>
<head runat="server" id="Head1"><title>Floor Plan Online</title></head>
<body>
<form id="form1" runat="server">
<asp:Label ID="lblPlan" runat="server" Text="" />
<asp:DropDownList ID="cboPlan" runat="server" AutoPostBack="True" />
<br />
<asp:Image ID="imgPlan" runat="server" ImageUrl="" AlternateText="Floor plan" />
</form>
</body>
</html>
