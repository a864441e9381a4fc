<%@ Page Language="C#" AutoEventWireup="false" Inherits="vs.ASP._3.testMykad" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<!DOCTYPE html>
<html>
<head runat="server" id="Head1"><title>MyKad test</title></head>
<body>
<form id="form1" runat="server">
<dxe:ASPxButton ID="btnReadMyKad" runat="server" Text="Read MyKad" />
</form>
</body>
</html>
