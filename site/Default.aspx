<%@ Page Language="C#" AutoEventWireup="false" Inherits="System.Web.UI.Page" %>
<!DOCTYPE html>
<html>
<head runat="server" id="Head1"><title>Door Access Control</title><meta http-equiv="refresh" content="0;url=Login.aspx" /></head>
<body>
<form id="form1" runat="server">
<p><a href="Login.aspx">Door Access Control: log in</a></p>
</form>
</body>
</html>
