<%@ Page Language="C#" AutoEventWireup="false" Inherits="FloorPlan" MasterPageFile="~/MasterPage.master" Title="Floor Plans" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<asp:Label ID="Label2" runat="server" Text="&lt;h3&gt;Floor Plans&lt;/h3&gt;" />
<dxwgv:ASPxGridView ID="DataGrid" runat="server" KeyFieldName="PlanTag" AutoGenerateColumns="False" Width="100%"><Columns><dxwgv:GridViewDataTextColumn FieldName="PlanTag" Caption="Plan Tag" VisibleIndex="0" /><dxwgv:GridViewDataTextColumn FieldName="MapTag" Caption="Map Tag" VisibleIndex="1" /><dxwgv:GridViewDataTextColumn FieldName="MapDesc" Caption="Description" VisibleIndex="2" /><dxwgv:GridViewDataTextColumn FieldName="MAP_01" Caption="Saved" VisibleIndex="3" /></Columns><SettingsBehavior AllowFocusedRow="True" /></dxwgv:ASPxGridView>
<asp:Label ID="lblError" runat="server" Text="" ForeColor="Red" />
<br />
<dxe:ASPxButton ID="BtnAdd" runat="server" Text="Add" />
<dxe:ASPxButton ID="BtnEdit" runat="server" Text="Edit" />
<dxe:ASPxButton ID="BtnDelete" runat="server" Text="Delete" />
<dxpc:ASPxPopupControl ID="Popup" runat="server" HeaderText="Delete Floor Plan" Modal="True" PopupHorizontalAlign="WindowCenter" PopupVerticalAlign="WindowCenter"><ContentCollection><dxpc:PopupControlContentControl runat="server">
<asp:Panel ID="Panel1" runat="server">
<asp:Label ID="Label1" runat="server" Text="Delete the selected floor plan and everything placed on it?" />
<br />
<dxe:ASPxButton ID="btnOk" runat="server" Text="OK" />
<dxe:ASPxButton ID="ASPxButton2" runat="server" Text="Cancel" AutoPostBack="False" />
</asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
</asp:Content>
