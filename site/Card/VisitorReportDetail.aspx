<%@ Page Language="C#" AutoEventWireup="false" Inherits="VisitorReportDetail" MasterPageFile="~/MasterPage.master" Title="Visitor Report" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView.Export" TagPrefix="dxwgve" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<asp:Label ID="Label4" runat="server" Text="&lt;h3&gt;Visitor Report&lt;/h3&gt;" />
<asp:Label ID="lblError" runat="server" Text="" ForeColor="Red" /><br />
<dxe:ASPxButton ID="ASPxButton2" runat="server" Text="Back" />
<dxe:ASPxButton ID="ASPxButton3" runat="server" Text="Export to PDF" />
<dxe:ASPxButton ID="ASPxButton1" runat="server" Text="Export to XLS" />
<dxwgv:ASPxGridView ID="DataGrid" runat="server" ClientInstanceName="DataGrid" AutoGenerateColumns="False" Width="100%"><Columns>
<dxwgv:GridViewDataTextColumn FieldName="TrDateTime" Caption="Visit Date Time" VisibleIndex="0" />
<dxwgv:GridViewDataTextColumn FieldName="CardNo" Caption="Card No" VisibleIndex="1" />
<dxwgv:GridViewDataTextColumn FieldName="Name" Caption="Name" VisibleIndex="2" />
<dxwgv:GridViewDataTextColumn FieldName="IDNo" Caption="ID No" VisibleIndex="3" />
<dxwgv:GridViewDataTextColumn FieldName="Company" Caption="Company" VisibleIndex="4" />
<dxwgv:GridViewDataTextColumn FieldName="ContactNo" Caption="Contact No" VisibleIndex="5" />
<dxwgv:GridViewDataTextColumn FieldName="HostName" Caption="Host" VisibleIndex="6" />
<dxwgv:GridViewDataTextColumn FieldName="VisitorDetails_13" Caption="Purpose" VisibleIndex="7" />
<dxwgv:GridViewDataDateColumn FieldName="ExpiryDate" Caption="Expiry Date" VisibleIndex="8"><PropertiesDateEdit DisplayFormatString="yyyy/MM/dd hh:mm tt" /></dxwgv:GridViewDataDateColumn>
</Columns><SettingsPager PageSize="50" /></dxwgv:ASPxGridView>
<dxwgve:ASPxGridViewExporter ID="ExpGrid" runat="server" GridViewID="DataGrid" />
</asp:Content>
