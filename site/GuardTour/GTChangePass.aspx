<%@ Page Language="C#" AutoEventWireup="false" Inherits="GuardTour_GTChangePass" MasterPageFile="~/GuardTour/GTMasterPage.master" Title="Change Password" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" HeaderText="Change Password" Width="400px"><PanelCollection><dxrp:PanelContent runat="server">
<asp:Label ID="lblMsg" runat="server" Text="" ForeColor="Red" />
<table>
<tr><td><dxe:ASPxLabel ID="ASPxLabel1" runat="server" Text="User ID" /></td><td><asp:TextBox ID="txtID" runat="server" ReadOnly="True" /></td></tr>
<tr><td><dxe:ASPxLabel ID="ASPxLabel2" runat="server" Text="New Password" /></td><td><asp:TextBox ID="txtPass" runat="server" TextMode="Password" MaxLength="20" /></td></tr>
<tr><td></td><td><asp:Button ID="btnOk" runat="server" Text="OK" /></td></tr>
</table>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</asp:Content>
