<%@ Page Language="C#" AutoEventWireup="false" Inherits="EditPassword" MasterPageFile="~/MasterPage.master" Title="Change Password" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanelBody" runat="server" HeaderText="Change Password" ShowHeader="False"><PanelCollection><dxrp:PanelContent runat="server">
<dxpc:ASPxPopupControl ID="ASPxPopupControl1" runat="server" HeaderText="User - Change Password" ShowOnPageLoad="True" CloseAction="None" ShowCloseButton="False" PopupHorizontalAlign="WindowCenter" PopupVerticalAlign="WindowCenter"><ContentCollection><dxpc:PopupControlContentControl runat="server">
<asp:Panel ID="Panel2" runat="server">
<asp:Label ID="lblMsg" runat="server" Text="" />
<table><tr><td><asp:Label ID="Label1" runat="server" Text="Old Password" /></td><td><asp:TextBox ID="txtOld" runat="server" TextMode="Password" /></td></tr>
<tr><td><asp:Label ID="Label3" runat="server" Text="New Password" /></td><td><asp:TextBox ID="txtNew" runat="server" TextMode="Password" /></td></tr>
<tr><td><asp:Label ID="Label4" runat="server" Text="Confirm New Password" /></td><td><asp:TextBox ID="txtNew2" runat="server" TextMode="Password" /></td></tr></table>
<asp:Label ID="lblmsg2" runat="server" Text="" ForeColor="Red" />
<br />
<dxe:ASPxButton ID="BtnSave" runat="server" Text="Save" />
<dxe:ASPxButton ID="btnCancel" runat="server" Text="Cancel" />
</asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxpc:ASPxPopupControl ID="Popup" runat="server" HeaderText="Change Password" Modal="True" CloseAction="None" PopupHorizontalAlign="WindowCenter" PopupVerticalAlign="WindowCenter"><ContentCollection><dxpc:PopupControlContentControl runat="server">
<asp:Panel ID="Panel1" runat="server">
<asp:Label ID="Label5" runat="server" Text="Your password has been changed." />
<br />
<dxe:ASPxButton ID="ASPxButton1" runat="server" Text="OK" />
</asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
</asp:Content>
