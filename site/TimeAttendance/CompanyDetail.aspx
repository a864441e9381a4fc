<%@ Page Language="C#" AutoEventWireup="false" Inherits="CompanyDetail" MasterPageFile="~/MasterPage.master" Title="Company Profile" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxCallbackPanel" TagPrefix="dxcp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxTabControl" TagPrefix="dxtc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxClasses" TagPrefix="dx" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxScheduler.Controls" TagPrefix="dxsc" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanelBody" runat="server" HeaderText="Company Profile"><PanelCollection><dxrp:PanelContent runat="server">
<asp:Label ID="lblMessage" runat="server" Text="" ForeColor="Red" />
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" HeaderText="Company"><PanelCollection><dxrp:PanelContent runat="server">
<table><tr><td><asp:Label ID="Label3" runat="server" Text="Company Name" /></td><td><asp:TextBox ID="txtCompany" runat="server" Width="300px" /></td></tr>
<tr><td><asp:Label ID="Label1" runat="server" Text="Registration No" /></td><td><asp:TextBox ID="txtRoc" runat="server" Width="300px" /></td></tr>
<tr><td><asp:Label ID="Label4" runat="server" Text="Phone" /></td><td><asp:TextBox ID="txtPhone" runat="server" Width="300px" /></td></tr>
<tr><td><asp:Label ID="Label5" runat="server" Text="Fax" /></td><td><asp:TextBox ID="txtFax" runat="server" Width="300px" /></td></tr>
<tr><td><asp:Label ID="Label6" runat="server" Text="E-mail" /></td><td><asp:TextBox ID="txtEmail" runat="server" Width="300px" /></td></tr>
<tr><td><asp:Label ID="Label7" runat="server" Text="Web Site" /></td><td><asp:TextBox ID="txtURL" runat="server" Width="300px" /></td></tr>
<tr><td><asp:Label ID="Label8" runat="server" Text="Address" /></td><td><asp:TextBox ID="txtAdd1" runat="server" Width="300px" /></td></tr>
<tr><td></td><td><asp:TextBox ID="txtAdd2" runat="server" Width="300px" /></td></tr>
<tr><td></td><td><asp:TextBox ID="txtAdd3" runat="server" Width="300px" /></td></tr>
<tr><td></td><td><asp:TextBox ID="txtAdd4" runat="server" Width="300px" /></td></tr></table>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxe:ASPxButton ID="BtnEdit" runat="server" Text="Save" /> <dxe:ASPxButton ID="ASPxButton1" runat="server" Text="Back" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</asp:Content>
