<%@ Page Language="C#" AutoEventWireup="false" Inherits="vs.ASP._3.TestConn" %>
<!DOCTYPE html>
<html>
<head runat="server" id="Head1"><title>Connection test</title></head>
<body>
<form id="form1" runat="server">
<asp:Label ID="lblError" runat="server" Text="" />
<br />
<asp:TextBox ID="txtConn" runat="server" Columns="80" />
<asp:Button ID="Button1" runat="server" Text="Test this connection string" />
<asp:Button ID="Button2" runat="server" Text="Test ConnStr" />
</form>
</body>
</html>
