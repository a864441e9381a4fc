<%@ Page Language="C#" AutoEventWireup="false" Inherits="GuardTour_GTLogout" %>
<!DOCTYPE html>
<html>
<head><title>Guard Tour Logout</title></head>
<body>
<form id="form1" runat="server">
</form>
</body>
</html>
