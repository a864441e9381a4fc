<%@ Page Language="C#" AutoEventWireup="false" Inherits="ControlPanel" MasterPageFile="~/MasterPage.master" Title="Control Panel" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxEditors" TagPrefix="dxe" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxRoundPanel" TagPrefix="dxrp" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxTabControl" TagPrefix="dxtc" %>
<%@ Register Assembly="DevExpress.Web" Namespace="DevExpress.Web.ASPxClasses" TagPrefix="dxw" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceMain" runat="server">
<dxrp:ASPxRoundPanel ID="ASPxRoundPanel1" runat="server" HeaderText="Control Panel"><PanelCollection><dxrp:PanelContent runat="server">
<asp:Label ID="Label1" runat="server" Text="Which feature would you like to configure?" />
<dxtc:ASPxPageControl ID="MainPageControl" runat="server" ActiveTabIndex="0" Width="100%"><TabPages><dxtc:TabPage Text="General Configuration"><ContentCollection><dxw:ContentControl runat="server">
<asp:Panel ID="Panel2" runat="server">
<table><tr><td><dxe:ASPxImage ID="ASPxImage3" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hp1" runat="server" Text="Door Controller" NavigateUrl="~/Door/MainDoor.aspx" /><br /><dxe:ASPxLabel ID="lb1" runat="server" Text="Add, edit and delete doors" /></td></tr>
<tr><td><dxe:ASPxImage ID="ASPxImage1" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hp2" runat="server" Text="Access Level" NavigateUrl="~/Group/GroupAccessLevel.aspx" /><br /><dxe:ASPxLabel ID="lb2" runat="server" Text="Set the access levels of the system" /></td></tr>
<tr><td><dxe:ASPxImage ID="ASPxImage2" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hp3" runat="server" Text="Time Zone" NavigateUrl="~/TimeZone/TimeZoneView.aspx" /><br /><dxe:ASPxLabel ID="lb3" runat="server" Text="Add, edit and delete time zones" /></td></tr>
<tr><td><dxe:ASPxImage ID="ASPxImage4" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hp4" runat="server" Text="Time Set" NavigateUrl="~/TimeSet/TimeSet.aspx" /><br /><dxe:ASPxLabel ID="lb4" runat="server" Text="Add, edit and delete time sets" /></td></tr></table>
</asp:Panel>
<asp:Panel ID="Panel3" runat="server">
<table><tr><td><dxe:ASPxImage ID="ASPxImage5" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hp5" runat="server" Text="Card Database" NavigateUrl="~/Card/CardUserView.aspx" /><br /><dxe:ASPxLabel ID="lb5" runat="server" Text="Add, edit and delete cards" /></td></tr>
<tr><td><dxe:ASPxImage ID="ASPxImage6" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hp6" runat="server" Text="Visitor Database" NavigateUrl="~/Card/VisitorView.aspx" /><br /><dxe:ASPxLabel ID="lb6" runat="server" Text="Add, edit and delete visitors" /></td></tr></table>
</asp:Panel>
<asp:Panel ID="Panel4" runat="server">
<table><tr><td><dxe:ASPxImage ID="ASPxImage7" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hp7" runat="server" Text="Holiday List" NavigateUrl="~/Holiday/HolidayTableView.aspx" /><br /><dxe:ASPxLabel ID="lb7" runat="server" Text="Add, edit and delete holidays" /></td></tr>
<tr><td><dxe:ASPxImage ID="ASPxImage8" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hp8" runat="server" Text="Reader Bits Configuration" NavigateUrl="~/Hardware/HardwarePara.aspx" /><br /><dxe:ASPxLabel ID="lb8" runat="server" Text="Set the reader bits of the controllers" /></td></tr></table>
</asp:Panel>
<asp:Panel ID="Panel1" runat="server">
<table><tr><td><dxe:ASPxImage ID="ASPxImage43" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hp9" runat="server" Text="Temporary Card Management" NavigateUrl="~/Card/TemporaryCardView.aspx" /><br /><dxe:ASPxLabel ID="lb9" runat="server" Text="Manage the staff&#x27;s temporary cards" /></td></tr>
<tr><td><dxe:ASPxImage ID="ASPxImage47" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hpTempAccessLevel" runat="server" Text="Temporary Access Level" NavigateUrl="~/Card/TemporaryCardAccessView.aspx" /><br /><dxe:ASPxLabel ID="lbTempAccessLevel" runat="server" Text="Manage temporary staff access from time to time" /></td></tr>
<tr><td><dxe:ASPxImage ID="ASPxImage44" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hp10" runat="server" Text="Biometric Device" NavigateUrl="~/Door/FingerprintDevice.aspx" /><br /><dxe:ASPxLabel ID="lb10" runat="server" Text="Add, edit and delete biometric devices" /></td></tr>
<tr><td><dxe:ASPxImage ID="ASPxImage48" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hpReserv" runat="server" Text="Reserved Temporary Cards" NavigateUrl="~/Card/TemporaryCardReserv.aspx" /><br /><dxe:ASPxLabel ID="lbReserv" runat="server" Text="Manage the cards reserved for temporary card use" /></td></tr>
<tr><td><dxe:ASPxImage ID="ASPxImage45" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hp111" runat="server" Text="Fingerprint Enrolment" NavigateUrl="~/FingerPrintRegister.aspx" /><br /><dxe:ASPxLabel ID="lb111" runat="server" Text="Enrol the card users&#x27; fingerprints" /></td></tr>
<tr><td><dxe:ASPxImage ID="ASPxImage46" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hp112" runat="server" Text="Biometric Utility" NavigateUrl="~/fingerprintUtility.aspx" /><br /><dxe:ASPxLabel ID="lb112" runat="server" Text="Back up and manage the fingerprints on the devices" /></td></tr></table>
</asp:Panel>
</dxw:ContentControl></ContentCollection></dxtc:TabPage><dxtc:TabPage Text="Group Access"><ContentCollection><dxw:ContentControl runat="server">
<asp:Panel ID="Panel5" runat="server">
<table><tr><td><dxe:ASPxImage ID="ASPxImage13" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hp11" runat="server" Text="Group Card Access" NavigateUrl="~/Group/GroupCardAccess.aspx" /><br /><dxe:ASPxLabel ID="lb11" runat="server" Text="Manage the access level groups" /></td></tr>
<tr><td><dxe:ASPxImage ID="ASPxImage14" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hp12" runat="server" Text="Group Lift Access" NavigateUrl="~/Group/MasterLiftAccess.aspx" /><br /><dxe:ASPxLabel ID="lb12" runat="server" Text="Manage the lift access level groups" /></td></tr>
<tr><td><dxe:ASPxImage ID="ASPxImage9" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hp13" runat="server" Text="Group Global Anti-Passback" NavigateUrl="~/Group/GroupAP.aspx" /><br /><dxe:ASPxLabel ID="lb13" runat="server" Text="Group global anti-passback" /></td></tr>
<tr><td><dxe:ASPxImage ID="ASPxImage10" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hp14" runat="server" Text="Lift Access Level" NavigateUrl="~/Group/LiftAccessView.aspx" /><br /><dxe:ASPxLabel ID="lb14" runat="server" Text="Lift access interval" /></td></tr>
<tr><td><dxe:ASPxImage ID="ASPxImage11" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hp15" runat="server" Text="Group Transaction Event" NavigateUrl="~/Group/GroupTransaction.aspx" /><br /><dxe:ASPxLabel ID="lb15" runat="server" Text="Group list of online transactions" /></td></tr>
<tr><td><dxe:ASPxImage ID="ASPxImage12" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hp16" runat="server" Text="Group Card Track" NavigateUrl="~/Group/GroupCardTrack.aspx" /><br /><dxe:ASPxLabel ID="lb16" runat="server" Text="Group card tracking" /></td></tr>
<tr><td><dxe:ASPxImage ID="ASPxImage15" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hp17" runat="server" Text="Group Auto-Delete Cards" NavigateUrl="~/Group/GroupDeleteCard.aspx" /><br /><dxe:ASPxLabel ID="lb17" runat="server" Text="Delete cards from the controllers by group" /></td></tr>
<tr><td><dxe:ASPxImage ID="ASPxImage16" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hp18" runat="server" Text="Group Fire Alarm" NavigateUrl="" /><br /><dxe:ASPxLabel ID="lb18" runat="server" Text="Group fire alarm" /></td></tr>
<tr><td><dxe:ASPxImage ID="ASPxImage49" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hp201" runat="server" Text="Rack Access Level" NavigateUrl="~/Group/RackAccess.aspx" /><br /><dxe:ASPxLabel ID="lb201" runat="server" Text="Rack access level" /></td></tr></table>
</asp:Panel>
</dxw:ContentControl></ContentCollection></dxtc:TabPage><dxtc:TabPage Text="Floor Plan"><ContentCollection><dxw:ContentControl runat="server">
<asp:Panel ID="Panel6" runat="server">
<table><tr><td><dxe:ASPxImage ID="ASPxImage17" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hp19" runat="server" Text="Floor Plan" NavigateUrl="~/FloorPlan.aspx" /><br /><dxe:ASPxLabel ID="lb19" runat="server" Text="Add, edit and delete floor plans" /></td></tr>
<tr><td><dxe:ASPxImage ID="ASPxImage18" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hp20" runat="server" Text="Floor Plan Online" NavigateUrl="~/FloorPlanOnline.aspx" /><br /><dxe:ASPxLabel ID="lb20" runat="server" Text="Floor plan online" /></td></tr></table>
</asp:Panel>
</dxw:ContentControl></ContentCollection></dxtc:TabPage><dxtc:TabPage Text="Software User"><ContentCollection><dxw:ContentControl runat="server">
<asp:Panel ID="Panel7" runat="server">
<table><tr><td><dxe:ASPxImage ID="ASPxImage19" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hp21" runat="server" Text="System User" NavigateUrl="~/User/AppUser.aspx" /><br /><dxe:ASPxLabel ID="lb21" runat="server" Text="Add, edit and delete system users" /></td></tr>
<tr><td><dxe:ASPxImage ID="ASPxImage20" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hp22" runat="server" Text="User Role" NavigateUrl="~/SystemRole.aspx" /><br /><dxe:ASPxLabel ID="lb22" runat="server" Text="Set the functions of a user group" /></td></tr>
<tr><td><dxe:ASPxImage ID="ASPxImage21" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hp23" runat="server" Text="User Group" NavigateUrl="~/SystemRoleUser.aspx" /><br /><dxe:ASPxLabel ID="lb23" runat="server" Text="Add, edit and delete user groups" /></td></tr>
<tr><td><dxe:ASPxImage ID="ASPxImage22" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hp24" runat="server" Text="" Visible="False" /><br /><dxe:ASPxLabel ID="lb24" runat="server" Text="" Visible="False" /></td></tr></table>
</asp:Panel>
</dxw:ContentControl></ContentCollection></dxtc:TabPage><dxtc:TabPage Text="Alarm Configuration"><ContentCollection><dxw:ContentControl runat="server">
<asp:Panel ID="Panel8" runat="server">
<table><tr><td><dxe:ASPxImage ID="ASPxImage23" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hp25" runat="server" Text="Alarm Parameter" NavigateUrl="~/Alarm/AlarmParameterView.aspx" /><br /><dxe:ASPxLabel ID="lb25" runat="server" Text="Add, edit and delete alarm parameters" /></td></tr>
<tr><td><dxe:ASPxImage ID="ASPxImage24" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hp26" runat="server" Text="Alarm Point" NavigateUrl="~/Alarm/AlarmPointView.aspx" /><br /><dxe:ASPxLabel ID="lb26" runat="server" Text="Add, edit and delete alarm points" /></td></tr>
<tr><td><dxe:ASPxImage ID="ASPxImage25" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hp27" runat="server" Text="Alarm Holiday" NavigateUrl="~/Alarm/AlarmHolidayView.aspx" /><br /><dxe:ASPxLabel ID="lb27" runat="server" Text="Add, edit and delete alarm holidays" /></td></tr>
<tr><td><dxe:ASPxImage ID="ASPxImage26" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hp28" runat="server" Text="Acknowledged Alarm List" NavigateUrl="~/Alarm/AlarmAcknowledgeList.aspx" /><br /><dxe:ASPxLabel ID="lb28" runat="server" Text="List of acknowledged alarms" /></td></tr></table>
</asp:Panel>
</dxw:ContentControl></ContentCollection></dxtc:TabPage><dxtc:TabPage Text="I/O Configuration"><ContentCollection><dxw:ContentControl runat="server">
<asp:Panel ID="Panel9" runat="server">
<table><tr><td><dxe:ASPxImage ID="ASPxImage27" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hp29" runat="server" Text="Output Trigger Group" NavigateUrl="~/IO/OutputTriggerView.aspx" /><br /><dxe:ASPxLabel ID="lb29" runat="server" Text="Set the I/O output trigger groups" /></td></tr>
<tr><td><dxe:ASPxImage ID="ASPxImage28" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hp30" runat="server" Text="Input Configuration" NavigateUrl="~/IO/IOInputConfig.aspx" /><br /><dxe:ASPxLabel ID="lb30" runat="server" Text="I/O input configuration" /></td></tr>
<tr><td><dxe:ASPxImage ID="ASPxImage29" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hp31" runat="server" Text="Output Type" NavigateUrl="~/IO/OutputTypeView.aspx" /><br /><dxe:ASPxLabel ID="lb31" runat="server" Text="Add, edit and delete I/O output types" /></td></tr>
<tr><td><dxe:ASPxImage ID="ASPxImage30" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hp32" runat="server" Text="Output Configuration" NavigateUrl="~/IO/IOOutputConfig.aspx" /><br /><dxe:ASPxLabel ID="lb32" runat="server" Text="I/O output configuration" /></td></tr></table>
</asp:Panel>
</dxw:ContentControl></ContentCollection></dxtc:TabPage><dxtc:TabPage Text="Camera Configuration"><ContentCollection><dxw:ContentControl runat="server">
<asp:Panel ID="Panel10" runat="server">
<table><tr><td><dxe:ASPxImage ID="ASPxImage31" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hp33" runat="server" Text="Camera Server" NavigateUrl="~/Cam/CamServerView.aspx" /><br /><dxe:ASPxLabel ID="lb33" runat="server" Text="Manage the video servers" /></td></tr>
<tr><td><dxe:ASPxImage ID="ASPxImage32" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hp34" runat="server" Text="Camera" NavigateUrl="~/Cam/CameraView.aspx" /><br /><dxe:ASPxLabel ID="lb34" runat="server" Text="Manage the cameras" /></td></tr></table>
</asp:Panel>
</dxw:ContentControl></ContentCollection></dxtc:TabPage><dxtc:TabPage Text="Time Attendance"><ContentCollection><dxw:ContentControl runat="server">
<asp:Panel ID="Panel11" runat="server">
<table><tr><td><dxe:ASPxImage ID="ASPxImage35" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hp35" runat="server" Text="Late Reason" NavigateUrl="~/TimeAttendance/LateReasonView.aspx" /><br /><dxe:ASPxLabel ID="lb35" runat="server" Text="Add, edit and delete reasons" /></td></tr>
<tr><td><dxe:ASPxImage ID="ASPxImage36" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hp36" runat="server" Text="Manual Entry" NavigateUrl="~/TimeAttendance/ManualEntryView.aspx" /><br /><dxe:ASPxLabel ID="lb36" runat="server" Text="Manual entry for the attendance section" /></td></tr>
<tr><td><dxe:ASPxImage ID="ASPxImage37" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hp37" runat="server" Text="Work Time" NavigateUrl="~/TimeAttendance/WorkTimeView.aspx" /><br /><dxe:ASPxLabel ID="lb37" runat="server" Text="Add, edit and delete working hours" /></td></tr>
<tr><td><dxe:ASPxImage ID="ASPxImage38" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hp38" runat="server" Text="Shift Organizer" NavigateUrl="~/TimeAttendance/ShiftOrganizer.aspx" /><br /><dxe:ASPxLabel ID="lb38" runat="server" Text="Organize the duties of the work schedule" /></td></tr>
<tr><td><dxe:ASPxImage ID="ASPxImage39" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hp39" runat="server" Text="Shift Work Time" NavigateUrl="~/TimeAttendance/ShiftWorkTime.aspx" /><br /><dxe:ASPxLabel ID="lb39" runat="server" Text="Add, edit and delete the shift working hours" /></td></tr>
<tr><td><dxe:ASPxImage ID="ASPxImage40" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hp40" runat="server" Text="" Visible="False" /><br /><dxe:ASPxLabel ID="lb40" runat="server" Text="" Visible="False" /></td></tr></table>
</asp:Panel>
</dxw:ContentControl></ContentCollection></dxtc:TabPage><dxtc:TabPage Text="Other"><ContentCollection><dxw:ContentControl runat="server">
<asp:Panel ID="Panel12" runat="server">
<table><tr><td><dxe:ASPxImage ID="ASPxImage33" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hp41" runat="server" Text="Department" NavigateUrl="~/Department/DepartmentView.aspx" /><br /><dxe:ASPxLabel ID="lb41" runat="server" Text="Add, edit and delete departments" /></td></tr>
<tr><td><dxe:ASPxImage ID="ASPxImage34" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hp42" runat="server" Text="Event Configuration" NavigateUrl="~/Event/EventConfig.aspx" /><br /><dxe:ASPxLabel ID="lb42" runat="server" Text="Transaction event configuration" /></td></tr>
<tr><td><dxe:ASPxImage ID="ASPxImage41" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hp43" runat="server" Text="System Preference and Configuration" NavigateUrl="~/SystemConfig.aspx" /><br /><dxe:ASPxLabel ID="lb43" runat="server" Text="System preference and configuration" /></td></tr>
<tr><td><dxe:ASPxImage ID="ASPxImage42" runat="server" ImageUrl="~/WebImage/cp.png" AlternateText="" /></td><td><dxe:ASPxHyperLink ID="hp44" runat="server" Text="Door Access Monitoring" NavigateUrl="~/Group/DoorMonitoring.aspx" /><br /><dxe:ASPxLabel ID="lb44" runat="server" Text="Door access monitoring" /></td></tr></table>
</asp:Panel>
</dxw:ContentControl></ContentCollection></dxtc:TabPage></TabPages></dxtc:ASPxPageControl>
</dxrp:PanelContent></PanelCollection></dxrp:ASPxRoundPanel>
<asp:HiddenField ID="hiddenFingerPrint" runat="server" />
<asp:Panel ID="Panel13" runat="server">

</asp:Panel>
</asp:Content>
