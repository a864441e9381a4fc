<%@ Page Language="C#" AutoEventWireup="false" Inherits="Info" MasterPageFile="~/MasterPage.master" Title="Information" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" HeaderText="Information"><PanelCollection><dxrp:PanelContent runat="server">
<asp:Image ID="Image2" runat="server" ImageUrl="~/WebImage/info.png" AlternateText="" />
<asp:Label ID="Label1" runat="server" Text="The operation could not be completed:" />
<br /><asp:TextBox ID="lblError" runat="server" TextMode="MultiLine" Rows="6" Columns="80" ReadOnly="True" />
<br /><dxe:ASPxButton ID="ASPxButton1" runat="server" Text="OK" /><dxe:ASPxButton ID="ASPxButton2" runat="server" Text="Back to main page" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</asp:Content>
