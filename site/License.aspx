<%@ Page Language="C#" AutoEventWireup="false" Inherits="License" MasterPageFile="~/MasterPage.master" Title="License" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" HeaderText="Software License"><PanelCollection><dxrp:PanelContent runat="server">
<asp:Label ID="Label2" runat="server" Text="Enter the license key given for this software ID." />
<br />
<asp:Label ID="lblMessage" runat="server" Text="" ForeColor="Red" />
<table><tr><td><asp:Label ID="Label3" runat="server" Text="Software ID : " /></td><td><asp:TextBox ID="txtID" runat="server" ReadOnly="True" Columns="40" /></td></tr>
<tr><td><asp:Label ID="Label1" runat="server" Text="License Key : " /></td><td><asp:TextBox ID="txtKey" runat="server" Columns="40" /></td></tr>
<tr><td><asp:Label ID="Label4" runat="server" Text="Machine Code : " /></td><td><asp:TextBox ID="TextBox1" runat="server" Columns="40" /></td></tr>
<tr><td><asp:Label ID="lblFingerprintLicense" runat="server" Text="Biometric Device License" /><asp:Label ID="Label5" runat="server" Text=" : " /></td><td><asp:TextBox ID="TextBox2" runat="server" Columns="40" /></td></tr></table>
<dxe:ASPxButton ID="BtnEdit" runat="server" Text="Save" />
<dxe:ASPxButton ID="ASPxButton1" runat="server" Text="Cancel" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</asp:Content>
