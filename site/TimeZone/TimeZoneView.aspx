<%@ Page Language="C#" AutoEventWireup="false" Inherits="TimeZoneView" MasterPageFile="~/MasterPage.master" Title="Time Zone" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxCallbackPanel" TagPrefix="dxcp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxMenu" TagPrefix="dxm" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView" TagPrefix="dxwgv" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxGridView.Export" TagPrefix="dxwgve" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanelBody" runat="server" Width="100%" HeaderText="Time Zone"><PanelCollection><dxrp:PanelContent runat="server">
  <asp:Label ID="lblError" runat="server" Text="" />
  <dxe:ASPxButton ID="buttonAdd" runat="server" Text="Add" />
  <dxe:ASPxButton ID="buttonEdit" runat="server" Text="Edit" />
  <dxe:ASPxButton ID="buttonDelete" runat="server" Text="Delete" />
  <dxe:ASPxButton ID="buttonBack" runat="server" Text="Back" AutoPostBack="False"><ClientSideEvents Click="function(s,e){window.location='../Main.aspx';}" /></dxe:ASPxButton>
  <dxm:ASPxMenu ID="MenuPrint" runat="server"><Items><dxm:MenuItem Text="Print" NavigateUrl="javascript:window.print();" /></Items></dxm:ASPxMenu>
  <dxe:ASPxButton ID="ButtonExpPdf" runat="server" Text="PDF" />
  <dxe:ASPxButton ID="buttonExpXls" runat="server" Text="XLS" />
  <dxwgv:ASPxGridView ID="DataGrid" runat="server" KeyFieldName="TZNo" AutoGenerateColumns="False" Width="100%" ClientInstanceName="DataGrid"><Columns><dxwgv:GridViewDataTextColumn FieldName="TZNo" Caption="TZ No" VisibleIndex="1" /><dxwgv:GridViewDataTextColumn FieldName="Descr" Caption="Description" VisibleIndex="2" /><dxwgv:GridViewDataTextColumn FieldName="MON" Caption="Mon" VisibleIndex="3" /><dxwgv:GridViewDataTextColumn FieldName="TUE" Caption="Tue" VisibleIndex="4" /><dxwgv:GridViewDataTextColumn FieldName="WED" Caption="Wed" VisibleIndex="5" /><dxwgv:GridViewDataTextColumn FieldName="THU" Caption="Thu" VisibleIndex="6" /><dxwgv:GridViewDataTextColumn FieldName="FRI" Caption="Fri" VisibleIndex="7" /><dxwgv:GridViewDataTextColumn FieldName="SAT" Caption="Sat" VisibleIndex="8" /><dxwgv:GridViewDataTextColumn FieldName="SUN" Caption="Sun" VisibleIndex="9" /><dxwgv:GridViewDataTextColumn FieldName="TimeZone_01" Caption="Holiday" VisibleIndex="10" /></Columns><SettingsBehavior AllowFocusedRow="True" /><ClientSideEvents FocusedRowChanged="function(s,e){ASPxCallbackPanel1.PerformCallback('');}" /></dxwgv:ASPxGridView>
  <dxcp:ASPxCallbackPanel ID="ASPxCallbackPanel1" runat="server" ClientInstanceName="ASPxCallbackPanel1"><PanelCollection><dxrp:PanelContent runat="server">
    <asp:Label ID="Label13" runat="server" Text="TZ No :" /><br />
    <asp:Label ID="Label4" runat="server" Text="Day" />
    <asp:Label ID="Label3" runat="server" Text="Time Set" />
    <asp:Label ID="Label5" runat="server" Text="Intervals" />
    <asp:Label ID="Label6" runat="server" Text="Monday" />
    <asp:Label ID="lbl1" runat="server" Text="" />
    <asp:Label ID="lbl1_1" runat="server" Text="" />
    <asp:Label ID="lbl1_2" runat="server" Text="" />
    <asp:Label ID="lbl1_3" runat="server" Text="" /><br />
    <asp:Label ID="Label7" runat="server" Text="Tuesday" />
    <asp:Label ID="lbl2" runat="server" Text="" />
    <asp:Label ID="lbl2_1" runat="server" Text="" />
    <asp:Label ID="lbl2_2" runat="server" Text="" />
    <asp:Label ID="lbl2_3" runat="server" Text="" /><br />
    <asp:Label ID="Label8" runat="server" Text="Wednesday" />
    <asp:Label ID="lbl3" runat="server" Text="" />
    <asp:Label ID="lbl3_1" runat="server" Text="" />
    <asp:Label ID="lbl3_2" runat="server" Text="" />
    <asp:Label ID="lbl3_3" runat="server" Text="" /><br />
    <asp:Label ID="Label9" runat="server" Text="Thursday" />
    <asp:Label ID="lbl4" runat="server" Text="" />
    <asp:Label ID="lbl4_1" runat="server" Text="" />
    <asp:Label ID="lbl4_2" runat="server" Text="" />
    <asp:Label ID="lbl4_3" runat="server" Text="" /><br />
    <asp:Label ID="Label10" runat="server" Text="Friday" />
    <asp:Label ID="lbl5" runat="server" Text="" />
    <asp:Label ID="lbl5_1" runat="server" Text="" />
    <asp:Label ID="lbl5_2" runat="server" Text="" />
    <asp:Label ID="lbl5_3" runat="server" Text="" /><br />
    <asp:Label ID="Label11" runat="server" Text="Saturday" />
    <asp:Label ID="lbl6" runat="server" Text="" />
    <asp:Label ID="lbl6_1" runat="server" Text="" />
    <asp:Label ID="lbl6_2" runat="server" Text="" />
    <asp:Label ID="lbl6_3" runat="server" Text="" /><br />
    <asp:Label ID="Label12" runat="server" Text="Sunday" />
    <asp:Label ID="lbl7" runat="server" Text="" />
    <asp:Label ID="lbl7_1" runat="server" Text="" />
    <asp:Label ID="lbl7_2" runat="server" Text="" />
    <asp:Label ID="lbl7_3" runat="server" Text="" /><br />
  </dxrp:PanelContent></PanelCollection></dxcp:ASPxCallbackPanel>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<dxpc:ASPxPopupControl ID="Popup" runat="server" ClientInstanceName="Popup" HeaderText="Delete" Modal="True" PopupHorizontalAlign="WindowCenter" PopupVerticalAlign="WindowCenter"><ContentCollection><dxpc:PopupControlContentControl runat="server">
  <asp:Panel ID="Panel1" runat="server">
    <asp:Label ID="Label1" runat="server" Text="Delete the selected time zone?" />
    <dxe:ASPxButton ID="ASPxButton1" runat="server" Text="OK" />
    <dxe:ASPxButton ID="ASPxButton2" runat="server" Text="Cancel" AutoPostBack="False"><ClientSideEvents Click="function(s,e){Popup.Hide();}" /></dxe:ASPxButton>
  </asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
<dxwgve:ASPxGridViewExporter ID="ExpGrid" runat="server" GridViewID="DataGrid" />
</asp:Content>
