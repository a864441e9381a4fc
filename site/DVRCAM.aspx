<%@ Page Language="C#" AutoEventWireup="false" Inherits="DVRCAM" MasterPageFile="~/MasterPage.master" Title="DVR Camera" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" HeaderText="DVR Camera"><PanelCollection><dxrp:PanelContent runat="server">
<asp:Label ID="lblNote" runat="server" Text="Camera of a digital video recorder" />
<table><tr><td><asp:Label ID="Label1" runat="server" Text="DVR" /></td><td><asp:DropDownList ID="DropDownList1" runat="server" /></td></tr>
<tr><td><asp:Label ID="Label5" runat="server" Text="Door" /></td><td><asp:DropDownList ID="DropDownList2" runat="server" /></td></tr>
<tr><td><asp:Label ID="Label4" runat="server" Text="Camera Name" /></td><td><asp:TextBox ID="TextBox1" runat="server" /></td></tr>
<tr><td><asp:Label ID="Label6" runat="server" Text="Camera No" /></td><td><asp:TextBox ID="TextBox3" runat="server" /></td></tr></table>
<dxe:ASPxButton ID="BtnSave" runat="server" Text="Save" />
<dxe:ASPxButton ID="btnCancel" runat="server" Text="Cancel" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</asp:Content>
