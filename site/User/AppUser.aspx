<%@ Page Language="C#" AutoEventWireup="false" Inherits="AppUser" MasterPageFile="~/MasterPage.master" Title="System Users" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<asp:Label ID="Label2" runat="server" Text="&lt;h3&gt;System Users&lt;/h3&gt;" />
<dxwgv:ASPxGridView ID="DataGrid" runat="server" KeyFieldName="UserID" AutoGenerateColumns="False" Width="100%"><Columns><dxwgv:GridViewDataTextColumn FieldName="UserID" Caption="User ID" VisibleIndex="0" /><dxwgv:GridViewDataTextColumn FieldName="Role" Caption="Role" VisibleIndex="1" /><dxwgv:GridViewDataTextColumn FieldName="SystemUser_01" Caption="Must Change Password" VisibleIndex="2" /><dxwgv:GridViewDataTextColumn FieldName="SystemUser_02" Caption="Cannot Change Password" VisibleIndex="3" /><dxwgv:GridViewDataTextColumn FieldName="SystemUser_03" Caption="Password Never Expires" VisibleIndex="4" /><dxwgv:GridViewDataTextColumn FieldName="SystemUser_04" Caption="Disabled" VisibleIndex="5" /></Columns><SettingsBehavior AllowFocusedRow="True" /></dxwgv:ASPxGridView>
<asp:Label ID="lblError" runat="server" Text="" ForeColor="Red" />
<br />
<dxe:ASPxButton ID="BtnAdd" runat="server" Text="Add" />
<dxe:ASPxButton ID="BtnEdit" runat="server" Text="Edit" />
</asp:Content>
