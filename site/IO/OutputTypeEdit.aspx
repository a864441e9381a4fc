<%@ Page Language="C#" AutoEventWireup="false" Inherits="OutputTypeEdit" MasterPageFile="~/MasterPage.master" Title="Output Type" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<asp:Label ID="Label2" runat="server" Text="Output Type" Font-Bold="True" /><br />
<asp:Label ID="lblMessage" runat="server" Text="" ForeColor="Red" />
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" Width="100%" HeaderText="Detail"><PanelCollection><dxrp:PanelContent runat="server">
  <table>
    <tr><td><asp:Label ID="Label1" runat="server" Text="Output Type ID : " /></td><td><dxe:ASPxSpinEdit ID="txtTimeSetNo" runat="server" MinValue="1" MaxValue="99" NumberType="Integer" Width="80px" /></td></tr>
    <tr><td><asp:Label ID="Label3" runat="server" Text="Description : " /></td><td><asp:TextBox ID="txtDesc" runat="server" MaxLength="255" /></td></tr>
    <tr><td><asp:Label ID="Label6" runat="server" Text="Output Type : " /></td><td><dxe:ASPxComboBox ID="cboOutputType" runat="server" SelectedIndex="0"><Items><dxe:ListEditItem Text="Steady" Value="0" /><dxe:ListEditItem Text="Pulse" Value="1" /><dxe:ListEditItem Text="Flash" Value="2" /></Items></dxe:ASPxComboBox></td></tr>
  </table>
  <dxrp:ASPxRoundPanel ID="ASPxRoundPanel2" runat="server" HeaderText="On Timer"><PanelCollection><dxrp:PanelContent runat="server">
    <asp:Label ID="Label4" runat="server" Text="Hour" /> <dxe:ASPxSpinEdit ID="OnTimerHr" runat="server" MinValue="0" MaxValue="23" NumberType="Integer" Number="0" Width="60px" />
    <asp:Label ID="Label5" runat="server" Text="Minute" /> <dxe:ASPxSpinEdit ID="OnTimerMin" runat="server" MinValue="0" MaxValue="59" NumberType="Integer" Number="0" Width="60px" />
    <asp:Label ID="Label12" runat="server" Text="Second" /> <dxe:ASPxSpinEdit ID="OnTimerSec" runat="server" MinValue="0" MaxValue="59" NumberType="Integer" Number="0" Width="60px" />
  </dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
  <dxrp:ASPxRoundPanel ID="ASPxRoundPanel3" runat="server" HeaderText="Off Timer"><PanelCollection><dxrp:PanelContent runat="server">
    <asp:Label ID="Label8" runat="server" Text="Hour" /> <dxe:ASPxSpinEdit ID="OffTimerHr" runat="server" MinValue="0" MaxValue="23" NumberType="Integer" Number="0" Width="60px" />
    <asp:Label ID="Label9" runat="server" Text="Minute" /> <dxe:ASPxSpinEdit ID="OffTimerMin" runat="server" MinValue="0" MaxValue="59" NumberType="Integer" Number="0" Width="60px" />
    <asp:Label ID="Label13" runat="server" Text="Second" /> <dxe:ASPxSpinEdit ID="OffTimerSec" runat="server" MinValue="0" MaxValue="59" NumberType="Integer" Number="0" Width="60px" />
  </dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
  <dxe:ASPxButton ID="BtnEdit" runat="server" Text="Save" />
  <dxe:ASPxButton ID="btncancel" runat="server" Text="Cancel" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxpc:ASPxPopupControl ID="Popup" runat="server" ClientInstanceName="Popup" HeaderText="System" Modal="True" PopupHorizontalAlign="WindowCenter" PopupVerticalAlign="WindowCenter"><ContentCollection><dxpc:PopupControlContentControl runat="server">
  <asp:Panel ID="Panel1" runat="server">
    <asp:Label ID="Label16" runat="server" Text="Output type saved. Download to the controller?" />
    <dxe:ASPxButton ID="ASPxButton2" runat="server" Text="OK" />
    <dxe:ASPxButton ID="ASPxButton3" runat="server" Text="Cancel" />
  </asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
</asp:Content>
