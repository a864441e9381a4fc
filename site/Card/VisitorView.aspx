<%@ Page Language="C#" AutoEventWireup="false" Inherits="VisitorView" MasterPageFile="~/MasterPage.master" Title="Visitors" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView.Export" TagPrefix="dxwgve" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxCallbackPanel" TagPrefix="dxcp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxMenu" TagPrefix="dxm" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanelBody" runat="server" HeaderText="Visitors" Width="100%"><PanelCollection><dxrp:PanelContent runat="server">
<asp:Label ID="lblError" runat="server" Text="" ForeColor="Red" /><br />
<dxe:ASPxButton ID="buttonAdd" runat="server" Text="Add Visitor" />
<dxe:ASPxButton ID="buttonEdit" runat="server" Text="Edit" />
<dxe:ASPxButton ID="buttonDelete" runat="server" Text="Delete" />
<dxe:ASPxButton ID="btnBadgee" runat="server" Text="Badge" AutoPostBack="False" UseSubmitBehavior="False"><ClientSideEvents Click="function(s, e) { ASPxPopupControl1.Show(); }" /></dxe:ASPxButton>
<dxe:ASPxButton ID="buttonBack" runat="server" Text="Back" AutoPostBack="False" UseSubmitBehavior="False"><ClientSideEvents Click="function(s, e) { window.location = '../Main.aspx'; }" /></dxe:ASPxButton>
<dxm:ASPxMenu ID="MenuPrint" runat="server"><Items><dxm:MenuItem Text="Print" NavigateUrl="javascript:window.print();" /></Items></dxm:ASPxMenu>
<dxe:ASPxButton ID="ButtonExpPdf" runat="server" Text="PDF" ToolTip="Export to PDF" />
<dxe:ASPxButton ID="buttonExpXls" runat="server" Text="XLS" ToolTip="Export to Excel" />
<dxwgv:ASPxGridView ID="DataGrid" runat="server" ClientInstanceName="DataGrid" KeyFieldName="CardNo" AutoGenerateColumns="False" Width="100%"><Columns>
<dxwgv:GridViewDataTextColumn FieldName="CardNo" Caption="Card No" VisibleIndex="0" />
<dxwgv:GridViewDataTextColumn FieldName="Name" Caption="Name" VisibleIndex="1" />
<dxwgv:GridViewDataTextColumn FieldName="IDNO" Caption="ID No" VisibleIndex="2" />
<dxwgv:GridViewDataTextColumn FieldName="Company" Caption="Company" VisibleIndex="3" />
<dxwgv:GridViewDataTextColumn FieldName="AccessLevel" Caption="Access Level" VisibleIndex="4" />
<dxwgv:GridViewDataTextColumn FieldName="HostName" Caption="Host" VisibleIndex="5" />
<dxwgv:GridViewDataTextColumn FieldName="VisitorDetails_11" Caption="Visit Date" VisibleIndex="6" />
<dxwgv:GridViewDataDateColumn FieldName="ExpiryDate" Caption="Expiry Date" VisibleIndex="7"><PropertiesDateEdit DisplayFormatString="yyyy/MM/dd hh:mm tt" /></dxwgv:GridViewDataDateColumn>
</Columns><SettingsBehavior AllowFocusedRow="True" /><SettingsPager PageSize="20" /></dxwgv:ASPxGridView>
<dxwgve:ASPxGridViewExporter ID="ExpGrid" runat="server" GridViewID="DataGrid" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxpc:ASPxPopupControl ID="ASPxPopupControl1" runat="server" ClientInstanceName="ASPxPopupControl1" HeaderText="Visitor Badge"><ContentCollection><dxpc:PopupControlContentControl runat="server">
<asp:Label ID="Label1" runat="server" Text="Badge :" />
<dxe:ASPxComboBox ID="ASPxComboBox1" runat="server" ClientInstanceName="ASPxComboBox1"><Items>
<dxe:ListEditItem Text="Visitor (General)" Value="0" /><dxe:ListEditItem Text="Visitor 1" Value="1" /><dxe:ListEditItem Text="Visitor 2" Value="2" /><dxe:ListEditItem Text="Visitor 3" Value="3" /><dxe:ListEditItem Text="Visitor 4" Value="4" /><dxe:ListEditItem Text="Visitor 5" Value="5" /><dxe:ListEditItem Text="HKG" Value="6" /><dxe:ListEditItem Text="SG" Value="7" /><dxe:ListEditItem Text="CG" Value="8" /><dxe:ListEditItem Text="TG" Value="9" /><dxe:ListEditItem Text="MG" Value="10" />
</Items><ClientSideEvents SelectedIndexChanged="function(s, e) { ASPxCallbackPanel1.PerformCallback(s.GetValue()); }" /></dxe:ASPxComboBox>
<dxcp:ASPxCallbackPanel ID="ASPxCallbackPanel1" runat="server" ClientInstanceName="ASPxCallbackPanel1"><PanelCollection><dxrp:PanelContent runat="server">
<asp:Label ID="Label3" runat="server" Text="Preview :" /><br />
<dxe:ASPxImage ID="ASPxImage1" runat="server" ImageUrl="~/Badge/VG.jpg" />
</dxrp:PanelContent></PanelCollection></dxcp:ASPxCallbackPanel>
<dxe:ASPxButton ID="ASPxButton1" runat="server" Text="Close" AutoPostBack="False" UseSubmitBehavior="False"><ClientSideEvents Click="function(s, e) { ASPxPopupControl1.Hide(); }" /></dxe:ASPxButton>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
</asp:Content>
