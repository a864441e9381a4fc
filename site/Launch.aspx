<%@ Page Language="C#" AutoEventWireup="false" Inherits="Launch" MasterPageFile="~/MasterPage.master" Title="Database Path" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" HeaderText="Database Path"><PanelCollection><dxrp:PanelContent runat="server">
<asp:Label ID="Label2" runat="server" Text="Path of the time attendance database" />
<br />
<asp:Label ID="lblMessage" runat="server" Text="" ForeColor="Red" />
<br />
<asp:RadioButton ID="rb97" runat="server" Text="Access 97" GroupName="ver" AutoPostBack="True" Checked="True" />
<asp:RadioButton ID="rb2000" runat="server" Text="Access 2000" GroupName="ver" AutoPostBack="True" />
<table><tr><td><asp:Label ID="Label3" runat="server" Text="File" /></td><td><asp:TextBox ID="txtDesc" runat="server" Columns="60" /></td></tr></table>
<dxe:ASPxButton ID="BtnEdit" runat="server" Text="Save" />
<dxe:ASPxButton ID="ASPxButton1" runat="server" Text="Cancel" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</asp:Content>
