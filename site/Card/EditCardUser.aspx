<%@ Page Language="C#" AutoEventWireup="false" Inherits="EditCardUser" MasterPageFile="~/MasterPage.master" Title="Card User" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxCallbackPanel" TagPrefix="dxcp" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanelBody" runat="server" HeaderText="Card User Detail" Width="100%"><PanelCollection><dxrp:PanelContent runat="server">
<asp:Label ID="lblMessage" runat="server" Text="" ForeColor="Red" />
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" HeaderText="Card" Width="100%"><PanelCollection><dxrp:PanelContent runat="server">
<table>
<tr><td colspan="4"><dxe:ASPxImage ID="Image1" runat="server" ClientInstanceName="Image" ImageUrl="~/webimage/nophoto.jpg" Width="120px" Height="150px" />
<asp:FileUpload ID="FileUpload1" runat="server" onchange="LoadImage();" />
<dxe:ASPxImage ID="ASPxImage1" runat="server" ImageUrl="~/webimage/nophoto.jpg" AlternateText="Webcam" ToolTip="Take a photo with the webcam" Width="24px" Height="24px"><ClientSideEvents Click="function(s, e) { PopUpWebCam.Show(); }" /></dxe:ASPxImage>
<asp:HiddenField ID="ImageData" runat="server" /></td></tr>
<tr><td><asp:Label ID="lblUserID" runat="server" Text="User ID :" Visible="False" /></td><td><asp:TextBox ID="txtUserID" runat="server" Visible="False" /></td></tr>
<tr><td><asp:Label ID="lblCardNo" runat="server" Text="Card No :" /></td><td><asp:TextBox ID="TxtCardNo" runat="server" MaxLength="10" /> <asp:Label ID="lblto" runat="server" Text="to" Visible="False" /></td>
<td><asp:Label ID="lblEndCard" runat="server" Text="End Card No :" /></td><td><asp:TextBox ID="txtCardNo2" runat="server" MaxLength="10" /></td></tr>
<tr><td><asp:Label ID="Label3" runat="server" Text="Name :" /></td><td><asp:TextBox ID="TxtName" runat="server" /></td>
<td><asp:Label ID="Label4" runat="server" Text="PIN No :" /></td><td><asp:TextBox ID="TxtCardPinNo" runat="server" Text="0000" /></td></tr>
<tr><td><asp:Label ID="Label5" runat="server" Text="Access Level :" /></td><td><asp:DropDownList ID="cboAccessLevel" runat="server" /></td>
<td><asp:Label ID="lblFingerprintMode" runat="server" Text="Fingerprint Mode :" /></td><td><asp:DropDownList ID="cboFingerPrintMode" runat="server"><asp:ListItem Text="Card" Value="0" /><asp:ListItem Text="Fingerprint" Value="1" /><asp:ListItem Text="Card or Fingerprint" Value="2" /><asp:ListItem Text="Card and Fingerprint" Value="3" /></asp:DropDownList></td></tr>
<tr><td><asp:Label ID="Label7" runat="server" Text="Lift Access Level :" /></td><td><asp:DropDownList ID="cboLiftAccess" runat="server" /></td>
<td><asp:Label ID="Label20" runat="server" Text="Rack Access Level :" /></td><td><asp:DropDownList ID="cboRackAccessLevel" runat="server" /></td></tr>
<tr><td><asp:Label ID="Label18" runat="server" Text="Bypass Antipassback :" /></td><td><asp:CheckBox ID="chkBypassAP" runat="server" Text="Yes" /></td>
<td><asp:Label ID="Label6" runat="server" Text="Alarm Card :" /></td><td><asp:CheckBox ID="ChkAlarmCard" runat="server" Text="Yes" /></td></tr>
<tr><td><asp:Label ID="Label17" runat="server" Text="Guard Tour :" /></td><td><asp:CheckBox ID="chkGuardTour" runat="server" Text="Yes" /></td>
<td><asp:Label ID="lblDualCardGroup" runat="server" Text="Dual Card Group :" /></td><td><asp:DropDownList ID="cboDualCardGroup" runat="server" /></td></tr>
<tr><td><asp:Label ID="lblCardStatus" runat="server" Text="Card Status :" /></td><td><asp:CheckBox ID="chkActive" runat="server" Text="Active" /></td>
<td></td><td><dxe:ASPxCheckBox ID="chkNonExpired" runat="server" Text="Non Expired" /></td></tr>
<tr><td><asp:Label ID="Label2" runat="server" Text="Expiry Date :" /></td><td colspan="3"><asp:DropDownList ID="txtDay" runat="server" /> <asp:DropDownList ID="txtMonth" runat="server" /> <asp:DropDownList ID="txtYear" runat="server" /></td></tr>
<tr><td><asp:Label ID="Label19" runat="server" Text="Expiry Time :" /></td><td colspan="3"><asp:DropDownList ID="txtHour" runat="server" /> : <asp:DropDownList ID="txtMinute" runat="server" /> <asp:DropDownList ID="txtTimeShift" runat="server"><asp:ListItem Text="AM" Value="AM" /><asp:ListItem Text="PM" Value="PM" /></asp:DropDownList></td></tr>
<tr><td><asp:Label ID="Label8" runat="server" Text="Vehicle No :" /></td><td><asp:TextBox ID="TxtVehicleNo" runat="server" /></td>
<td><asp:Label ID="Label10" runat="server" Text="Status :" /></td><td><asp:TextBox ID="TxtStatus" runat="server" /></td></tr>
<tr><td><asp:Label ID="Label9" runat="server" Text="Unit No :" /></td><td><asp:TextBox ID="TxtUnitNo" runat="server" /></td>
<td><asp:Label ID="Label11" runat="server" Text="Parking :" /></td><td><asp:TextBox ID="TxtParking" runat="server" /></td></tr>
<tr><td><asp:Label ID="Label12" runat="server" Text="Company :" /></td><td><asp:TextBox ID="TxtCompany" runat="server" /></td>
<td><asp:Label ID="Label13" runat="server" Text="IC No :" /></td><td><asp:TextBox ID="TxtIc" runat="server" /></td></tr>
<tr><td><asp:Label ID="Label1" runat="server" Text="Staff No :" /></td><td><asp:TextBox ID="txtStaffNo" runat="server" /></td>
<td><asp:Label ID="Label16" runat="server" Text="Position :" /></td><td><asp:TextBox ID="txtPosition" runat="server" /></td></tr>
<tr><td><asp:Label ID="lblDept" runat="server" Text="Department :" /></td><td><dxe:ASPxComboBox ID="cboDepartment" runat="server" /><asp:TextBox ID="txtDept" runat="server" Visible="False" /></td>
<td><asp:Label ID="lblTel" runat="server" Text="Tel No :" /></td><td><asp:TextBox ID="txtTel" runat="server" /></td></tr>
<tr><td><asp:Label ID="lblHp" runat="server" Text="HP No :" /></td><td><asp:TextBox ID="txtHp" runat="server" /></td>
<td><asp:Label ID="lblEmail" runat="server" Text="Email :" /></td><td><asp:TextBox ID="txtEmail" runat="server" /></td></tr>
<tr><td><asp:Label ID="lblAddress" runat="server" Text="Address :" /></td><td><asp:TextBox ID="txtAddress" runat="server" /></td>
<td><asp:Label ID="Label14" runat="server" Text="Remark :" /></td><td><asp:TextBox ID="TxtRemark" runat="server" /></td></tr>
</table>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel2" runat="server" HeaderText="Work Time Mode" Width="100%"><PanelCollection><dxrp:PanelContent runat="server">
<dxcp:ASPxCallbackPanel ID="ASPxCallbackPanel1" runat="server" ClientInstanceName="ASPxCallbackPanel1"><PanelCollection><dxrp:PanelContent runat="server">
<table><tr><td><dxe:ASPxRadioButton ID="rb1" runat="server" GroupName="WorkTime" Text="System Mode" Checked="True"><ClientSideEvents CheckedChanged="function(s, e) { ASPxCallbackPanel1.PerformCallback('1'); }" /></dxe:ASPxRadioButton></td><td><dxe:ASPxComboBox ID="cboSystem" runat="server" /></td></tr>
<tr><td><dxe:ASPxRadioButton ID="rb2" runat="server" GroupName="WorkTime" Text="Duty Schedule"><ClientSideEvents CheckedChanged="function(s, e) { ASPxCallbackPanel1.PerformCallback('2'); }" /></dxe:ASPxRadioButton></td><td><dxe:ASPxComboBox ID="cboDuty" runat="server" Enabled="False" /></td></tr></table>
</dxrp:PanelContent></PanelCollection></dxcp:ASPxCallbackPanel>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxe:ASPxButton ID="BtnAdd" runat="server" Text="Save" />
<dxe:ASPxButton ID="BtnCancel" runat="server" Text="Cancel" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxpc:ASPxPopupControl ID="Popup" runat="server" ClientInstanceName="Popup" HeaderText="System" Modal="True"><ContentCollection><dxpc:PopupControlContentControl runat="server">
<asp:Panel ID="Panel1" runat="server">
<asp:Label ID="Label15" runat="server" Text="Data saved. Download the card to the controllers?" /><br />
<dxe:ASPxButton ID="ASPxButton2" runat="server" Text="Yes" />
<dxe:ASPxButton ID="ASPxButton3" runat="server" Text="No" />
</asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
<dxpc:ASPxPopupControl ID="PopUpWebCam" runat="server" ClientInstanceName="PopUpWebCam" HeaderText="Webcam"><ContentCollection><dxpc:PopupControlContentControl runat="server">
<p>Take the photo with the webcam; it is sent with the card when saved.</p>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
</asp:Content>
