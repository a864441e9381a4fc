<%@ Page Language="C#" AutoEventWireup="false" Inherits="WorkTimeView" MasterPageFile="~/MasterPage.master" Title="Work Time" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanelBody" runat="server" HeaderText="Work Time" Width="100%"><PanelCollection><dxrp:PanelContent runat="server">
<asp:Label ID="lblError" runat="server" Text="" ForeColor="Red" /><br />
<dxe:ASPxButton ID="BtnAdd" runat="server" Text="Add" />
<dxe:ASPxButton ID="BtnEdit" runat="server" Text="Edit" />
<dxe:ASPxButton ID="BtnDelete" runat="server" Text="Delete" />
<dxwgv:ASPxGridView ID="DataGrid" runat="server" KeyFieldName="SystemID" AutoGenerateColumns="False" Width="100%"><Columns>
<dxwgv:GridViewDataTextColumn FieldName="SystemID" Caption="ID" VisibleIndex="0" />
<dxwgv:GridViewDataTextColumn FieldName="Systemtbl_01" Caption="Work Time" VisibleIndex="1" />
<dxwgv:GridViewDataTextColumn FieldName="Systemtbl_02" Caption="Description" VisibleIndex="2" />
<dxwgv:GridViewDataTextColumn FieldName="TimeIn_Mon" Caption="Mon In" VisibleIndex="3" />
<dxwgv:GridViewDataTextColumn FieldName="TimeOut_Mon" Caption="Mon Out" VisibleIndex="4" />
<dxwgv:GridViewDataTextColumn FieldName="GracePeriod_In" Caption="Grace In" VisibleIndex="5" />
<dxwgv:GridViewDataTextColumn FieldName="GracePeriod_Out" Caption="Grace Out" VisibleIndex="6" />
<dxwgv:GridViewDataTextColumn FieldName="MinOT" Caption="Min. OT" VisibleIndex="7" />
</Columns><SettingsBehavior AllowFocusedRow="True" /><SettingsPager PageSize="20" /></dxwgv:ASPxGridView>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxpc:ASPxPopupControl ID="Popup" runat="server" ClientInstanceName="Popup" HeaderText="Delete" Modal="True"><ContentCollection><dxpc:PopupControlContentControl runat="server">
<asp:Panel ID="Panel1" runat="server">
<asp:Label ID="Label1" runat="server" Text="Delete the selected work time?" /><br />
<dxe:ASPxButton ID="ASPxButton1" runat="server" Text="Yes" />
<dxe:ASPxButton ID="ASPxButton2" runat="server" Text="No" AutoPostBack="False" UseSubmitBehavior="False"><ClientSideEvents Click="function(s, e) { Popup.Hide(); }" /></dxe:ASPxButton>
</asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
</asp:Content>
