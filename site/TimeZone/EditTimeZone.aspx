<%@ Page Language="C#" AutoEventWireup="false" Inherits="EditTimeZone" MasterPageFile="~/MasterPage.master" Title="Edit Time Zone" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" Width="100%" HeaderText="Time Zone"><PanelCollection><dxrp:PanelContent runat="server">
  <asp:Label ID="Label2" runat="server" Text="Time Zone" />
  <asp:Label ID="lblMessage" runat="server" Text="" ForeColor="Red" />
  <asp:Label ID="Label1" runat="server" Text="Time Zone No" />
  <dxe:ASPxSpinEdit ID="txtTimeZOne" runat="server" MinValue="0" MaxValue="255" NumberType="Integer" Width="80px" /><br />
  <asp:Label ID="Label3" runat="server" Text="Description" />
  <asp:TextBox ID="txtDesc" runat="server" /><br />
  <asp:Label ID="Label4" runat="server" Text="Monday" />
  <asp:DropDownList ID="txtMonday" runat="server" /><br />
  <asp:Label ID="Label5" runat="server" Text="Tuesday" />
  <asp:DropDownList ID="txtTuesday" runat="server" /><br />
  <asp:Label ID="Label6" runat="server" Text="Wednesday" />
  <asp:DropDownList ID="txtWednesday" runat="server" /><br />
  <asp:Label ID="Label7" runat="server" Text="Thursday" />
  <asp:DropDownList ID="txtThursday" runat="server" /><br />
  <asp:Label ID="Label8" runat="server" Text="Friday" />
  <asp:DropDownList ID="txtFriday" runat="server" /><br />
  <asp:Label ID="Label9" runat="server" Text="Saturday" />
  <asp:DropDownList ID="txtSaturday" runat="server" /><br />
  <asp:Label ID="Label10" runat="server" Text="Sunday" />
  <asp:DropDownList ID="txtSunday" runat="server" /><br />
  <asp:Label ID="Label12" runat="server" Text="Holiday" />
  <asp:DropDownList ID="txtHoliday" runat="server" /><br />
  <dxe:ASPxButton ID="BtnEdit" runat="server" Text="Save" />
  <dxe:ASPxButton ID="ASPxButton1" runat="server" Text="Cancel" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxpc:ASPxPopupControl ID="Popup" runat="server" ClientInstanceName="Popup" HeaderText="Saved" Modal="True" PopupHorizontalAlign="WindowCenter" PopupVerticalAlign="WindowCenter"><ContentCollection><dxpc:PopupControlContentControl runat="server">
  <asp:Panel ID="Panel1" runat="server">
    <asp:Label ID="Label11" runat="server" Text="Time zone saved. Download the time zones to the controllers now?" />
    <dxe:ASPxButton ID="ASPxButton2" runat="server" Text="Download" />
    <dxe:ASPxButton ID="ASPxButton3" runat="server" Text="Back to list" />
  </asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
</asp:Content>
