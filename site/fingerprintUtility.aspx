<%@ Page Language="C#" AutoEventWireup="false" Inherits="fingerprintUtility" MasterPageFile="~/MasterPage.master" Title="Biometric Utility" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<%@ Register Assembly="EO.Web" Namespace="EO.Web" TagPrefix="eo" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<h3>Biometric Utility</h3>
<table>
<tr><td>Device brand :</td><td><asp:Label ID="lblBrand" runat="server" /></td></tr>
<tr><td valign="top">Devices :</td><td><asp:CheckBoxList ID="ChkBoxController" runat="server" /></td></tr>
<tr><td valign="top">Job :</td><td><asp:RadioButtonList ID="rblJob" runat="server">
  <asp:ListItem Value="Upload" Selected="True">Read the users and templates from the devices</asp:ListItem>
  <asp:ListItem Value="UploadSave">Read the users and templates from the devices and save them</asp:ListItem>
  <asp:ListItem Value="Download">Send all stored templates to the devices</asp:ListItem>
  <asp:ListItem Value="DownloadSelected">Send the selected templates to the devices</asp:ListItem>
  <asp:ListItem Value="DownloadUser">Send all card users to the devices</asp:ListItem>
  <asp:ListItem Value="Clear">Clear all templates on the devices</asp:ListItem>
  <asp:ListItem Value="ClearSelected">Delete the selected templates from the devices</asp:ListItem>
</asp:RadioButtonList></td></tr>
<tr><td></td><td><dxe:ASPxCheckBox ID="chkDelete" runat="server" Text="Also delete the cleared templates from the database" /></td></tr>
<tr><td></td><td><dxe:ASPxButton ID="btnStart" runat="server" Text="Start" /> <dxe:ASPxButton ID="btnStop" runat="server" Text="Stop" /></td></tr>
</table>
<eo:ProgressBar ID="ProgressBar1" runat="server" StartTaskButton="btnStart" StopButton="btnStop" Width="400px" />
<dxwgv:ASPxGridView ID="DataGrid" runat="server" KeyFieldName="Table47_01" AutoGenerateColumns="False" Width="100%"><Columns>
  <dxwgv:GridViewCommandColumn ShowSelectCheckbox="True" VisibleIndex="0" />
  <dxwgv:GridViewDataTextColumn FieldName="Table47_01" Caption="Card No" VisibleIndex="1" />
  <dxwgv:GridViewDataTextColumn FieldName="Table47_02" Caption="Name" VisibleIndex="2" />
  <dxwgv:GridViewDataTextColumn FieldName="Table47_03" Caption="Fingerprint ID" VisibleIndex="3" />
</Columns><SettingsBehavior AllowFocusedRow="True" /></dxwgv:ASPxGridView>
</asp:Content>
