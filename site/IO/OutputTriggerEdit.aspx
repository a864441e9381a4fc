<%@ Page Language="C#" AutoEventWireup="false" Inherits="OutputTriggerEdit" MasterPageFile="~/MasterPage.master" Title="Output Trigger Group" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<asp:Label ID="Label2" runat="server" Text="Output Trigger Group" Font-Bold="True" /><br />
<asp:Label ID="lblMessage" runat="server" Text="" ForeColor="Red" />
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" Width="100%" HeaderText="Group Detail"><PanelCollection><dxrp:PanelContent runat="server">
  <table>
    <tr><td><asp:Label ID="Label1" runat="server" Text="Group No : " /></td><td><dxe:ASPxSpinEdit ID="txtTimeSetNo" runat="server" MinValue="1" MaxValue="99" NumberType="Integer" Width="80px" /></td></tr>
    <tr><td><asp:Label ID="Label3" runat="server" Text="Description : " /></td><td><asp:TextBox ID="txtDesc" runat="server" MaxLength="100" /></td></tr>
  </table>
  <table><tr><td valign="top">
    <table>
      <tr><td><asp:Label ID="Label4" runat="server" Text="Output Point No." /></td><td><asp:Label ID="Label5" runat="server" Text="Active" /></td></tr>
      <tr><td><asp:Label ID="Label7" runat="server" Text="1" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox1" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label8" runat="server" Text="2" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox2" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label9" runat="server" Text="3" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox3" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label10" runat="server" Text="4" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox4" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label13" runat="server" Text="5" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox5" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label14" runat="server" Text="6" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox6" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label15" runat="server" Text="7" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox7" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label6" runat="server" Text="8" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox8" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label17" runat="server" Text="9" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox9" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label18" runat="server" Text="10" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox10" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label19" runat="server" Text="11" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox11" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label20" runat="server" Text="12" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox12" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label21" runat="server" Text="13" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox13" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label22" runat="server" Text="14" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox14" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label23" runat="server" Text="15" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox15" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label24" runat="server" Text="16" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox16" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label25" runat="server" Text="17" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox17" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label26" runat="server" Text="18" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox18" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label27" runat="server" Text="19" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox19" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label28" runat="server" Text="20" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox20" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label29" runat="server" Text="21" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox21" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label30" runat="server" Text="22" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox22" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label31" runat="server" Text="23" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox23" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label32" runat="server" Text="24" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox24" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label33" runat="server" Text="25" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox25" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label34" runat="server" Text="26" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox26" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label35" runat="server" Text="27" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox27" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label36" runat="server" Text="28" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox28" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label37" runat="server" Text="29" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox29" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label38" runat="server" Text="30" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox30" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label39" runat="server" Text="31" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox31" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label40" runat="server" Text="32" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox32" runat="server" /></td></tr>
    </table>
  </td><td valign="top">
    <table>
      <tr><td><asp:Label ID="Label11" runat="server" Text="Output Point No." /></td><td><asp:Label ID="Label12" runat="server" Text="Active" /></td></tr>
      <tr><td><asp:Label ID="Label41" runat="server" Text="33" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox33" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label42" runat="server" Text="34" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox34" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label43" runat="server" Text="35" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox35" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label44" runat="server" Text="36" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox36" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label45" runat="server" Text="37" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox37" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label46" runat="server" Text="38" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox38" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label47" runat="server" Text="39" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox39" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label48" runat="server" Text="40" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox40" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label49" runat="server" Text="41" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox41" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label50" runat="server" Text="42" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox42" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label51" runat="server" Text="43" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox43" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label52" runat="server" Text="44" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox44" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label53" runat="server" Text="45" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox45" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label54" runat="server" Text="46" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox46" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label55" runat="server" Text="47" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox47" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label56" runat="server" Text="48" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox48" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label57" runat="server" Text="49" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox49" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label58" runat="server" Text="50" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox50" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label59" runat="server" Text="51" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox51" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label60" runat="server" Text="52" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox52" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label61" runat="server" Text="53" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox53" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label62" runat="server" Text="54" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox54" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label63" runat="server" Text="55" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox55" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label64" runat="server" Text="56" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox56" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label65" runat="server" Text="57" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox57" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label66" runat="server" Text="58" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox58" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label67" runat="server" Text="59" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox59" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label68" runat="server" Text="60" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox60" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label69" runat="server" Text="61" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox61" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label70" runat="server" Text="62" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox62" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label71" runat="server" Text="63" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox63" runat="server" /></td></tr>
      <tr><td><asp:Label ID="Label72" runat="server" Text="64" /></td><td><dxe:ASPxCheckBox ID="ASPxCheckBox64" runat="server" /></td></tr>
    </table>
  </td></tr></table>
  <dxe:ASPxButton ID="BtnEdit" runat="server" Text="Save" />
  <dxe:ASPxButton ID="btnCancel" runat="server" Text="Cancel" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxpc:ASPxPopupControl ID="Popup" runat="server" ClientInstanceName="Popup" HeaderText="System" Modal="True" PopupHorizontalAlign="WindowCenter" PopupVerticalAlign="WindowCenter"><ContentCollection><dxpc:PopupControlContentControl runat="server">
  <asp:Panel ID="Panel1" runat="server">
    <asp:Label ID="Label16" runat="server" Text="Data saved. Download to the controller?" />
    <dxe:ASPxButton ID="ASPxButton2" runat="server" Text="OK" />
    <dxe:ASPxButton ID="ASPxButton3" runat="server" Text="Cancel" />
  </asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
</asp:Content>
