<%@ Page Language="C#" AutoEventWireup="false" Inherits="EditAlarmHoliday" MasterPageFile="~/MasterPage.master" Title="Edit Alarm Holiday" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanelBody" runat="server" Width="100%" HeaderText="Alarm Holiday"><PanelCollection><dxrp:PanelContent runat="server">
  <dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" Width="100%" HeaderText=""><PanelCollection><dxrp:PanelContent runat="server">
    <asp:Label ID="lblMessage" runat="server" Text="" ForeColor="Red" />
    <asp:Label ID="Label1" runat="server" Text="Holiday No" />
    <dxe:ASPxSpinEdit ID="txtHolidayNo" runat="server" MinValue="0" MaxValue="255" NumberType="Integer" Width="80px" /><br />
    <asp:Label ID="Label3" runat="server" Text="Description" />
    <asp:TextBox ID="txtDesc" runat="server" /><br />
    <asp:Label ID="Label4" runat="server" Text="Month" />
    <dxe:ASPxSpinEdit ID="txtMonth" runat="server" MinValue="1" MaxValue="12" NumberType="Integer" Width="80px" /><br />
    <asp:Label ID="Label5" runat="server" Text="Day" />
    <dxe:ASPxSpinEdit ID="txtDay" runat="server" MinValue="1" MaxValue="31" NumberType="Integer" Width="80px" /><br />
    <asp:Label ID="Label6" runat="server" Text="Time Zone" />
    <asp:DropDownList ID="txtTimeZone" runat="server" /><br />
    <dxe:ASPxButton ID="BtnEdit" runat="server" Text="Save" />
    <dxe:ASPxButton ID="ASPxButton1" runat="server" Text="Cancel" />
  </dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxpc:ASPxPopupControl ID="Popup" runat="server" ClientInstanceName="Popup" HeaderText="Saved" Modal="True" PopupHorizontalAlign="WindowCenter" PopupVerticalAlign="WindowCenter"><ContentCollection><dxpc:PopupControlContentControl runat="server">
  <asp:Panel ID="Panel1" runat="server">
    <asp:Label ID="Label7" runat="server" Text="Alarm holiday saved. Download the alarm holidays to the controllers now?" />
    <dxe:ASPxButton ID="ASPxButton2" runat="server" Text="Download" />
    <dxe:ASPxButton ID="ASPxButton3" runat="server" Text="Back to list" />
  </asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
</asp:Content>
