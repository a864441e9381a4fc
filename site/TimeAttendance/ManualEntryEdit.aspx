<%@ Page Language="C#" AutoEventWireup="false" Inherits="ManualEntryEdit" MasterPageFile="~/MasterPage.master" Title="Manual Entry" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxCallbackPanel" TagPrefix="dxcp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxTabControl" TagPrefix="dxtc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxClasses" TagPrefix="dx" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxScheduler.Controls" TagPrefix="dxsc" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanelBody" runat="server" HeaderText="Manual Entry"><PanelCollection><dxrp:PanelContent runat="server">
<asp:Label ID="lblMessage" runat="server" Text="" ForeColor="Red" />
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" HeaderText="Entry"><PanelCollection><dxrp:PanelContent runat="server">
<table><tr><td><asp:Label ID="Label3" runat="server" Text="Name" /></td><td><dxe:ASPxComboBox ID="cboCardName" runat="server" AutoPostBack="True" Width="250px" /></td></tr>
<tr><td><asp:Label ID="Label1" runat="server" Text="Card No" /></td><td><dxe:ASPxComboBox ID="cboCardNo" runat="server" AutoPostBack="True" Width="250px" /></td></tr>
<tr><td><asp:Label ID="Label4" runat="server" Text="Date" /></td><td><dxe:ASPxDateEdit ID="cboDate" runat="server" EditFormat="Custom" EditFormatString="yyyy/MM/dd" /></td></tr>
<tr style="display:none"><td><asp:Label ID="Label2" runat="server" Text="Date To" /></td><td><dxe:ASPxDateEdit ID="cboDate2" runat="server" EditFormat="Custom" EditFormatString="yyyy/MM/dd" /></td></tr>
<tr><td><asp:Label ID="Label5" runat="server" Text="Time" /></td><td><dxe:ASPxSpinEdit ID="StartHour" runat="server" Number="0" MinValue="0" MaxValue="23" NumberType="Integer" Width="80px" /> <asp:Label ID="Label9" runat="server" Text=":" /> <dxe:ASPxSpinEdit ID="StartMinute" runat="server" Number="0" MinValue="0" MaxValue="59" NumberType="Integer" Width="80px" /></td></tr>
<tr style="display:none"><td><asp:Label ID="Label10" runat="server" Text="Time To" /></td><td><dxe:ASPxSpinEdit ID="StartHour2" runat="server" Number="0" MinValue="0" MaxValue="23" NumberType="Integer" Width="80px" /> <asp:Label ID="Label11" runat="server" Text=":" /> <dxe:ASPxSpinEdit ID="StartMinute2" runat="server" Number="0" MinValue="0" MaxValue="59" NumberType="Integer" Width="80px" /></td></tr>
<tr><td><asp:Label ID="Label6" runat="server" Text="Transaction" /></td><td><dxe:ASPxComboBox ID="cboTransaction" runat="server" Width="250px" /></td></tr>
<tr><td><asp:Label ID="Label7" runat="server" Text="Reason" /></td><td><dxe:ASPxComboBox ID="cboReason" runat="server" Width="250px" /></td></tr>
<tr><td><asp:Label ID="Label8" runat="server" Text="Remark" /></td><td><asp:TextBox ID="txtRemark" runat="server" Width="300px" /></td></tr></table>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxe:ASPxButton ID="BtnEdit" runat="server" Text="Save" /> <dxe:ASPxButton ID="ASPxButton1" runat="server" Text="Cancel" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</asp:Content>
