<%@ Page Language="C#" AutoEventWireup="false" Inherits="System.Web.UI.Page" MasterPageFile="~/MasterPage.master" Title="Access denied" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<h3>Access denied</h3>
<p>You do not have the permission to use this function. Please contact your system administrator.</p>
<p><a href="Main.aspx">Back to the main page</a></p>
</asp:Content>
