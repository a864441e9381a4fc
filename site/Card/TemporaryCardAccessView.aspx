<%@ Page Language="C#" AutoEventWireup="false" Inherits="TemporaryCardAccessView" MasterPageFile="~/MasterPage.master" Title="Temporary Access Levels" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView.Export" TagPrefix="dxwgve" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxMenu" TagPrefix="dxm" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanelBody" runat="server" HeaderText="Temporary Access Level :: (grant a temporary access level to an existing card user)" Width="100%"><PanelCollection><dxrp:PanelContent ID="PanelContent1" runat="server">
<asp:Label ID="lblError" runat="server" Text="" ForeColor="Red" /><br />
<dxe:ASPxButton ID="buttonAdd" runat="server" Text="New Temporary Access" />
<dxe:ASPxButton ID="buttonEdit" runat="server" Text="Edit" />
<dxe:ASPxButton ID="buttonDelete" runat="server" Text="Cancel Temporary Access" />
<dxm:ASPxMenu ID="MenuPrint" runat="server"><Items><dxm:MenuItem Text="Print" NavigateUrl="javascript:window.print();" /></Items></dxm:ASPxMenu>
<dxe:ASPxButton ID="ButtonExpPdf" runat="server" Text="PDF" ToolTip="Export to PDF" />
<dxe:ASPxButton ID="buttonExpXls" runat="server" Text="XLS" ToolTip="Export to Excel" />
<dxwgv:ASPxGridView ID="DataGrid" runat="server" ClientInstanceName="DataGrid" KeyFieldName="ID" AutoGenerateColumns="False" Width="100%"><Columns>
<dxwgv:GridViewDataTextColumn FieldName="OriCardNo" Caption="Card No" VisibleIndex="0" />
<dxwgv:GridViewDataTextColumn FieldName="StaffName" Caption="Staff Name" VisibleIndex="1" />
<dxwgv:GridViewDataTextColumn FieldName="StaffNRIC" Caption="ID / Passport No" VisibleIndex="2" />
<dxwgv:GridViewDataTextColumn FieldName="StaffDepartment" Caption="Department" VisibleIndex="3" />
<dxwgv:GridViewDataDateColumn FieldName="RegisterDate" Caption="Register Date" VisibleIndex="4"><PropertiesDateEdit DisplayFormatString="yyyy/MM/dd hh:mm tt" /></dxwgv:GridViewDataDateColumn>
<dxwgv:GridViewDataTextColumn FieldName="TempAccessLevel" Caption="Temporary Access Level" VisibleIndex="5" />
<dxwgv:GridViewDataDateColumn FieldName="ExpiryDate" Caption="Expiry Date" VisibleIndex="6"><PropertiesDateEdit DisplayFormatString="yyyy/MM/dd hh:mm tt" /></dxwgv:GridViewDataDateColumn>
<dxwgv:GridViewDataTextColumn FieldName="Remark" Caption="Remark" VisibleIndex="7" />
</Columns><SettingsBehavior AllowFocusedRow="True" /><SettingsPager PageSize="20" /></dxwgv:ASPxGridView>
<dxwgve:ASPxGridViewExporter ID="ExpGrid" runat="server" GridViewID="DataGrid" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</asp:Content>
