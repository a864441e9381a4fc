<%@ Page Language="C#" AutoEventWireup="false" Inherits="UploadStatus" MasterPageFile="~/MasterPage.master" Title="Upload Status" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxCallbackPanel" TagPrefix="dxcp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxPopupControl" TagPrefix="dxpc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxTimer" TagPrefix="dxt" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxpc:ASPxPopupControl ID="Popup" runat="server" ClientInstanceName="Popup" HeaderText="Uploading..." ShowOnPageLoad="True" ShowCloseButton="False" Modal="False" PopupHorizontalAlign="WindowCenter" PopupVerticalAlign="WindowCenter" Width="420px"><ContentCollection><dxpc:PopupControlContentControl runat="server">
<dxcp:ASPxCallbackPanel ID="ASPxCallbackPanel1" runat="server" ClientInstanceName="ASPxCallbackPanel1" LoadingPanelText="Please wait while the system reads the controllers"><PanelCollection><dxrp:PanelContent runat="server">
<dxe:ASPxLabel ID="ASPxLabel1" runat="server" Text="Press Start to read the data from the selected controllers." /><br />
<dxe:ASPxButton ID="ASPxButton1" runat="server" Text="Start" AutoPostBack="False" UseSubmitBehavior="False"><ClientSideEvents Click="function(s, e) { ASPxCallbackPanel1.PerformCallback('Start'); }" /></dxe:ASPxButton>
<dxe:ASPxButton ID="ASPxButton3" runat="server" Text="View Result" Visible="False" />
<dxt:ASPxTimer ID="RedirectTimer" runat="server" Enabled="False" Interval="2000"><ClientSideEvents Tick="function(s, e) { window.location = 'UploadStatusResult.aspx'; }" /></dxt:ASPxTimer>
<dxt:ASPxTimer ID="ASPxTimerErr" runat="server" Enabled="False" Interval="2000"><ClientSideEvents Tick="function(s, e) { window.location = '../Info.aspx'; }" /></dxt:ASPxTimer>
<dxt:ASPxTimer ID="ASPxTimerAccess" runat="server" Enabled="False" Interval="2000"><ClientSideEvents Tick="function(s, e) { window.location = '../SystemAccessInfo.aspx'; }" /></dxt:ASPxTimer>
</dxrp:PanelContent></PanelCollection></dxcp:ASPxCallbackPanel>
<dxcp:ASPxCallbackPanel ID="CallBackPanelProgressBar" runat="server" ClientInstanceName="CallBackPanelProgressBar" ShowLoadingPanel="False"><PanelCollection><dxrp:PanelContent runat="server">
<dxe:ASPxLabel ID="lblProgressResult" runat="server" Text="" />
</dxrp:PanelContent></PanelCollection></dxcp:ASPxCallbackPanel>
<dxt:ASPxTimer ID="ASPxTimerProgressBar" runat="server" Enabled="False" Interval="1000"><ClientSideEvents Tick="function(s, e) { CallBackPanelProgressBar.PerformCallback(''); }" /></dxt:ASPxTimer>
<dxt:ASPxTimer ID="timer" runat="server" Enabled="False" />
<dxe:ASPxButton ID="ASPxButton2" runat="server" Text="Back" />
</dxpc:PopupControlContentControl></ContentCollection></dxpc:ASPxPopupControl>
</asp:Content>
