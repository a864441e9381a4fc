<%@ Page Language="C#" AutoEventWireup="false" Inherits="EditVisitor" MasterPageFile="~/MasterPage.master" Title="Visitor" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxTabControl" TagPrefix="dxtc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxClasses" TagPrefix="dxw" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanelBody" runat="server" HeaderText="Visitor Detail" Width="100%"><PanelCollection><dxrp:PanelContent runat="server">
<asp:Label ID="lblMessage" runat="server" Text="" ForeColor="Red" />
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" HeaderText="Visitor" Width="100%"><PanelCollection><dxrp:PanelContent runat="server">
<asp:Image ID="Image1" runat="server" ImageUrl="~/webimage/nophoto.jpg" Width="120px" Height="150px" />
<asp:FileUpload ID="FileUpload1" runat="server" />
<asp:HiddenField ID="hiddenfileupload" runat="server" />
<dxe:ASPxButton ID="btnReadMyKad" runat="server" Text="Read MyKad" AutoPostBack="False" UseSubmitBehavior="False"><ClientSideEvents Click="function(s, e) { popup2.Show(); }" /></dxe:ASPxButton>
<dxe:ASPxButton ID="ASPxButton6" runat="server" Text="Close" Visible="False" AutoPostBack="False" UseSubmitBehavior="False" />
<dxtc:ASPxPageControl ID="ASPxPageControl1" runat="server" ActiveTabIndex="0" Width="100%"><TabPages>
<dxtc:TabPage Text="Visitor"><ContentCollection><dxw:ContentControl runat="server">
<asp:Panel ID="Panel2" runat="server"><table>
<tr><td><asp:Label ID="Label1" runat="server" Text="Card No :" /></td><td><asp:TextBox ID="txtCardNo" runat="server" MaxLength="10" /></td></tr>
<tr><td><asp:Label ID="Label3" runat="server" Text="Name :" /></td><td><asp:TextBox ID="txtName" runat="server" /></td></tr>
<tr><td><asp:Label ID="Label9" runat="server" Text="ID No :" /></td><td><asp:TextBox ID="txtIDNO" runat="server" /></td></tr>
<tr><td><asp:Label ID="Label10" runat="server" Text="Company :" /></td><td><asp:TextBox ID="txtCompany" runat="server" /></td></tr>
<tr><td><asp:Label ID="Label18" runat="server" Text="Purpose of Visit :" /></td><td><asp:TextBox ID="txtVisitPurpose" runat="server" /></td></tr>
<tr><td><asp:Label ID="Label4" runat="server" Text="PIN No :" /></td><td><asp:TextBox ID="txtCardPinNo" runat="server" Text="0000" /></td></tr>
<tr><td><asp:Label ID="Label8" runat="server" Text="Access Level :" /></td><td><asp:DropDownList ID="txtAccessLevel" runat="server" /></td></tr>
<tr><td><asp:Label ID="lblLiftAccessLevel" runat="server" Text="Lift Access Level :" /></td><td><asp:DropDownList ID="txtLiftAccessLevel" runat="server" /></td></tr>
<tr><td><asp:Label ID="Label5" runat="server" Text="Expiry Date :" /></td><td><asp:DropDownList ID="txtDay" runat="server" /> <asp:DropDownList ID="txtMonth" runat="server" /> <asp:DropDownList ID="txtYear" runat="server" /></td></tr>
<tr><td><asp:Label ID="Label6" runat="server" Text="Expiry Time :" /></td><td><asp:DropDownList ID="txtHour" runat="server" /> : <asp:DropDownList ID="txtMinute" runat="server" /> <asp:DropDownList ID="txtTimeShift" runat="server"><asp:ListItem Text="AM" Value="AM" /><asp:ListItem Text="PM" Value="PM" /></asp:DropDownList></td></tr>
<tr><td><asp:Label ID="Label7" runat="server" Text="Validation Period :" /></td><td><asp:DropDownList ID="txtValidationPeriod" runat="server" AutoPostBack="True"><asp:ListItem Text="15 Minutes" /><asp:ListItem Text="30 Minutes" /><asp:ListItem Text="1 Hour" /><asp:ListItem Text="2 Hours" /><asp:ListItem Text="3 Hours" /><asp:ListItem Text="12 Hours" /><asp:ListItem Text="1 Day" /><asp:ListItem Text="7 Days" /></asp:DropDownList>
<asp:LinkButton ID="LinkButton1" runat="server" Text="Photo from MyKad" OnClientClick="popup2.Show(); return false;" /></td></tr>
</table></asp:Panel>
</dxw:ContentControl></ContentCollection></dxtc:TabPage>
<dxtc:TabPage Text="Contact"><ContentCollection><dxw:ContentControl runat="server">
<asp:Panel ID="Panel3" runat="server"><table>
<tr><td><asp:Label ID="Label11" runat="server" Text="Title :" /></td><td><asp:TextBox ID="txtTitle" runat="server" /></td></tr>
<tr><td><asp:Label ID="Label12" runat="server" Text="Email :" /></td><td><asp:TextBox ID="txtEmail" runat="server" /></td></tr>
<tr><td><asp:Label ID="Label13" runat="server" Text="Contact No :" /></td><td><asp:TextBox ID="txtContactNo" runat="server" /></td></tr>
<tr><td><asp:Label ID="Label14" runat="server" Text="Fax No :" /></td><td><asp:TextBox ID="txtFaxNo" runat="server" /></td></tr>
<tr><td><asp:Label ID="Label15" runat="server" Text="Host Name :" /></td><td><asp:TextBox ID="txtHostName" runat="server" /></td></tr>
<tr><td><asp:Label ID="Label16" runat="server" Text="Host Card No :" /></td><td><asp:TextBox ID="txtHostCardNo" runat="server" /></td></tr>
</table></asp:Panel>
</dxw:ContentControl></ContentCollection></dxtc:TabPage>
</TabPages></dxtc:ASPxPageControl>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxe:ASPxButton ID="BtnEdit" runat="server" Text="Save" />
<dxe:ASPxButton ID="ASPxButton1" runat="server" Text="Back" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxpc:ASPxPopupControl ID="Popup" runat="server" ClientInstanceName="Popup" HeaderText="System" Modal="True"><ContentCollection><dxpc:PopupControlContentControl runat="server">
<asp:Panel ID="Panel1" runat="server">
<asp:Label ID="Label17" runat="server" Text="Data saved. Download the visitor card to the controllers?" /><br />
<dxe:ASPxButton ID="ASPxButton2" runat="server" Text="Yes" />
<dxe:ASPxButton ID="ASPxButton3" runat="server" Text="No" />
</asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
<dxpc:ASPxPopupControl ID="popup2" runat="server" ClientInstanceName="popup2" HeaderText="MyKad"><ContentCollection><dxpc:PopupControlContentControl runat="server">
<asp:Panel ID="Panel4" runat="server">
<p>Insert the MyKad in the reader on this workstation.</p>
<dxe:ASPxButton ID="ASPxButton4" runat="server" Text="OK" AutoPostBack="False" UseSubmitBehavior="False"><ClientSideEvents Click="function(s, e) { popup2.Hide(); }" /></dxe:ASPxButton>
<dxe:ASPxButton ID="ASPxButton5" runat="server" Text="Cancel" AutoPostBack="False" UseSubmitBehavior="False"><ClientSideEvents Click="function(s, e) { popup2.Hide(); }" /></dxe:ASPxButton>
</asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
</asp:Content>
