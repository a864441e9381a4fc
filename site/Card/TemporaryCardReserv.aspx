<%@ Page Language="C#" AutoEventWireup="false" Inherits="TemporaryCardReserv" MasterPageFile="~/MasterPage.master" Title="Reserved Temporary Cards" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView.Export" TagPrefix="dxwgve" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanelBody" runat="server" HeaderText="Reserved Card List (temporary cards)" Width="100%"><PanelCollection><dxrp:PanelContent ID="PanelContent1" runat="server">
<asp:Label ID="Label2" runat="server" Text="Manage the cards reserved for temporary card use." /><br />
<asp:Label ID="lblError" runat="server" Text="" ForeColor="Red" /><br />
<dxe:ASPxButton ID="buttonAdd" runat="server" Text="Add Card" />
<dxe:ASPxButton ID="buttonBatchAdd" runat="server" Text="Batch Add" />
<dxe:ASPxButton ID="buttonEdit" runat="server" Text="Edit" />
<dxe:ASPxButton ID="buttonDelete" runat="server" Text="Delete" />
<dxe:ASPxButton ID="buttonBack" runat="server" Text="Back" AutoPostBack="False" UseSubmitBehavior="False"><ClientSideEvents Click="function(s, e) { window.location = 'TemporaryCardView.aspx'; }" /></dxe:ASPxButton>
<dxe:ASPxButton ID="ButtonExpPdf" runat="server" Text="PDF" ToolTip="Export to PDF" />
<dxe:ASPxButton ID="buttonExpXls" runat="server" Text="XLS" ToolTip="Export to Excel" />
<dxwgv:ASPxGridView ID="DataGrid" runat="server" ClientInstanceName="DataGrid" KeyFieldName="CardNo" AutoGenerateColumns="False" Width="100%"><Columns>
<dxwgv:GridViewCommandColumn ShowSelectCheckbox="True" VisibleIndex="0" />
<dxwgv:GridViewDataTextColumn FieldName="CardNo" Caption="Card No" VisibleIndex="1" />
</Columns><SettingsBehavior AllowFocusedRow="True" /><SettingsPager PageSize="20" /></dxwgv:ASPxGridView>
<dxwgve:ASPxGridViewExporter ID="ExpGrid" runat="server" GridViewID="DataGrid" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxpc:ASPxPopupControl ID="PopupCard" runat="server" ClientInstanceName="PopupCard" HeaderText="Reserved Card Detail" Modal="True"><ContentCollection><dxpc:PopupControlContentControl runat="server">
<asp:Panel ID="Panel3" runat="server">
<asp:Label ID="lblMessage" runat="server" Text="" ForeColor="Red" />
<table><tr><td><asp:Label ID="lblCardNo" runat="server" Text="Card No" /></td><td><asp:TextBox ID="TxtCardNo" runat="server" MaxLength="10" /></td>
<td><asp:Label ID="lblto" runat="server" Text="To" /></td><td><asp:Label ID="lblEndCard" runat="server" Text="Card No" /></td><td><asp:TextBox ID="txtCardNo2" runat="server" MaxLength="10" /></td></tr></table>
<dxe:ASPxButton ID="btnSaveCard" runat="server" Text="Save" />
<dxe:ASPxButton ID="ASPxButton5" runat="server" Text="Cancel" AutoPostBack="False" UseSubmitBehavior="False"><ClientSideEvents Click="function(s, e) { PopupCard.Hide(); }" /></dxe:ASPxButton>
</asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
<dxpc:ASPxPopupControl ID="Popup" runat="server" ClientInstanceName="Popup" HeaderText="Delete" Modal="True"><ContentCollection><dxpc:PopupControlContentControl runat="server">
<asp:Panel ID="Panel1" runat="server">
<asp:Label ID="Label1" runat="server" Text="Delete the selected reserved cards?" /><br />
<dxe:ASPxButton ID="btnRealDelete" runat="server" Text="Yes" />
<dxe:ASPxButton ID="ASPxButton2" runat="server" Text="No" AutoPostBack="False" UseSubmitBehavior="False"><ClientSideEvents Click="function(s, e) { Popup.Hide(); }" /></dxe:ASPxButton>
</asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
</asp:Content>
