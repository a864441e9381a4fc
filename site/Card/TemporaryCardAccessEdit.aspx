<%@ Page Language="C#" AutoEventWireup="false" Inherits="TemporaryCardAccessEdit" MasterPageFile="~/MasterPage.master" Title="Temporary Access Level" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanelBody" runat="server" HeaderText="Temporary Access Level" Width="100%"><PanelCollection><dxrp:PanelContent ID="PanelContent1" runat="server">
<asp:Label ID="lblMessage" runat="server" Text="" ForeColor="Red" />
<table>
<tr><td><asp:Label ID="lblCardNo" runat="server" Text="Staff Card No :" /></td><td><asp:TextBox ID="txtOriCardNo" runat="server" MaxLength="10" /> <dxe:ASPxImage ID="ASPxImage2" runat="server" ImageUrl="~/webimage/nophoto.jpg" Width="16px" Height="16px" AlternateText="Look up" ToolTip="Look up the staff card" onclick="ASPxPopupControl1.Show();" /> <dxe:ASPxHyperLink ID="ASPxHyperLink1" runat="server" Text="Look up" NavigateUrl="javascript:ASPxPopupControl1.Show();" /></td></tr>
<tr><td><asp:Label ID="Label1" runat="server" Text="Staff Name :" /></td><td><asp:TextBox ID="txtName" runat="server" /></td></tr>
<tr><td><asp:Label ID="Label2" runat="server" Text="Department :" /></td><td><asp:TextBox ID="txtDepartment" runat="server" /></td></tr>
<tr><td><asp:Label ID="Label3" runat="server" Text="ID / Passport No :" /></td><td><asp:TextBox ID="txtIC" runat="server" /></td></tr>
<tr><td><asp:Label ID="Label9" runat="server" Text="Current Access Level :" /></td><td><asp:DropDownList ID="cboOriAccessLevel" runat="server"/></td></tr>
<tr><td><asp:Label ID="Label4" runat="server" Text="Temporary Access Level :" /></td><td><dxe:ASPxComboBox ID="cboTempAccessLevel" runat="server" /></td></tr>
<tr><td><asp:Label ID="Label5" runat="server" Text="Expiry Date :" /></td><td><dxe:ASPxDateEdit ID="cboExpiredDate" runat="server" /></td></tr>
<tr><td><asp:Label ID="Label7" runat="server" Text="Expiry Time :" /></td><td><asp:DropDownList ID="txtHour" runat="server" /> : <asp:DropDownList ID="txtMinute" runat="server" /> <asp:DropDownList ID="txtTimeShift" runat="server"><asp:ListItem Text="AM" Value="AM" /><asp:ListItem Text="PM" Value="PM" /></asp:DropDownList></td></tr>
<tr><td><asp:Label ID="Label8" runat="server" Text="Validation Period :" /></td><td><asp:DropDownList ID="txtValidationPeriod" runat="server" AutoPostBack="True" /></td></tr>
<tr><td><asp:Label ID="Label6" runat="server" Text="Remark :" /></td><td><asp:TextBox ID="txtRemark" runat="server" /></td></tr>
</table>
<dxe:ASPxButton ID="BtnAdd" runat="server" Text="Save" />
<dxe:ASPxButton ID="BtnCancel" runat="server" Text="Cancel" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxpc:ASPxPopupControl ID="ASPxPopupControl1" runat="server" ClientInstanceName="ASPxPopupControl1" HeaderText="Staff Card Lookup" Width="700px"><ContentCollection><dxpc:PopupControlContentControl runat="server">
<asp:Panel ID="Panel2" runat="server">
<asp:Label ID="lblmessage2" runat="server" Text="" ForeColor="Red" /><br />
<dxe:ASPxLabel ID="lblLookupInfo" runat="server" Text="Select the staff record, then click OK." /><br />
<asp:Label ID="Label48" runat="server" Text="Available records" />
<dxwgv:ASPxGridView ID="DataGridClient" runat="server" ClientInstanceName="DataGridClient" KeyFieldName="CardNo" AutoGenerateColumns="False" Width="100%"><Columns>
<dxwgv:GridViewDataTextColumn FieldName="CardNo" Caption="Card No" VisibleIndex="0" />
<dxwgv:GridViewDataTextColumn FieldName="Name" Caption="Name" VisibleIndex="1" />
<dxwgv:GridViewDataTextColumn FieldName="DepartmentDescription" Caption="Department" VisibleIndex="2" />
<dxwgv:GridViewDataTextColumn FieldName="AccessLevel" Caption="Access Level" VisibleIndex="3" />
<dxwgv:GridViewDataTextColumn FieldName="Region" Caption="Staff No" VisibleIndex="4" />
</Columns><SettingsBehavior AllowFocusedRow="True" /><SettingsPager PageSize="10" /></dxwgv:ASPxGridView>
<dxe:ASPxButton ID="btnLUOk" runat="server" Text="OK" />
<dxe:ASPxButton ID="btnLUClose" runat="server" Text="Close" AutoPostBack="False" UseSubmitBehavior="False"><ClientSideEvents Click="function(s, e) { ASPxPopupControl1.Hide(); }" /></dxe:ASPxButton>
</asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
<dxpc:ASPxPopupControl ID="Popup" runat="server" ClientInstanceName="Popup" HeaderText="System" Modal="True"><ContentCollection><dxpc:PopupControlContentControl runat="server">
<asp:Panel ID="Panel1" runat="server">
<asp:Label ID="Label15" runat="server" Text="Data saved. Download the temporary access level to the controllers?" /><br />
<dxe:ASPxButton ID="btnOKOK" runat="server" Text="Yes" />
<dxe:ASPxButton ID="btnCCC" runat="server" Text="No" />
</asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
</asp:Content>
