<%@ Page Language="C#" AutoEventWireup="false" Inherits="HR2000" MasterPageFile="~/MasterPage.master" Title="HR2000 Export" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView.Export" TagPrefix="dxwgve" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<asp:Label ID="Label46" runat="server" Text="&lt;h3&gt;HR2000 Export&lt;/h3&gt;" />
<table><tr><td><asp:Label ID="Label1" runat="server" Text="Date :" /></td><td><dxe:ASPxDateEdit ID="StartDate" runat="server" /></td></tr>
<tr><td><asp:Label ID="Label4" runat="server" Text="Start Time :" /></td><td><dxe:ASPxSpinEdit ID="StartHour" runat="server" Number="0" NumberType="Integer" MinValue="0" MaxValue="23" Width="50px" /> : <dxe:ASPxSpinEdit ID="StartMinute" runat="server" Number="0" NumberType="Integer" MinValue="0" MaxValue="59" Width="50px" /></td></tr>
<tr><td><asp:Label ID="Label5" runat="server" Text="End Time :" /></td><td><dxe:ASPxSpinEdit ID="EndHour" runat="server" Number="23" NumberType="Integer" MinValue="0" MaxValue="23" Width="50px" /> : <dxe:ASPxSpinEdit ID="EndMinute" runat="server" Number="59" NumberType="Integer" MinValue="0" MaxValue="59" Width="50px" /></td></tr></table>
<dxe:ASPxButton ID="ASPxButton2" runat="server" Text="Show" />
<dxe:ASPxButton ID="ASPxButton1" runat="server" Text="Export" />
<dxwgv:ASPxGridView ID="DataGrid" runat="server" ClientInstanceName="DataGrid" KeyFieldName="ID" AutoGenerateColumns="False" Width="100%"><Columns>
<dxwgv:GridViewDataTextColumn FieldName="CardNo" Caption="Card No" VisibleIndex="0" />
<dxwgv:GridViewDataTextColumn FieldName="TrDate2" Caption="Date" VisibleIndex="1" />
<dxwgv:GridViewDataTextColumn FieldName="TrTime" Caption="Time" VisibleIndex="2" />
<dxwgv:GridViewDataTextColumn FieldName="TrCode2" Caption="In/Out" VisibleIndex="3" />
<dxwgv:GridViewDataTextColumn FieldName="UnitNo" Caption="Unit No" VisibleIndex="4" />
</Columns><SettingsPager Mode="ShowAllRecords" /></dxwgv:ASPxGridView>
<dxwgve:ASPxGridViewExporter ID="ExpGrid" runat="server" GridViewID="DataGrid" />
</asp:Content>
