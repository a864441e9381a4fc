<%@ Page Language="C#" AutoEventWireup="false" Inherits="vs.ASP._3.SystemAlert" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxObjectContainer" TagPrefix="dxoc" %>
<!DOCTYPE html>
<html>
<head runat="server" id="Head1"><title>Alarm</title></head>
<body>
<form id="form1" runat="server">
<asp:Label ID="lblAlert" runat="server" Text="Alarm!" Font-Bold="True" />
<br />
<asp:Image ID="Image1" runat="server" ImageUrl="~/webimage/door.gif" AlternateText="Alarm" />
<br />
<dxoc:ASPxObjectContainer ID="ASPxObjectContainer1" runat="server" ObjectType="Auto" />
<dxe:ASPxButton ID="ASPxButton1" runat="server" Text="Close" AutoPostBack="False" />
</form>
</body>
</html>
