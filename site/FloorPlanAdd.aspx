<%@ Page Language="C#" AutoEventWireup="false" Inherits="FloorPlanAdd" MasterPageFile="~/MasterPage.master" Title="Floor Plan" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" HeaderText="Floor Plan"><PanelCollection><dxrp:PanelContent runat="server">
<asp:Label ID="Label2" runat="server" Text="Add or edit a floor plan." />
<br />
<asp:Label ID="lblMessage" runat="server" Text="" ForeColor="Red" />
<table><tr><td><asp:Label ID="Label12" runat="server" Text="Plan Tag" /></td><td><asp:TextBox ID="txtPlanTag" runat="server" /></td></tr>
<tr><td><asp:Label ID="Label14" runat="server" Text="Description" /></td><td><asp:TextBox ID="TxtPlanDesc" runat="server" /></td></tr>
<tr><td><asp:Label ID="Label13" runat="server" Text="Plan Image" /></td><td><asp:FileUpload ID="FileUpload1" runat="server" /></td></tr></table>
<dxe:ASPxButton ID="BtnSave" runat="server" Text="Save" />
<dxe:ASPxButton ID="BtnCancel" runat="server" Text="Cancel" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</asp:Content>
