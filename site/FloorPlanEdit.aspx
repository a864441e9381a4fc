<%@ Page Language="C#" AutoEventWireup="false" Inherits="vs.ASP._3.FloorPlanEdit" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxCallbackPanel" TagPrefix="dxcp" %>
<!DOCTYPE html>
<html>
<head runat="server" id="Head1"><title>Floor Plan Edit</title></head>
<body>
<form id="form1" runat="server">
<asp:Label ID="lblError" runat="server" Text="" ForeColor="Red" />
<br />
<dxe:ASPxButton ID="btnAddDoor" runat="server" Text="Add Door" />
<dxe:ASPxButton ID="btnDelDoor" runat="server" Text="Delete Door" />
<dxe:ASPxButton ID="BtnAddZone" runat="server" Text="Add Zone" />
<dxe:ASPxButton ID="BtnDeleteZone" runat="server" Text="Delete Zone" />
<dxe:ASPxButton ID="btnAddCam" runat="server" Text="Add Camera" />
<dxe:ASPxButton ID="btnDelCam" runat="server" Text="Delete Camera" />
<dxe:ASPxButton ID="btnAddInput" runat="server" Text="Add Input" />
<dxe:ASPxButton ID="btnDelInput" runat="server" Text="Delete Input" />
<dxe:ASPxButton ID="btnAddOutput" runat="server" Text="Add Output" />
<dxe:ASPxButton ID="btnDelOutput" runat="server" Text="Delete Output" />
<dxe:ASPxButton ID="BtnSave" runat="server" Text="Save Positions" />
<dxe:ASPxButton ID="btnBack" runat="server" Text="Back" />
<dxcp:ASPxCallbackPanel ID="MapPanel" runat="server" Width="1024px" Height="768px" ClientInstanceName="MapPanel"><PanelCollection><dxrp:PanelContent runat="server">

</dxrp:PanelContent></PanelCollection></dxcp:ASPxCallbackPanel>
<dxpc:ASPxPopupControl ID="Popup" runat="server" HeaderText="Floor Plan" Modal="True" PopupHorizontalAlign="WindowCenter" PopupVerticalAlign="WindowCenter"><ContentCollection><dxpc:PopupControlContentControl runat="server">
<asp:Panel ID="Panel1" runat="server">
<asp:Label ID="lblObject" runat="server" Text="Object" />
<dxe:ASPxComboBox ID="cboObject" runat="server" />
<br />
<dxe:ASPxButton ID="btnOkObject" runat="server" Text="OK" />
<dxe:ASPxButton ID="BtnCancelObject" runat="server" Text="Cancel" AutoPostBack="False" />
</asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
</form>
</body>
</html>
