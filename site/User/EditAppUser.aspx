<%@ Page Language="C#" AutoEventWireup="false" Inherits="EditAppUser" MasterPageFile="~/MasterPage.master" Title="System User" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanelBody" runat="server" HeaderText="System User" ShowHeader="False"><PanelCollection><dxrp:PanelContent runat="server">
<dxpc:ASPxPopupControl ID="ASPxPopupControl1" runat="server" HeaderText="User Details" ShowOnPageLoad="True" CloseAction="None" ShowCloseButton="False" PopupHorizontalAlign="WindowCenter" PopupVerticalAlign="WindowCenter"><ContentCollection><dxpc:PopupControlContentControl runat="server">
<asp:Panel ID="Panel1" runat="server">
<asp:Label ID="lblError" runat="server" Text="" ForeColor="Red" />
<table><tr><td><asp:Label ID="Label1" runat="server" Text="User ID" /></td><td><asp:TextBox ID="txtUserid" runat="server" /></td></tr>
<tr><td><asp:Label ID="Label3" runat="server" Text="Password" /></td><td><asp:TextBox ID="txtPass" runat="server" TextMode="Password" /></td></tr>
<tr><td><asp:Label ID="Label4" runat="server" Text="Role" /></td><td><asp:DropDownList ID="txtRole" runat="server" /></td></tr></table>
<asp:CheckBox ID="CheckBox1" runat="server" Text="User must change password at next login" /><br />
<asp:CheckBox ID="CheckBox2" runat="server" Text="User cannot change password" /><br />
<asp:CheckBox ID="CheckBox3" runat="server" Text="Password never expires" /><br />
<asp:CheckBox ID="CheckBox4" runat="server" Text="Account is disabled" /><br />
<dxe:ASPxButton ID="BtnEdit" runat="server" Text="Save" />
<dxe:ASPxButton ID="ASPxButton1" runat="server" Text="Cancel" />
</asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</asp:Content>
