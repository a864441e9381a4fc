<%@ Page Language="C#" AutoEventWireup="false" Inherits="EditAlarmPoint" MasterPageFile="~/MasterPage.master" Title="Edit Alarm Point" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxCallbackPanel" TagPrefix="dxcp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanelBody" runat="server" Width="100%" HeaderText="Alarm Point"><PanelCollection><dxrp:PanelContent runat="server">
  <dxcp:ASPxCallbackPanel ID="ASPxCallbackPanel1" runat="server" ClientInstanceName="ASPxCallbackPanel1"><PanelCollection><dxrp:PanelContent runat="server">
    <asp:Label ID="lblMessage" runat="server" Text="" ForeColor="Red" />
    <asp:Label ID="Label1" runat="server" Text="Controller" />
    <dxe:ASPxComboBox ID="cboController" runat="server" ClientInstanceName="cboController"><ClientSideEvents SelectedIndexChanged="function(s,e){ASPxCallbackPanel1.PerformCallback(s.GetText());}" /></dxe:ASPxComboBox>
    <asp:Label ID="Label3" runat="server" Text="Controller Description" />
    <asp:TextBox ID="txtDesc" runat="server" ReadOnly="True" /><br />
    <asp:Label ID="Label4" runat="server" Text="Unit No" />
    <asp:TextBox ID="txtUnitNo" runat="server" ReadOnly="True" /><br />
    <asp:Label ID="Label2" runat="server" Text="Tag Name" />
    <asp:TextBox ID="txtTagName" runat="server" /><br />
    <asp:Label ID="Label5" runat="server" Text="Description" />
    <asp:TextBox ID="txtTagDesc" runat="server" /><br />
    <asp:Label ID="Label6" runat="server" Text="Point No" />
    <dxe:ASPxSpinEdit ID="txtAlarmPointNo" runat="server" MinValue="1" MaxValue="99" NumberType="Integer" Width="80px" /><br />
    <asp:Label ID="Label7" runat="server" Text="Active" />
    <asp:CheckBox ID="chkActive" runat="server" Text="" /><br />
    <asp:Label ID="Label9" runat="server" Text="Active Logic" />
    <asp:DropDownList ID="cboActiveLogic" runat="server"><asp:ListItem Value="0" Text="Active High" /><asp:ListItem Value="1" Text="Active Low" /></asp:DropDownList><br />
    <asp:Label ID="Label8" runat="server" Text="Active 24 Hours" />
    <asp:CheckBox ID="chkActive24" runat="server" Text="" /><br />
    <asp:Label ID="Label10" runat="server" Text="Trigger Output" />
    <asp:CheckBox ID="chkTriggerOutput" runat="server" Text="" /><br />
    <asp:Label ID="Label11" runat="server" Text="Input Type" />
    <asp:DropDownList ID="cboInputType" runat="server"><asp:ListItem Value="0" Text="Normal" /></asp:DropDownList><br />
    <asp:Label ID="Label12" runat="server" Text="Output Trigger Group" />
    <asp:DropDownList ID="cboOutputTriggerGroup" runat="server"><asp:ListItem Value="00" Text="00" /></asp:DropDownList><br />
  </dxrp:PanelContent></PanelCollection></dxcp:ASPxCallbackPanel>
  <dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" Width="100%" HeaderText=""><PanelCollection><dxrp:PanelContent runat="server">
    <dxe:ASPxButton ID="BtnEdit" runat="server" Text="Save" />
    <dxe:ASPxButton ID="btnCancel" runat="server" Text="Cancel" />
  </dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</asp:Content>
