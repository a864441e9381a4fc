<%@ Page Language="C#" AutoEventWireup="false" Inherits="DVR" MasterPageFile="~/MasterPage.master" Title="DVR" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" HeaderText="DVR"><PanelCollection><dxrp:PanelContent runat="server">
<asp:Label ID="lblNote" runat="server" Text="Digital video recorder" />
<table><tr><td><asp:Label ID="Label1" runat="server" Text="DVR Type" /></td><td><asp:DropDownList ID="DropDownList1" runat="server"><asp:ListItem Value="D">Digifort</asp:ListItem><asp:ListItem Value="M">Milestone</asp:ListItem><asp:ListItem Value="G">Geovision</asp:ListItem></asp:DropDownList></td></tr>
<tr><td><asp:Label ID="Label5" runat="server" Text="Name" /></td><td><asp:TextBox ID="TextBox2" runat="server" /></td></tr>
<tr><td><asp:Label ID="Label4" runat="server" Text="IP Address" /></td><td><asp:TextBox ID="TextBox1" runat="server" /></td></tr>
<tr><td><asp:Label ID="Label6" runat="server" Text="Port" /></td><td><asp:TextBox ID="TextBox3" runat="server" /></td></tr>
<tr><td><asp:Label ID="Label2" runat="server" Text="Login ID" /></td><td><asp:TextBox ID="txtID" runat="server" /></td></tr>
<tr><td><asp:Label ID="Label3" runat="server" Text="Password" /></td><td><asp:TextBox ID="txtPassword" runat="server" TextMode="Password" /></td></tr></table>
<dxe:ASPxButton ID="BtnSave" runat="server" Text="Save" />
<dxe:ASPxButton ID="btnCancel" runat="server" Text="Cancel" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</asp:Content>
