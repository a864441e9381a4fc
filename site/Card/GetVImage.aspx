<%@ Page Language="C#" AutoEventWireup="false" Inherits="Card_GetVImage" %>
<form id="form1" runat="server"></form>
