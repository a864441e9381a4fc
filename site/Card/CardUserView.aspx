<%@ Page Language="C#" AutoEventWireup="false" Inherits="CardUserView" MasterPageFile="~/MasterPage.master" Title="Card Users" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView.Export" TagPrefix="dxwgve" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxMenu" TagPrefix="dxm" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanelBody" runat="server" HeaderText="Card Users" Width="100%"><PanelCollection><dxrp:PanelContent runat="server">
<asp:Label ID="lblError" runat="server" Text="" ForeColor="Red" /><br />
<dxe:ASPxButton ID="buttonAdd" runat="server" Text="Add Card" />
<dxe:ASPxButton ID="buttonBatchAdd" runat="server" Text="Batch Add" />
<dxe:ASPxButton ID="buttonEdit" runat="server" Text="Edit" />
<dxe:ASPxButton ID="buttonDelete" runat="server" Text="Delete" />
<dxe:ASPxButton ID="btnEnrollFP" runat="server" Text="Enroll Fingerprint" AutoPostBack="False" UseSubmitBehavior="False"><ClientSideEvents Click="function(s, e) { window.location = '../FingerPrintRegister.aspx'; }" /></dxe:ASPxButton>
<dxe:ASPxButton ID="buttonBack" runat="server" Text="Back" AutoPostBack="False" UseSubmitBehavior="False"><ClientSideEvents Click="function(s, e) { window.location = '../Main.aspx'; }" /></dxe:ASPxButton>
<dxm:ASPxMenu ID="MenuPrint" runat="server"><Items><dxm:MenuItem Text="Print" NavigateUrl="javascript:window.print();" /></Items></dxm:ASPxMenu>
<dxe:ASPxButton ID="ButtonExpPdf" runat="server" Text="PDF" ToolTip="Export to PDF" />
<dxe:ASPxButton ID="buttonExpXls" runat="server" Text="XLS" ToolTip="Export to Excel" />
<asp:HiddenField ID="hiddenFingerPrint" runat="server" />
<dxwgv:ASPxGridView ID="DataGrid" runat="server" ClientInstanceName="DataGrid" KeyFieldName="CardNo" AutoGenerateColumns="False" Width="100%"><Columns>
<dxwgv:GridViewCommandColumn ShowSelectCheckbox="True" VisibleIndex="0" />
<dxwgv:GridViewDataTextColumn FieldName="CardNo" Caption="Card No" VisibleIndex="1" />
<dxwgv:GridViewDataTextColumn FieldName="Name" Caption="Name" VisibleIndex="2" />
<dxwgv:GridViewDataTextColumn FieldName="AccessLevel" Caption="Access Level" VisibleIndex="3" />
<dxwgv:GridViewDataTextColumn FieldName="DepartmentDescription" Caption="Department" VisibleIndex="4" />
<dxwgv:GridViewDataTextColumn FieldName="Region" Caption="Staff No" VisibleIndex="5" />
<dxwgv:GridViewDataTextColumn FieldName="CardDB_09" Caption="Company" VisibleIndex="6" />
<dxwgv:GridViewDataTextColumn FieldName="CardDB_11" Caption="Remark" VisibleIndex="7" />
<dxwgv:GridViewDataCheckColumn FieldName="Status" Caption="Active" VisibleIndex="8" />
</Columns><SettingsBehavior AllowFocusedRow="True" /><Settings ShowFilterRow="True" /><SettingsPager PageSize="20" /></dxwgv:ASPxGridView>
<dxwgve:ASPxGridViewExporter ID="ExpGrid" runat="server" GridViewID="DataGrid" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxpc:ASPxPopupControl ID="PopupDel" runat="server" ClientInstanceName="PopupDel" HeaderText="Delete Card" Modal="True"><ContentCollection><dxpc:PopupControlContentControl runat="server">
<asp:Panel ID="Panel2" runat="server">
<asp:Label ID="Label2" runat="server" Text="Delete the selected cards from the system and the controllers?" /><br />
<dxe:ASPxButton ID="ASPxButton1" runat="server" Text="Yes" />
<dxe:ASPxButton ID="ASPxButton2" runat="server" Text="No" AutoPostBack="False" UseSubmitBehavior="False"><ClientSideEvents Click="function(s, e) { PopupDel.Hide(); }" /></dxe:ASPxButton>
</asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
<dxpc:ASPxPopupControl ID="ASPxPopupDelete" runat="server" ClientInstanceName="ASPxPopupDelete" HeaderText="System"><ContentCollection><dxpc:PopupControlContentControl runat="server">
<asp:Panel ID="Panel1" runat="server">
<asp:Label ID="Label1" runat="server" Text="" /><br />
<dxe:ASPxButton ID="btnClose2" runat="server" Text="Close" AutoPostBack="False" UseSubmitBehavior="False"><ClientSideEvents Click="function(s, e) { ASPxPopupDelete.Hide(); }" /></dxe:ASPxButton>
</asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
</asp:Content>
