<%@ Page Language="C#" AutoEventWireup="false" Inherits="vs.ASP._3.Falco" %>
<!DOCTYPE html>
<html>
<head runat="server" id="Head1"><title>Controller test</title></head>
<body>
<form id="form1" runat="server">
<asp:TextBox ID="txtCard" runat="server" />
<asp:Button ID="btnu" runat="server" Text="-" />
<asp:Button ID="Button1" runat="server" Text="1" />
<asp:Button ID="Button2" runat="server" Text="2" />
<asp:Button ID="Button3" runat="server" Text="3" />
<asp:Button ID="Button4" runat="server" Text="4" />
<asp:Button ID="Button5" runat="server" Text="Quick Set Card DB" />
<asp:Button ID="Button6" runat="server" Text="Quick Clear Card DB" />
<asp:Button ID="Button7" runat="server" Text="Get IO Input" />
<asp:Button ID="Button8" runat="server" Text="Set IO Input" />
<asp:Button ID="Button9" runat="server" Text="Clear IO Input" />
<asp:Button ID="Button10" runat="server" Text="Set Card DB 64" />
</form>
</body>
</html>
