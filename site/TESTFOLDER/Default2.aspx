<%@ Page Language="C#" AutoEventWireup="false" Inherits="TESTFOLDER_Default2" %>
<%@ Register Assembly="EO.Web" Namespace="EO.Web" TagPrefix="eo" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<!DOCTYPE html>
<html>
<head runat="server" id="Head1"><title>Progress bar test</title></head>
<body>
<form id="form1" runat="server">
<dxe:ASPxButton ID="ASPxButton3" runat="server" Text="Start" />
<dxe:ASPxLabel ID="lblProgressbarStatus" runat="server" Text="" />
<dxpc:ASPxPopupControl ID="ASPxPopupProgress" runat="server" HeaderText="Progress" ShowOnPageLoad="True" CloseAction="None" PopupHorizontalAlign="WindowCenter" PopupVerticalAlign="WindowCenter"><ContentCollection><dxpc:PopupControlContentControl runat="server">
<asp:Panel ID="Panel1" runat="server">
<eo:ProgressBar ID="ProgressBar1" runat="server" Width="300px" StartTaskButton="ASPxButton3" StopButton="btnCancelProgressbar" OnRunTask="ProgressBar1_RunTask" />
<dxe:ASPxButton ID="btnCancelProgressbar" runat="server" Text="Cancel" />
<asp:Label ID="Label1" runat="server" Text="Please wait..." />
</asp:Panel>
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
</form>
</body>
</html>
