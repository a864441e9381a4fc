<%@ Page Language="C#" AutoEventWireup="false" Inherits="CameraView" MasterPageFile="~/MasterPage.master" Title="Camera" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<script type="text/javascript">
// Opens the camera editor window; the server calls it (from VBScript in the browsers that run it).
function ViewHtml2(url, modal) { window.open(url, 'CameraEdit2', 'width=520,height=320,resizable=yes,status=no,toolbar=no,menubar=no,location=no'); }
</script>
<asp:Label ID="Label2" runat="server" Text="Camera" Font-Bold="True" /><br />
<asp:Label ID="lblError" runat="server" Text="" ForeColor="Red" /><br />
<dxe:ASPxButton ID="BtnAdd" runat="server" Text="Add" />
<dxe:ASPxButton ID="BtnEdit" runat="server" Text="Edit" />
<dxe:ASPxButton ID="btnRefresh" runat="server" Text="Refresh" />
<dxe:ASPxButton ID="BtnDelete" runat="server" Text="Delete" />
<dxwgv:ASPxGridView ID="DataGrid" runat="server" AutoGenerateColumns="False" Width="100%" ClientInstanceName="DataGrid"><Columns>
  <dxwgv:GridViewDataTextColumn FieldName="No" Caption="No" VisibleIndex="0" UnboundType="String" />
  <dxwgv:GridViewDataTextColumn FieldName="Table16_01" Caption="Camera Server" VisibleIndex="1" />
  <dxwgv:GridViewDataTextColumn FieldName="Table16_02" Caption="Camera Name" VisibleIndex="2" />
  <dxwgv:GridViewDataTextColumn FieldName="Table16_03" Caption="Camera ID" VisibleIndex="3" />
</Columns><SettingsBehavior AllowFocusedRow="True" /></dxwgv:ASPxGridView>
<dxpc:ASPxPopupControl ID="Popup" runat="server" ClientInstanceName="Popup" HeaderText="Delete" Modal="True" PopupHorizontalAlign="WindowCenter" PopupVerticalAlign="WindowCenter"><ContentCollection><dxpc:PopupControlContentControl runat="server">
  <asp:Panel ID="Panel1" runat="server">
    <asp:Label ID="Label1" runat="server" Text="Delete this camera?" />
    <dxe:ASPxButton ID="ASPxButton1" runat="server" Text="OK" />
    <dxe:ASPxButton ID="ASPxButton2" runat="server" Text="Cancel" AutoPostBack="False"><ClientSideEvents Click="function(s,e){Popup.Hide();}" /></dxe:ASPxButton>
  </asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
<dxpc:ASPxPopupControl ID="PopupControlCamera" runat="server" ClientInstanceName="PopupControlCamera" HeaderText="Camera" Modal="True" PopupHorizontalAlign="WindowCenter" PopupVerticalAlign="WindowCenter"><ContentCollection><dxpc:PopupControlContentControl runat="server">
  <asp:Panel ID="Panel2" runat="server">
    <asp:Label ID="lblMessage" runat="server" Text="" ForeColor="Red" />
    <table>
    <tr><td><asp:Label ID="Label3" runat="server" Text="Camera Server :" /></td><td><dxe:ASPxComboBox ID="cboCamServer" runat="server" /></td></tr>
    <tr><td><asp:Label ID="Label4" runat="server" Text="Camera Name :" /></td><td><dxe:ASPxTextBox ID="txtCameraName" runat="server" MaxLength="100" /></td></tr>
    <tr><td><asp:Label ID="Label5" runat="server" Text="Camera ID :" /></td><td><dxe:ASPxSpinEdit ID="txtCamID" runat="server" NumberType="Integer" MinValue="1" MaxValue="999" /></td></tr>
    </table>
    <dxe:ASPxButton ID="ASPxButton3" runat="server" Text="Save" />
    <dxe:ASPxButton ID="btnCancel" runat="server" Text="Cancel" AutoPostBack="False"><ClientSideEvents Click="function(s,e){PopupControlCamera.Hide();}" /></dxe:ASPxButton>
  </asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
<dxpc:ASPxPopupControl ID="PopupVerint" runat="server" ClientInstanceName="PopupVerint" HeaderText="Camera" Modal="True" PopupHorizontalAlign="WindowCenter" PopupVerticalAlign="WindowCenter"><ContentCollection><dxpc:PopupControlContentControl runat="server">
  <asp:Panel ID="Panel3" runat="server">
    <asp:Label ID="Label6" runat="server" Text="" ForeColor="Red" />
    <table>
    <tr><td><asp:Label ID="Label7" runat="server" Text="Camera Server :" /></td><td><dxe:ASPxComboBox ID="cboCamServerVerint" runat="server" AutoPostBack="True" /></td></tr>
    <tr><td><asp:Label ID="Label8" runat="server" Text="Camera :" /></td><td><dxe:ASPxComboBox ID="cboCamVerint" runat="server" /></td></tr>
    </table>
    <dxe:ASPxButton ID="btnSaveVerintCam" runat="server" Text="Save" />
    <dxe:ASPxButton ID="ASPxButton5" runat="server" Text="Cancel" AutoPostBack="False"><ClientSideEvents Click="function(s,e){PopupVerint.Hide();}" /></dxe:ASPxButton>
  </asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
<dxpc:ASPxPopupControl ID="PopupExacq" runat="server" ClientInstanceName="PopupExacq" HeaderText="Camera" Modal="True" PopupHorizontalAlign="WindowCenter" PopupVerticalAlign="WindowCenter"><ContentCollection><dxpc:PopupControlContentControl runat="server">
  <asp:Panel ID="Panel4" runat="server">
    <asp:Label ID="Label9" runat="server" Text="" ForeColor="Red" />
    <table>
    <tr><td><asp:Label ID="Label10" runat="server" Text="Camera Server :" /></td><td><dxe:ASPxComboBox ID="cboCamServerExacq" runat="server" ClientInstanceName="cboCamServerExacq" />
      <dxe:ASPxButton ID="ASPxButton4" runat="server" Text="Camera List" AutoPostBack="False" /></td></tr>
    <tr><td><asp:Label ID="Label11" runat="server" Text="Camera :" /></td><td><dxe:ASPxComboBox ID="cboCamExacq" runat="server" ClientInstanceName="cboCamExacq" DropDownStyle="DropDown" /></td></tr>
    </table>
    <dxe:ASPxButton ID="btnSaveExac" runat="server" Text="Save" />
    <dxe:ASPxButton ID="ASPxButton6" runat="server" Text="Cancel" AutoPostBack="False"><ClientSideEvents Click="function(s,e){PopupExacq.Hide();}" /></dxe:ASPxButton>
  </asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
</asp:Content>
