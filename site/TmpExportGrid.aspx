<%@ Page Language="C#" AutoEventWireup="false" Inherits="vs.ASP._3.TmpExportGrid" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxMenu" TagPrefix="dxm" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView.Export" TagPrefix="dxwgvx" %>
<!DOCTYPE html>
<html>
<head runat="server" id="Head1"><title>Export</title></head>
<body>
<form id="form1" runat="server">
<dxpc:ASPxPopupControl ID="ASPxPopupControl1" runat="server" HeaderText="Card Users" ShowOnPageLoad="True" CloseAction="None" PopupHorizontalAlign="WindowCenter" PopupVerticalAlign="WindowCenter"><ContentCollection><dxpc:PopupControlContentControl runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanelBody" runat="server" HeaderText="Card Users"><PanelCollection><dxrp:PanelContent runat="server">
<dxwgv:ASPxGridView ID="DataGrid" runat="server" KeyFieldName="CardNo" AutoGenerateColumns="False" Width="100%"><Columns><dxwgv:GridViewDataTextColumn FieldName="CardNo" Caption="Card No" VisibleIndex="0" /><dxwgv:GridViewDataTextColumn FieldName="Name" Caption="Name" VisibleIndex="1" /><dxwgv:GridViewDataTextColumn FieldName="AccessLevel" Caption="Access Level" VisibleIndex="2" /></Columns><SettingsBehavior AllowFocusedRow="True" /></dxwgv:ASPxGridView>
<dxe:ASPxButton ID="ASPxButton1" runat="server" Text="Export to Excel" />
<dxwgvx:ASPxGridViewExporter ID="ASPxGridViewExporter1" runat="server" GridViewID="DataGrid" />
<dxe:ASPxButton ID="buttonAdd" runat="server" Text="Add" />
<dxe:ASPxButton ID="buttonEdit" runat="server" Text="Edit" />
<dxe:ASPxButton ID="buttonDelete" runat="server" Text="Delete" />
<dxe:ASPxButton ID="buttonBack" runat="server" Text="Back" />
<dxm:ASPxMenu ID="MenuPrint" runat="server"><Items><dxm:MenuItem Text="Print" /></Items></dxm:ASPxMenu>
<dxe:ASPxButton ID="ButtonExpPdf" runat="server" Text="PDF" />
<dxe:ASPxButton ID="buttonExpXls" runat="server" Text="XLS" />
<asp:DropDownList ID="cboObject" runat="server" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
</form>
</body>
</html>
