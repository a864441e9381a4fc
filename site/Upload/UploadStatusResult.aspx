<%@ Page Language="C#" AutoEventWireup="false" Inherits="UploadStatusResult" MasterPageFile="~/MasterPage.master" Title="Upload Result" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView.Export" TagPrefix="dxwgve" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<asp:Label ID="Label2" runat="server" Text="Upload Result" Font-Bold="True" /><br />
<dxe:ASPxButton ID="ButtonExpPdf" runat="server" Text="PDF" ToolTip="Export to PDF" />
<dxe:ASPxButton ID="buttonExpXls" runat="server" Text="XLS" ToolTip="Export to Excel" />
<dxwgv:ASPxGridView ID="DataGrid" runat="server" ClientInstanceName="DataGrid" AutoGenerateColumns="False" Width="100%"><Columns>
<dxwgv:GridViewDataTextColumn FieldName="Log" Caption="Log" VisibleIndex="0" />
<dxwgv:GridViewDataTextColumn FieldName="Status" Caption="Status" VisibleIndex="1" />
</Columns><SettingsPager PageSize="50" /></dxwgv:ASPxGridView>
<dxwgv:ASPxGridView ID="DataGrid2" runat="server" AutoGenerateColumns="False" Width="100%" Visible="False"><Columns>
<dxwgv:GridViewDataTextColumn FieldName="F1" Caption="Point" VisibleIndex="0" />
<dxwgv:GridViewDataTextColumn FieldName="F2" Caption="Active" VisibleIndex="1" />
<dxwgv:GridViewDataTextColumn FieldName="F3" Caption="24 Hours" VisibleIndex="2" />
<dxwgv:GridViewDataTextColumn FieldName="F4" Caption="Input Logic" VisibleIndex="3" />
<dxwgv:GridViewDataTextColumn FieldName="F5" Caption="Output Logic" VisibleIndex="4" />
<dxwgv:GridViewDataTextColumn FieldName="F6" Caption="Status" VisibleIndex="5" />
</Columns><SettingsPager PageSize="50" /></dxwgv:ASPxGridView>
<dxwgv:ASPxGridView ID="DataGridIOInput" runat="server" AutoGenerateColumns="False" Width="100%" Visible="False"><Columns>
<dxwgv:GridViewDataTextColumn FieldName="InputPoint" Caption="Input Point" VisibleIndex="0" />
<dxwgv:GridViewDataTextColumn FieldName="InputType" Caption="Input Type" VisibleIndex="1" />
<dxwgv:GridViewDataTextColumn FieldName="OutputTriggerGroup" Caption="Output Trigger Group" VisibleIndex="2" />
<dxwgv:GridViewDataTextColumn FieldName="TZ" Caption="Time Zone" VisibleIndex="3" />
</Columns><SettingsPager PageSize="64" /></dxwgv:ASPxGridView>
<dxwgv:ASPxGridView ID="DataGridIOOutput" runat="server" AutoGenerateColumns="False" Width="100%" Visible="False"><Columns>
<dxwgv:GridViewDataTextColumn FieldName="OutputPoint" Caption="Output Point" VisibleIndex="0" />
<dxwgv:GridViewDataTextColumn FieldName="OutputType" Caption="Output Type" VisibleIndex="1" />
<dxwgv:GridViewDataTextColumn FieldName="MasterControl" Caption="Master Control" VisibleIndex="2" />
<dxwgv:GridViewDataTextColumn FieldName="TZ" Caption="Time Zone" VisibleIndex="3" />
</Columns><SettingsPager PageSize="64" /></dxwgv:ASPxGridView>
<dxwgve:ASPxGridViewExporter ID="ExpGrid" runat="server" GridViewID="DataGrid" />
<dxe:ASPxButton ID="BtnDelete" runat="server" Text="Close" />
</asp:Content>
