<%@ Page Language="C#" AutoEventWireup="false" Inherits="HardwarePara" MasterPageFile="~/MasterPage.master" Title="Reader Bit Configuration" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<asp:ScriptManager ID="ScriptManager1" runat="server" />
<dxrp:ASPxRoundPanel ID="ASPxRoundPanelBody" runat="server" Width="100%" HeaderText="Reader Bit Configuration"><PanelCollection><dxrp:PanelContent runat="server">
<asp:Label ID="Label2" runat="server" Text="Choose the reader mode; its bit parameters are shown below." /><br />
<asp:UpdateProgress ID="UpdateProgress1" runat="server"><ProgressTemplate>Loading...</ProgressTemplate></asp:UpdateProgress>
<asp:UpdatePanel ID="UpdatePanel1" runat="server"><ContentTemplate>
  <asp:Label ID="Label1" runat="server" Text="Mode" />
  <asp:DropDownList ID="cboMode" runat="server" AutoPostBack="True" OnSelectedIndexChanged="DropDownList1_SelectedIndexChanged"><asp:ListItem Value="1">1</asp:ListItem><asp:ListItem Value="2">2</asp:ListItem><asp:ListItem Value="3">3</asp:ListItem><asp:ListItem Value="4">4</asp:ListItem><asp:ListItem Value="5">5</asp:ListItem><asp:ListItem Value="6">6</asp:ListItem><asp:ListItem Value="7">7</asp:ListItem><asp:ListItem Value="8">8</asp:ListItem></asp:DropDownList>
  <table>
    <tr><td><asp:Label ID="Label3" runat="server" Text="Parameter 1" /></td><td><asp:TextBox ID="txt1" runat="server" Width="60px" /></td></tr>
    <tr><td><asp:Label ID="Label4" runat="server" Text="Parameter 2" /></td><td><asp:TextBox ID="txt2" runat="server" Width="60px" /></td></tr>
    <tr><td><asp:Label ID="Label5" runat="server" Text="Parameter 3" /></td><td><asp:TextBox ID="txt3" runat="server" Width="60px" /></td></tr>
    <tr><td><asp:Label ID="Label6" runat="server" Text="Parameter 4" /></td><td><asp:TextBox ID="txt4" runat="server" Width="60px" /></td></tr>
    <tr><td><asp:Label ID="Label7" runat="server" Text="Parameter 5" /></td><td><asp:TextBox ID="txt5" runat="server" Width="60px" /></td></tr>
    <tr><td><asp:Label ID="Label8" runat="server" Text="Parameter 6" /></td><td><asp:TextBox ID="txt6" runat="server" Width="60px" /></td></tr>
    <tr><td><asp:Label ID="Label9" runat="server" Text="Parameter 7" /></td><td><asp:TextBox ID="txt7" runat="server" Width="60px" /></td></tr>
    <tr><td><asp:Label ID="Label10" runat="server" Text="Parameter 8" /></td><td><asp:TextBox ID="txt8" runat="server" Width="60px" /></td></tr>
    <tr><td><asp:Label ID="Label11" runat="server" Text="Parameter 9" /></td><td><asp:TextBox ID="txt9" runat="server" Width="60px" /></td></tr>
    <tr><td><asp:Label ID="Label12" runat="server" Text="Parameter 10" /></td><td><asp:TextBox ID="txt10" runat="server" Width="60px" /></td></tr>
    <tr><td><asp:Label ID="Label13" runat="server" Text="Parameter 11" /></td><td><asp:TextBox ID="txt11" runat="server" Width="60px" /></td></tr>
    <tr><td><asp:Label ID="Label14" runat="server" Text="Parameter 12" /></td><td><asp:TextBox ID="txt12" runat="server" Width="60px" /></td></tr>
    <tr><td><asp:Label ID="Label15" runat="server" Text="Parameter 13" /></td><td><asp:TextBox ID="txt13" runat="server" Width="60px" /></td></tr>
    <tr><td><asp:Label ID="Label16" runat="server" Text="Parameter 14" /></td><td><asp:TextBox ID="txt14" runat="server" Width="60px" /></td></tr>
    <tr><td><asp:Label ID="Label17" runat="server" Text="Parameter 15" /></td><td><asp:TextBox ID="txt15" runat="server" Width="60px" /></td></tr>
    <tr><td><asp:Label ID="Label18" runat="server" Text="Parameter 16" /></td><td><asp:TextBox ID="txt16" runat="server" Width="60px" /></td></tr>
  </table>
  <asp:Button ID="Button1" runat="server" Text="Download" OnClick="Button1_Click" />
  <asp:Button ID="Button2" runat="server" Text="Cancel" OnClick="Button2_Click" />
</ContentTemplate></asp:UpdatePanel>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
</asp:Content>
