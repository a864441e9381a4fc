<%@ Page Language="C#" AutoEventWireup="false" Inherits="Card_GetImage" %>
<form id="form1" runat="server"></form>
