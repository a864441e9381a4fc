<%@ Page Language="C#" AutoEventWireup="false" Inherits="EditTimeSet" MasterPageFile="~/MasterPage.master" Title="Edit Time Set" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanelBody" runat="server" Width="100%" HeaderText="Time Set"><PanelCollection><dxrp:PanelContent runat="server">
  <dxrp:ASPxRoundPanel ID="ASPxRoundPanel2" runat="server" Width="100%" HeaderText="Interval 1"><PanelCollection><dxrp:PanelContent runat="server">
    <asp:Label ID="lblMessage" runat="server" Text="" ForeColor="Red" />
    <asp:Label ID="Label1" runat="server" Text="Time Set No" />
    <dxe:ASPxSpinEdit ID="txtTimeSetNo" runat="server" MinValue="0" MaxValue="255" NumberType="Integer" Width="80px" /><br />
    <asp:Label ID="Label3" runat="server" Text="Description" />
    <asp:TextBox ID="txtDesc" runat="server" /><br />
    <asp:Label ID="Label4" runat="server" Text="" />
    <asp:Label ID="Label5" runat="server" Text="From (hh:mm)" />
    <asp:Label ID="Label6" runat="server" Text="" />
    <dxe:ASPxSpinEdit ID="IHF1" runat="server" MinValue="0" MaxValue="23" NumberType="Integer" Width="80px" /><br />
    <dxe:ASPxSpinEdit ID="IMF1" runat="server" MinValue="0" MaxValue="59" NumberType="Integer" Width="80px" /><br />
    <asp:Label ID="Label7" runat="server" Text="To (hh:mm)" />
    <dxe:ASPxSpinEdit ID="ITH1" runat="server" MinValue="0" MaxValue="23" NumberType="Integer" Width="80px" /><br />
    <dxe:ASPxSpinEdit ID="ITM1" runat="server" MinValue="0" MaxValue="59" NumberType="Integer" Width="80px" /><br />
  </dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
  <dxrp:ASPxRoundPanel ID="ASPxRoundPanel3" runat="server" Width="100%" HeaderText="Interval 2"><PanelCollection><dxrp:PanelContent runat="server">
    <asp:Label ID="Label8" runat="server" Text="" />
    <asp:Label ID="Label9" runat="server" Text="From (hh:mm)" />
    <asp:Label ID="Label10" runat="server" Text="" />
    <dxe:ASPxSpinEdit ID="IHF2" runat="server" MinValue="0" MaxValue="23" NumberType="Integer" Width="80px" /><br />
    <dxe:ASPxSpinEdit ID="IMF2" runat="server" MinValue="0" MaxValue="59" NumberType="Integer" Width="80px" /><br />
    <asp:Label ID="Label11" runat="server" Text="To (hh:mm)" />
    <dxe:ASPxSpinEdit ID="ITH2" runat="server" MinValue="0" MaxValue="23" NumberType="Integer" Width="80px" /><br />
    <dxe:ASPxSpinEdit ID="ITM2" runat="server" MinValue="0" MaxValue="59" NumberType="Integer" Width="80px" /><br />
  </dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
  <dxrp:ASPxRoundPanel ID="ASPxRoundPanel4" runat="server" Width="100%" HeaderText="Interval 3"><PanelCollection><dxrp:PanelContent runat="server">
    <asp:Label ID="Label12" runat="server" Text="" />
    <asp:Label ID="Label13" runat="server" Text="From (hh:mm)" /><br />
    <asp:Label ID="Label14" runat="server" Text="" />
    <dxe:ASPxSpinEdit ID="IHF3" runat="server" MinValue="0" MaxValue="23" NumberType="Integer" Width="80px" /><br />
    <dxe:ASPxSpinEdit ID="IMF3" runat="server" MinValue="0" MaxValue="59" NumberType="Integer" Width="80px" /><br />
    <asp:Label ID="Label15" runat="server" Text="To (hh:mm)" />
    <dxe:ASPxSpinEdit ID="ITH3" runat="server" MinValue="0" MaxValue="23" NumberType="Integer" Width="80px" /><br />
    <dxe:ASPxSpinEdit ID="ITM3" runat="server" MinValue="0" MaxValue="59" NumberType="Integer" Width="80px" /><br />
  </dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
  <dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" Width="100%" HeaderText=""><PanelCollection><dxrp:PanelContent runat="server">
    <dxe:ASPxButton ID="BtnEdit" runat="server" Text="Save" />
    <dxe:ASPxButton ID="ASPxButton1" runat="server" Text="Cancel" />
  </dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxpc:ASPxPopupControl ID="Popup" runat="server" ClientInstanceName="Popup" HeaderText="Saved" Modal="True" PopupHorizontalAlign="WindowCenter" PopupVerticalAlign="WindowCenter"><ContentCollection><dxpc:PopupControlContentControl runat="server">
  <asp:Panel ID="Panel1" runat="server">
    <asp:Label ID="Label16" runat="server" Text="Time set saved. Download the time sets to the controllers now?" />
    <dxe:ASPxButton ID="ASPxButton2" runat="server" Text="Download" />
    <dxe:ASPxButton ID="ASPxButton3" runat="server" Text="Back to list" />
  </asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
</asp:Content>
