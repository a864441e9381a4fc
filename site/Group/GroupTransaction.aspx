<%@ Page Language="C#" AutoEventWireup="false" Inherits="GroupTransaction" MasterPageFile="~/MasterPage.master" Title="Group Transaction Event" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" Width="100%" HeaderText="Group Transaction Event"><PanelCollection><dxrp:PanelContent runat="server">
  <asp:Label ID="lblMessage" runat="server" Text="" ForeColor="Red" />
  <asp:Label ID="Label1" runat="server" Text="Controllers shown in the live view" />
  <asp:CheckBoxList ID="chkboxController" runat="server" RepeatColumns="4" />
  <asp:Label ID="Label2" runat="server" Text="Events shown in the live view" />
  <asp:CheckBoxList ID="ChkBoxEvent" runat="server" RepeatColumns="3" />
  <dxe:ASPxButton ID="btnView" runat="server" Text="View" />
  <dxe:ASPxButton ID="BtnEdit" runat="server" Text="Save" />
  <dxe:ASPxButton ID="btnCancel" runat="server" Text="Back" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</asp:Content>
