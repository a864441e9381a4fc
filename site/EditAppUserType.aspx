<%@ Page Language="C#" AutoEventWireup="false" Inherits="EditAppUserType" MasterPageFile="~/MasterPage.master" Title="User Group" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" HeaderText="User Group"><PanelCollection><dxrp:PanelContent runat="server">
<asp:Label ID="Label2" runat="server" Text="Add or edit a user group." />
<br />
<asp:Label ID="lblError" runat="server" Text="" ForeColor="Red" />
<table><tr><td><asp:Label ID="Label1" runat="server" Text="User Type" /></td><td><asp:TextBox ID="txtUserType" runat="server" /></td></tr>
<tr><td><asp:Label ID="Label3" runat="server" Text="Description" /></td><td><asp:TextBox ID="txtDesc" runat="server" /></td></tr></table>
<dxe:ASPxButton ID="BtnEdit" runat="server" Text="Save" />
<dxe:ASPxButton ID="ASPxButton1" runat="server" Text="Cancel" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</asp:Content>
