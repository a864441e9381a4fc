<%@ Control Language="C#" AutoEventWireup="false" Inherits="vs.ASP._3.ContentsLayout_Subjects" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel2" runat="server" HeaderText="Subject"><PanelCollection><dxrp:PanelContent runat="server">
<dxe:ASPxImage ID="imgSubj" runat="server" ImageUrl="~/webimage/nophoto.jpg" />
<dxe:ASPxImage ID="imgCam" runat="server" ImageUrl="~/webimage/cctv.jpg" />
<dxe:ASPxImage ID="imgDoor" runat="server" ImageUrl="~/webimage/door.gif" />
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
