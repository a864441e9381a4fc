<%@ Page Language="C#" AutoEventWireup="false" Inherits="SystemRole" MasterPageFile="~/MasterPage.master" Title="User Role" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxTabControl" TagPrefix="dxtc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxCallbackPanel" TagPrefix="dxcp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxClasses" TagPrefix="dxw" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<asp:Label ID="Label2" runat="server" Text="&lt;h3&gt;User Role&lt;/h3&gt;" />
<asp:Label ID="lblError" runat="server" Text="" ForeColor="Red" />
<table><tr><td><asp:Label ID="Label31" runat="server" Text="User Group" /></td><td><dxe:ASPxComboBox ID="cboUser" runat="server" ClientInstanceName="cboUser"><ClientSideEvents SelectedIndexChanged="function(s, e) { MainCallBackPanel.PerformCallback(s.GetText()); }" /></dxe:ASPxComboBox></td></tr></table>
<dxcp:ASPxCallbackPanel ID="MainCallBackPanel" runat="server" ClientInstanceName="MainCallBackPanel"><PanelCollection><dxrp:PanelContent runat="server">
<dxtc:ASPxPageControl ID="ASPxPageControl1" runat="server" ActiveTabIndex="0" Width="100%"><TabPages><dxtc:TabPage Text="Application"><ContentCollection><dxw:ContentControl runat="server">
<dxcp:ASPxCallbackPanel ID="ASPxCallbackPanel1" runat="server"><PanelCollection><dxrp:PanelContent runat="server">
<asp:Label ID="Label1" runat="server" Text="Functions of the application" />
<dxe:ASPxCheckBox ID="chkUpdateRB" runat="server" Text="ReaderBitConfiguration - Update" /><br />
<dxe:ASPxCheckBox ID="chkAddTS" runat="server" Text="TimeSet - Add" /><br />
<dxe:ASPxCheckBox ID="chkAddCU" runat="server" Text="CardUser - Add" /><br />
<dxe:ASPxCheckBox ID="chkEditTS" runat="server" Text="TimeSet - Edit" /><br />
<dxe:ASPxCheckBox ID="chkEditCU" runat="server" Text="CardUser - Edit" /><br />
<dxe:ASPxCheckBox ID="chkDeleteTS" runat="server" Text="TimeSet - Delete" /><br />
<dxe:ASPxCheckBox ID="chkDeleteCU" runat="server" Text="CardUser - Delete" /><br />
<dxe:ASPxCheckBox ID="chkBatchAddCU" runat="server" Text="CardUser - BatchAdd" /><br />
<dxe:ASPxCheckBox ID="chkAddDC" runat="server" Text="DoorController - Add" /><br />
<dxe:ASPxCheckBox ID="chkBatchDelCU" runat="server" Text="CardUser - BatchDel" /><br />
<dxe:ASPxCheckBox ID="chkEditDC" runat="server" Text="DoorController - Edit" /><br />
<dxe:ASPxCheckBox ID="chkDeleteDC" runat="server" Text="DoorController - Delete" /><br />
<dxe:ASPxCheckBox ID="chkAddTZ" runat="server" Text="TimeZone - Add" /><br />
<dxe:ASPxCheckBox ID="chkAddV" runat="server" Text="Visitor - Add" /><br />
<dxe:ASPxCheckBox ID="chkEditTZ" runat="server" Text="TimeZone - Edit" /><br />
<dxe:ASPxCheckBox ID="chkEditV" runat="server" Text="Visitor - Edit" /><br />
<dxe:ASPxCheckBox ID="chkDeleteTZ" runat="server" Text="TimeZone - Delete" /><br />
<dxe:ASPxCheckBox ID="chkDeleteV" runat="server" Text="Visitor - Delete" /><br />
<dxe:ASPxCheckBox ID="chkEditGA" runat="server" Text="GlobalAntipassback - Edit" /><br />
<dxe:ASPxCheckBox ID="chkUpdateLCD" runat="server" Text="LCD - Update" /><br />
<dxe:ASPxCheckBox ID="chkAddAU" runat="server" Text="ApplicationUser - Add" /><br />
<dxe:ASPxCheckBox ID="chkEditGFA" runat="server" Text="GroupFireAlarm - Edit" /><br />
<dxe:ASPxCheckBox ID="chkEditAU" runat="server" Text="ApplicationUser - Edit" /><br />
<dxe:ASPxCheckBox ID="chkDeleteAU" runat="server" Text="ApplicationUser - Delete" /><br />
<dxe:ASPxCheckBox ID="chkEditGTE" runat="server" Text="GroupTransactionEvent - Edit" /><br />
<dxe:ASPxCheckBox ID="chkAddHL" runat="server" Text="HolidayList - Add" /><br />
<dxe:ASPxCheckBox ID="chkViewGTE" runat="server" Text="GroupTransactionEvent - View" /><br />
<dxe:ASPxCheckBox ID="chkEditHL" runat="server" Text="HolidayList - Edit" /><br />
<dxe:ASPxCheckBox ID="chkUpdateCp" runat="server" Text="ChangePassword - Update" /><br />
<dxe:ASPxCheckBox ID="chkDeleteHL" runat="server" Text="HolidayList - Delete" /><br />
<dxe:ASPxCheckBox ID="chkEditGCT" runat="server" Text="GroupCardTrack - Edit" /><br />
<dxe:ASPxCheckBox ID="chkViewGCT" runat="server" Text="GroupCardTrack - View" /><br />
<dxe:ASPxCheckBox ID="chkEditTV" runat="server" Text="TransactionViewer - View" /><br />
<dxe:ASPxCheckBox ID="chkAknowledgeAllAlarm" runat="server" Text="TransactionViewer - AknowledgeAll" /><br />
<dxe:ASPxCheckBox ID="chkEditGCA" runat="server" Text="GroupCardAccess - Edit" /><br />
<dxe:ASPxCheckBox ID="chkEditGLA" runat="server" Text="GroupLiftAccess - Edit" /><br />
</dxrp:PanelContent></PanelCollection></dxcp:ASPxCallbackPanel>
</dxw:ContentControl></ContentCollection></dxtc:TabPage><dxtc:TabPage Text="Download"><ContentCollection><dxw:ContentControl runat="server">
<asp:Panel ID="Panel1" runat="server">
<asp:Label ID="DLabel1" runat="server" Text="Download to the controllers" />
<dxe:ASPxCheckBox ID="DchkIFA" runat="server" Text="Download - FreeAccess" /><br />
<dxe:ASPxCheckBox ID="DchkAP" runat="server" Text="Download - CAlarmParameter" /><br />
<dxe:ASPxCheckBox ID="DchkDT" runat="server" Text="Download - DateTime" /><br />
<dxe:ASPxCheckBox ID="DchkIAL" runat="server" Text="Download - LevelAccess" /><br />
<dxe:ASPxCheckBox ID="DchkCCD" runat="server" Text="Download - CCard" /><br />
<dxe:ASPxCheckBox ID="DchkHL" runat="server" Text="Download - Holiday" /><br />
<dxe:ASPxCheckBox ID="DchkDP" runat="server" Text="Download - DownloadParameter" /><br />
<dxe:ASPxCheckBox ID="DchkCVD" runat="server" Text="Download - CVisitor" /><br />
<dxe:ASPxCheckBox ID="DchkTS" runat="server" Text="Download - TimeSet" /><br />
<dxe:ASPxCheckBox ID="DchkCAP" runat="server" Text="Download - CAntipassback" /><br />
<dxe:ASPxCheckBox ID="DchkTZ" runat="server" Text="Download - TimeZone" /><br />
<dxe:ASPxCheckBox ID="DchkCLCD" runat="server" Text="Download - CLCD" /><br />
<dxe:ASPxCheckBox ID="DchkLA" runat="server" Text="Download - LiftAccess" /><br />
<dxe:ASPxCheckBox ID="DchkDoorP" runat="server" Text="Download - DoorParameter" /><br />
<dxe:ASPxCheckBox ID="DchkCGAP" runat="server" Text="Download - CGlobalAntipassback" /><br />
<dxe:ASPxCheckBox ID="DchkAH" runat="server" Text="Download - AlarmHoliday" /><br />
<dxe:ASPxCheckBox ID="DchkCLAG" runat="server" Text="Download - CLiftAccessGroup" /><br />
<dxe:ASPxCheckBox ID="DchkCHP" runat="server" Text="Download - CHardwareParameter" /><br />
<dxe:ASPxCheckBox ID="DchkCIC" runat="server" Text="Download - InstallCard" /><br />
<dxe:ASPxCheckBox ID="DchkCACLO" runat="server" Text="Download - CAllCardLockout" /><br />
<dxe:ASPxCheckBox ID="DchkPDO" runat="server" Text="Download - PulseDoorOpen" /><br />
<dxe:ASPxCheckBox ID="DchkCUC" runat="server" Text="Download - UpdateCard" /><br />
<dxe:ASPxCheckBox ID="DchkCSCL" runat="server" Text="Download - CSpecialLockout" /><br />
<dxe:ASPxCheckBox ID="DchkPEB" runat="server" Text="Download - PulseBarrierEntry" /><br />
<dxe:ASPxCheckBox ID="DchkCDC" runat="server" Text="Download - DeleteCard" /><br />
<dxe:ASPxCheckBox ID="DchkCVCL" runat="server" Text="Download - CSpecialVisitorLockout" /><br />
<dxe:ASPxCheckBox ID="DchkPExB" runat="server" Text="Download - PulseExitEntry" /><br />
<dxe:ASPxCheckBox ID="DchkCM" runat="server" Text="Download - CClearMemory" /><br />
<dxe:ASPxCheckBox ID="DchkSO" runat="server" Text="Download - SecurityOn" /><br />
<dxe:ASPxCheckBox ID="DchkSOff" runat="server" Text="Download - SecurityOff" /><br />
<dxe:ASPxCheckBox ID="DchkVIC" runat="server" Text="Download - InstallVCard" /><br />
<dxe:ASPxCheckBox ID="DchkVUC" runat="server" Text="Download - UpdateVCard" /><br />
<dxe:ASPxCheckBox ID="DchkAP2" runat="server" Text="Download - AlarmParameter" /><br />
<dxe:ASPxCheckBox ID="DchkVDC" runat="server" Text="Download - DeleteVCard" /><br />
<dxe:ASPxCheckBox ID="DchkAA" runat="server" Text="Download - ArmAlarm" /><br />
<dxe:ASPxCheckBox ID="DchkDA" runat="server" Text="Download - DisarmAlarm" /><br />
<dxe:ASPxCheckBox ID="DchkAO" runat="server" Text="Download - ActiveOutput" /><br />
<dxe:ASPxCheckBox ID="DchkDO" runat="server" Text="Download - DeactiveOutput" /><br />
</asp:Panel>
</dxw:ContentControl></ContentCollection></dxtc:TabPage><dxtc:TabPage Text="Upload"><ContentCollection><dxw:ContentControl runat="server">
<asp:Panel ID="Panel2" runat="server">
<asp:Label ID="Label26" runat="server" Text="Upload from the controllers" />
<dxe:ASPxCheckBox ID="UChkDT" runat="server" Text="Upload - DateTime" /><br />
<dxe:ASPxCheckBox ID="UChkCV" runat="server" Text="Upload - ControllerVersion" /><br />
<dxe:ASPxCheckBox ID="UChkUC" runat="server" Text="Upload - UploadCard" /><br />
<dxe:ASPxCheckBox ID="UChkTS" runat="server" Text="Upload - TimeSet" /><br />
<dxe:ASPxCheckBox ID="UChkDP" runat="server" Text="Upload - DoorParameter" /><br />
<dxe:ASPxCheckBox ID="UChkTZ" runat="server" Text="Upload - TimeZone" /><br />
<dxe:ASPxCheckBox ID="UChkHP" runat="server" Text="Upload - HardwareParameter" /><br />
<dxe:ASPxCheckBox ID="UChkLCD" runat="server" Text="Upload - LCD" /><br />
<dxe:ASPxCheckBox ID="UChkGAP" runat="server" Text="Upload - GlobalAntipassback" /><br />
<dxe:ASPxCheckBox ID="UChkUV" runat="server" Text="Upload - UploadVisitor" /><br />
<dxe:ASPxCheckBox ID="UChkHL" runat="server" Text="Upload - Holiday" /><br />
<dxe:ASPxCheckBox ID="UChkFAG" runat="server" Text="Upload - FireAlarmGroup" /><br />
<dxe:ASPxCheckBox ID="UChkLA" runat="server" Text="Upload - LiftAccess" /><br />
<dxe:ASPxCheckBox ID="UChkAP" runat="server" Text="Upload - AlarmParameter" /><br />
<dxe:ASPxCheckBox ID="UChkAH" runat="server" Text="Upload - AlarmHoliday" /><br />
</asp:Panel>
</dxw:ContentControl></ContentCollection></dxtc:TabPage><dxtc:TabPage Text="Report / Floor Plan"><ContentCollection><dxw:ContentControl runat="server">
<asp:Panel ID="Panel3" runat="server">
<asp:Label ID="Label30" runat="server" Text="Reports and floor plan" />
<dxe:ASPxCheckBox ID="chkViewReport" runat="server" Text="Other - ViewTransactionReport" /><br />
<dxe:ASPxCheckBox ID="chkDeleteReport" runat="server" Text="Other - DeleteTransaction" /><br />
<dxe:ASPxCheckBox ID="chkFPulseDoor" runat="server" Text="FloorPlan - PulseDoor" /><br />
<dxe:ASPxCheckBox ID="chkFSecurityOn" runat="server" Text="FloorPlan - SecurityOn" /><br />
<dxe:ASPxCheckBox ID="chkFSecurityOff" runat="server" Text="FloorPlan - SecurityOff" /><br />
<dxe:ASPxCheckBox ID="chkFDoorProperties" runat="server" Text="FloorPlan - Properties" /><br />
<dxe:ASPxCheckBox ID="chkFAknowledgeAlarm" runat="server" Text="FloorPlan - AknowledgeAlarm" /><br />
</asp:Panel>
</dxw:ContentControl></ContentCollection></dxtc:TabPage></TabPages></dxtc:ASPxPageControl>
</dxrp:PanelContent></PanelCollection></dxcp:ASPxCallbackPanel>
<dxe:ASPxButton ID="BtnEdit" runat="server" Text="Save" />
<dxe:ASPxButton ID="ASPxButton1" runat="server" Text="Cancel" />
</asp:Content>
