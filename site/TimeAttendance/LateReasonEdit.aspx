<%@ Page Language="C#" AutoEventWireup="false" Inherits="LateReasonEdit" MasterPageFile="~/MasterPage.master" Title="Late Reason" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxCallbackPanel" TagPrefix="dxcp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxTabControl" TagPrefix="dxtc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxClasses" TagPrefix="dx" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxScheduler.Controls" TagPrefix="dxsc" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanelBody" runat="server" HeaderText="Late Reason"><PanelCollection><dxrp:PanelContent runat="server">
<asp:Label ID="lblMessage" runat="server" Text="" ForeColor="Red" />
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" HeaderText="Reason"><PanelCollection><dxrp:PanelContent runat="server">
<table><tr><td><asp:Label ID="Label3" runat="server" Text="Code" /></td><td><asp:TextBox ID="txtCode" runat="server" Width="300px" /></td></tr><tr><td><asp:Label ID="Label1" runat="server" Text="Description" /></td><td><asp:TextBox ID="txtDesc" runat="server" Width="300px" /></td></tr></table>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxe:ASPxButton ID="BtnEdit" runat="server" Text="Save" /> <dxe:ASPxButton ID="btnCancel" runat="server" Text="Cancel" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</asp:Content>
