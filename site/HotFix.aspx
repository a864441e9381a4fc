<%@ Page Language="C#" AutoEventWireup="false" Inherits="vs.ASP._3.HotFix" %>
<!DOCTYPE html>
<html>
<head runat="server" id="Head1"><title>Hot Fix</title></head>
<body>
<form id="form1" runat="server">

</form>
</body>
</html>
