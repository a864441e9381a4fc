<%@ Page Language="C#" AutoEventWireup="false" Inherits="SystemRoleUser" MasterPageFile="~/MasterPage.master" Title="User Groups" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<asp:Label ID="Label2" runat="server" Text="&lt;h3&gt;User Groups&lt;/h3&gt;" />
<dxwgv:ASPxGridView ID="DataGrid" runat="server" KeyFieldName="Table15_01" AutoGenerateColumns="False" Width="100%"><Columns><dxwgv:GridViewDataTextColumn FieldName="Table15_01" Caption="User Group" VisibleIndex="0" /><dxwgv:GridViewDataTextColumn FieldName="Table15_02" Caption="Description" VisibleIndex="1" /><dxwgv:GridViewDataTextColumn FieldName="Table15_03" Caption="Type" VisibleIndex="2" /></Columns><SettingsBehavior AllowFocusedRow="True" /></dxwgv:ASPxGridView>
<asp:Label ID="lblError" runat="server" Text="" ForeColor="Red" />
<br />
<dxe:ASPxButton ID="BtnAdd" runat="server" Text="Add" />
<dxe:ASPxButton ID="BtnEdit" runat="server" Text="Edit" />
<dxe:ASPxButton ID="BtnDelete" runat="server" Text="Delete" />
</asp:Content>
