<%@ Page Language="C#" AutoEventWireup="false" Inherits="TransactionViewer" MasterPageFile="~/MasterPage.master" Title="Transaction Log" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView.Export" TagPrefix="dxwgve" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<asp:Label ID="Label4" runat="server" Text="&lt;h3&gt;Transaction Log&lt;/h3&gt;" />
<asp:Label ID="lblError" runat="server" Text="" ForeColor="Red" /><br />
<dxe:ASPxButton ID="ASPxButton2" runat="server" Text="Back to Filter" />
<dxe:ASPxButton ID="ASPxButton3" runat="server" Text="Export to PDF" />
<dxe:ASPxButton ID="ASPxButton1" runat="server" Text="Export to XLS" />
<dxe:ASPxButton ID="btnDelete" runat="server" Text="Delete" />
<dxwgv:ASPxGridView ID="DataGrid" runat="server" ClientInstanceName="DataGrid" KeyFieldName="ID" AutoGenerateColumns="False" Width="100%"><Columns>
<dxwgv:GridViewDataTextColumn FieldName="ID" Caption="ID" VisibleIndex="0" />
<dxwgv:GridViewDataTextColumn FieldName="TrDateTime" Caption="Date Time" VisibleIndex="1" />
<dxwgv:GridViewDataTextColumn FieldName="UnitNo" Caption="Unit No" VisibleIndex="2" />
<dxwgv:GridViewDataTextColumn FieldName="TrController" Caption="Door" VisibleIndex="3" />
<dxwgv:GridViewDataTextColumn FieldName="CardNo" Caption="Card No" VisibleIndex="4" />
<dxwgv:GridViewDataTextColumn FieldName="TrName" Caption="Name" VisibleIndex="5" />
<dxwgv:GridViewDataTextColumn FieldName="Transaction" Caption="Transaction" VisibleIndex="6" />
<dxwgv:GridViewDataTextColumn FieldName="TrCode" Caption="Code" VisibleIndex="7" />
<dxwgv:GridViewDataTextColumn FieldName="CardDB_09" Caption="Company" VisibleIndex="8" />
</Columns><SettingsBehavior AllowFocusedRow="True" /><SettingsPager PageSize="50" /></dxwgv:ASPxGridView>
<dxwgve:ASPxGridViewExporter ID="ExpGrid" runat="server" GridViewID="DataGrid" />
<dxpc:ASPxPopupControl ID="Popup" runat="server" ClientInstanceName="Popup" HeaderText="Delete Transaction" Modal="True"><ContentCollection><dxpc:PopupControlContentControl runat="server">
<asp:Panel ID="Panel1" runat="server">
<asp:Label ID="Label1" runat="server" Text="Delete the selected transaction?" /><br />
<dxe:ASPxButton ID="ASPxButton4" runat="server" Text="Yes" />
<dxe:ASPxButton ID="ASPxButton5" runat="server" Text="No" AutoPostBack="False" UseSubmitBehavior="False"><ClientSideEvents Click="function(s, e) { Popup.Hide(); }" /></dxe:ASPxButton>
</asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
<dxpc:ASPxPopupControl ID="popup2" runat="server" ClientInstanceName="popup2" HeaderText="Transaction" PopupElementID="DataGrid" PopupAction="RightMouseClick"><ContentCollection><dxpc:PopupControlContentControl runat="server">
<asp:Panel ID="Panel2" runat="server">
<p>Play back the camera of the selected transaction.</p>
<dxe:ASPxButton ID="btnPopPlayBack" runat="server" Text="Playback" />
</asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
</asp:Content>
