<%@ Page Language="C#" AutoEventWireup="false" Inherits="vs.ASP._3.Logout" %>
<!DOCTYPE html>
<html>
<head runat="server" id="Head1"><title>Logout</title></head>
<body>
<form id="form1" runat="server">

</form>
</body>
</html>
