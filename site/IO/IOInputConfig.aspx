<%@ Page Language="C#" AutoEventWireup="false" Inherits="IOInputConfig" MasterPageFile="~/MasterPage.master" Title="I/O Input Configuration" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxCallbackPanel" TagPrefix="dxcp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" Width="100%" HeaderText="I/O Input Configuration"><PanelCollection><dxrp:PanelContent runat="server">
  <asp:Label ID="lblMessage" runat="server" Text="" ForeColor="Red" /><br />
  <asp:Label ID="Label1" runat="server" Text="Controller" />
  <dxe:ASPxComboBox ID="cboController" runat="server" ClientInstanceName="cboController"><ClientSideEvents SelectedIndexChanged="function(s,e){ASPxCallbackPanel1.PerformCallback('');}" /></dxe:ASPxComboBox>
  <dxcp:ASPxCallbackPanel ID="ASPxCallbackPanel1" runat="server" ClientInstanceName="ASPxCallbackPanel1"><PanelCollection><dxrp:PanelContent runat="server">
    <asp:DataGrid ID="DataGrid1" runat="server" AutoGenerateColumns="False" OnItemDataBound="DataGrid_ItemDataBound" Width="100%">
      <Columns>
        <asp:BoundColumn DataField="IOID" HeaderText="ID" ReadOnly="True" />
        <asp:BoundColumn DataField="InputPoint" HeaderText="Input Point" ReadOnly="True" />
        <asp:TemplateColumn HeaderText="Name"><ItemTemplate><asp:TextBox ID="txtInputName" runat="server" MaxLength="100" Text='<%# Eval("InputName") %>' /></ItemTemplate></asp:TemplateColumn>
        <asp:TemplateColumn HeaderText="I/O Input Type"><ItemTemplate><asp:DropDownList ID="cboInputType" runat="server" SelectedValue='<%# Eval("InputType") %>'><asp:ListItem Value="0" Text="No Activate" /><asp:ListItem Value="1" Text="Fire Alarm Type" /><asp:ListItem Value="2" Text="General Purpose Type" /><asp:ListItem Value="3" Text="Panic Button" /><asp:ListItem Value="4" Text="Alarm Input Type" /><asp:ListItem Value="5" Text="Door Sensor" /><asp:ListItem Value="6" Text="Push Button Door" /></asp:DropDownList></ItemTemplate></asp:TemplateColumn>
        <asp:TemplateColumn HeaderText="Output Trigger Group"><ItemTemplate><asp:DropDownList ID="cboOTG" runat="server" /></ItemTemplate></asp:TemplateColumn>
        <asp:TemplateColumn HeaderText="Time Zone"><ItemTemplate><asp:DropDownList ID="cboTimeZone" runat="server" /></ItemTemplate></asp:TemplateColumn>
      </Columns>
    </asp:DataGrid>
  </dxrp:PanelContent></PanelCollection></dxcp:ASPxCallbackPanel>
  <dxe:ASPxButton ID="BtnEdit" runat="server" Text="Save" />
  <dxe:ASPxButton ID="btnCancel" runat="server" Text="Cancel" AutoPostBack="False"><ClientSideEvents Click="function(s,e){window.location='../Main.aspx';}" /></dxe:ASPxButton>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxpc:ASPxPopupControl ID="Popup" runat="server" ClientInstanceName="Popup" HeaderText="System" Modal="True" PopupHorizontalAlign="WindowCenter" PopupVerticalAlign="WindowCenter"><ContentCollection><dxpc:PopupControlContentControl runat="server">
  <asp:Panel ID="Panel1" runat="server">
    <asp:Label ID="Label16" runat="server" Text="I/O input points saved. Download them to the controller?" />
    <dxe:ASPxButton ID="ASPxButton2" runat="server" Text="OK" />
    <dxe:ASPxButton ID="ASPxButton3" runat="server" Text="Cancel" />
  </asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
</asp:Content>
