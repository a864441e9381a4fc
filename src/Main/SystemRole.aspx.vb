Imports System.Threading
Imports System.Globalization
Imports System.Web.UI
Imports DevExpress.Web.ASPxGridView
Imports System.Configuration
Imports System.Web.UI.WebControls
Imports DevExpress.Web.ASPxEditors
Imports System.Data.SqlClient

''' <summary>
''' Page where an administrator picks a role in cboUser and sets which functions that role may use.
''' Permissions live in Table14 as one row per role, module and function.
''' </summary>
Public Class SystemRole
    Inherits System.Web.UI.Page

    Protected WithEvents Label2 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblError As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label31 As Global.System.Web.UI.WebControls.Label
    ''' <summary>
    ''' cboUser holds role names as plain text items. Its Text is the exact Table14_01 key that
    ''' SaveUser writes and ShowData reads. Page_Load fills it with the four built-in names from
    ''' LoadSystemUser, followed by the stored names from LoadUser.
    ''' </summary>
    Protected WithEvents cboUser As Global.DevExpress.Web.ASPxEditors.ASPxComboBox
    Protected WithEvents Label1 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label7 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label10 As Global.System.Web.UI.WebControls.Label
    ''' <summary>
    ''' The chk boxes are application functions, the Dchk boxes are the Download module and the UChk
    ''' boxes are the Upload module, as SaveUser maps them.
    ''' </summary>
    Protected WithEvents chkUpdateRB As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents chkAddTS As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents chkAddCU As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents chkEditTS As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents chkEditCU As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents chkDeleteTS As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents chkDeleteCU As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label3 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents chkBatchAddCU As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents chkAddDC As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents chkBatchDelCU As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents chkEditDC As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label8 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label11 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents chkDeleteDC As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents chkAddTZ As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents chkAddV As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents chkEditTZ As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents chkEditV As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label4 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents chkDeleteTZ As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents chkDeleteV As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents chkEditGA As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label9 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label16 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label5 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents chkUpdateLCD As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents chkAddAU As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents chkEditGFA As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents chkEditAU As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label12 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents chkDeleteAU As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label6 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents chkEditGTE As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents chkAddHL As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents chkViewGTE As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label17 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents chkEditHL As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label13 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents chkUpdateCp As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents chkDeleteHL As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents chkEditGCT As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents chkViewGCT As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label18 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents chkEditTV As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label14 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label15 As Global.System.Web.UI.WebControls.Label
    ''' <summary>
    ''' chkAknowledgeAllAlarm is stored as TransactionViewer/AknowledgeAll. It shares that module
    ''' with chkEditTV, so ShowData tells the two apart only by the function string.
    ''' </summary>
    Protected WithEvents chkAknowledgeAllAlarm As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents chkEditGCA As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents chkEditGLA As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents ASPxCallbackPanel1 As Global.DevExpress.Web.ASPxCallbackPanel.ASPxCallbackPanel
    Protected WithEvents DLabel1 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label22 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label23 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents DchkIFA As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents DchkAP As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents DchkDT As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents DchkIAL As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents DchkCCD As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents DchkHL As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents DchkDP As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents DchkCVD As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents DchkTS As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents DchkCAP As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents DchkTZ As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label19 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents DchkCLCD As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents DchkLA As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents DchkDoorP As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents DchkCGAP As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents DchkAH As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents DchkCLAG As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label20 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents DchkCHP As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label24 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents DchkCIC As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents DchkCACLO As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents DchkPDO As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents DchkCUC As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents DchkCSCL As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents DchkPEB As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents DchkCDC As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents DchkCVCL As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents DchkPExB As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents DchkCM As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents DchkSO As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label21 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents DchkSOff As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents DchkVIC As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label25 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents DchkVUC As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    ''' <summary>
    ''' DchkAP2 is stored as Download/AlarmParameter, while DchkAP is stored as
    ''' Download/CAlarmParameter. They are two separate rows, and each box has its own key.
    ''' </summary>
    Protected WithEvents DchkAP2 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents DchkVDC As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents DchkAA As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents DchkDA As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents DchkAO As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents DchkDO As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Panel1 As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents Label26 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label27 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label28 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents UChkDT As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents UChkCV As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents UChkUC As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents UChkTS As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents UChkDP As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents UChkTZ As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents UChkHP As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label29 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents UChkLCD As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents UChkGAP As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents UChkUV As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents UChkHL As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents UChkFAG As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents UChkLA As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents UChkAP As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents UChkAH As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Panel2 As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents Label30 As Global.System.Web.UI.WebControls.Label
    ''' <summary>
    ''' chkViewReport and chkDeleteReport are the only two boxes stored under the Other module, as
    ''' ViewTransactionReport and DeleteTransaction.
    ''' </summary>
    Protected WithEvents chkViewReport As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents chkDeleteReport As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents LabelFLO32 As Global.System.Web.UI.WebControls.Label
    ''' <summary>
    ''' The chkF boxes are stored under the FloorPlan module. chkFDoorProperties is written and read
    ''' under the function name Properties.
    ''' </summary>
    Protected WithEvents chkFPulseDoor As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents chkFSecurityOn As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents chkFSecurityOff As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents chkFDoorProperties As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents chkFAknowledgeAlarm As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Panel3 As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents ASPxPageControl1 As Global.DevExpress.Web.ASPxTabControl.ASPxPageControl
    ''' <summary>
    ''' A callback on this panel runs MainCallBackPanel_Callback, which reloads the boxes for the
    ''' role name sent from the client. Only this panel's contents are re-rendered, not the whole
    ''' page.
    ''' </summary>
    Protected WithEvents MainCallBackPanel As Global.DevExpress.Web.ASPxCallbackPanel.ASPxCallbackPanel
    ''' <summary>
    ''' A click runs BtnEdit_Click, which rewrites the selected role's rows in Table14 from the
    ''' current box states.
    ''' </summary>
    Protected WithEvents BtnEdit As Global.DevExpress.Web.ASPxEditors.ASPxButton
    ''' <summary>
    ''' A click runs ASPxButton1_Click, which goes back to Main.aspx without saving.
    ''' </summary>
    Protected WithEvents ASPxButton1 As Global.DevExpress.Web.ASPxEditors.ASPxButton

    ' Connection and transaction shared by RegisterUser while SaveUser runs.
    Private mySaveCn As SqlClient.SqlConnection
    ''' <summary>
    ''' RegisterUser joins the running save only while this field is not Nothing. SaveUser's Finally
    ''' block sets both fields back to Nothing, so any later RegisterUser call opens and closes a
    ''' connection of its own.
    ''' </summary>
    Private mySaveTx As SqlClient.SqlTransaction

    ''' <summary>
    ''' Runs before the page's controls are created. The culture set here therefore decides which
    ''' role names LoadSystemUser adds and which resources render. A session without "DL" compares
    ''' equal to "" under late-bound string comparison, so it falls back to en-US.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        ' Session("DL") is expected to hold a culture name. A name that CultureInfo does not
        ' recognise makes CreateSpecificCulture or the CultureInfo constructor below throw, and
        ' nothing here catches that.
        Dim myCI As String
        If Not Session("DL") = "" Then
            myCI = Session("DL").ToString
        Else
            myCI = "en-US"
        End If
        ' The page-level Culture and UICulture are set as well as the thread cultures, so page
        ' formatting and the request thread use the same name.
        Me.UICulture = myCI
        Me.Culture = myCI
        ' The formatting culture has to be specific. CreateSpecificCulture turns a neutral name
        ' such as "es" into a full culture, while the UI culture may stay neutral for resource
        ' lookup.
        Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture(myCI)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(myCI)
        MyBase.InitializeCulture()
    End Sub

    ''' <summary>
    ''' The button posts the whole page back. Page_Load then skips its first-request setup because
    ''' IsPostBack is true, so the Checked values saved here are the ones posted from the browser
    ''' rather than values reloaded from Table14.
    ''' </summary>
    Protected Sub BtnEdit_Click(sender As Object, e As EventArgs) Handles BtnEdit.Click

        ' These three strings are the first entries LoadSystemUser adds for English, pt-BR and
        ' es-ES. The same test appears in ShowData and in the callback, so a renamed role has to
        ' change in all three places. For these roles every box is ticked before saving, so
        ' anything the administrator unticked is still stored as True.
        If cboUser.Text = "Enterprise System Admin" Or cboUser.Text = "Admin de Sistema Global" Or cboUser.Text = "Admin. de Sistema de la Empresa" Then
            EnableAll()
        End If

        ' SaveUser takes the role from cboUser.Text, not from the parameter of the last callback.
        SaveUser()

    End Sub

    ''' <summary>
    ''' Rewrites the whole permission set of the selected role. Every row for the role is deleted,
    ''' then exactly one row per checkbox is inserted. The module and function strings here are the
    ''' keys ShowData matches on. A pair changed here but not there loads back unticked.
    ''' </summary>
    Protected Sub SaveUser()
        ' The role name is read once, so the delete and every insert below carry the same
        ' Table14_01 value. If cboUser.Text is "Operator", all rows written belong to "Operator".
        Dim myUser As String = cboUser.Text
        Dim SConnStr As String = ""

        ' The connection string comes from the appSettings key "ConnStr". Every query on this page
        ' uses the same key.
        Dim mycn As New SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))

        ' The connection has to be open before BeginTransaction can be called. It then stays open
        ' across the delete and every insert until the Finally block closes it.
        mycn.Open()
        ' The delete and all the inserts share this one transaction. Nothing from this save is
        ' kept unless the Commit at the end is reached, so a failure part way leaves the previous
        ' rows in place.
        Dim mytx As SqlClient.SqlTransaction = mycn.BeginTransaction()
        ' These two fields are the only way RegisterUser, which takes no connection argument, can
        ' join this transaction. They are set before the Try, so the Finally clears them even when
        ' the delete is the step that fails.
        mySaveCn = mycn
        mySaveTx = mytx
        Try
        ' The delete runs first so the inserts below never add a second row for the same role,
        ' module and function. ShowData applies rows in read order, and the query has no ORDER BY.
        ' With duplicates, whichever row happens to be read last would win.
        Dim mycommand As New SqlClient.SqlCommand("Delete From Table14 Where Table14_01=@sysuser", mycn, mytx)
        ' Nothing becomes an empty string, so the delete always has a value to match.
        mycommand.Parameters.AddWithValue("@sysuser", If(cboUser.Text, ""))
        ' For a role that has never been saved, the delete affects zero rows and the inserts below
        ' create its full set. Saving again then replaces that set row for row.
        mycommand.ExecuteNonQuery()

        ' Each call uses the connection and transaction opened above. If one insert throws,
        ' the transaction is rolled back and the role keeps its previous rows.
        RegisterUser(myUser, "ReaderBitConfiguration", "Update", chkUpdateRB.Checked)

        ' Every box is written whether it is ticked or not, and an unticked box becomes a "False"
        ' row instead of being left out. Each save therefore writes 96 rows: 41 application rows,
        ' 38 Download rows, 15 Upload rows and 2 Other rows.
        RegisterUser(myUser, "DoorController", "Add", chkAddDC.Checked)
        RegisterUser(myUser, "DoorController", "Edit", chkEditDC.Checked)
        RegisterUser(myUser, "DoorController", "Delete", chkDeleteDC.Checked)

        RegisterUser(myUser, "GlobalAntipassback", "Edit", chkEditGA.Checked)
        RegisterUser(myUser, "GroupFireAlarm", "Edit", chkEditGFA.Checked)

        ' HolidayList, TimeSet, TimeZone, Visitor, ApplicationUser and DoorController each take
        ' the same Add, Edit and Delete triple. ShowData picks the box from these three exact
        ' function strings.
        RegisterUser(myUser, "HolidayList", "Add", chkAddHL.Checked)
        RegisterUser(myUser, "HolidayList", "Edit", chkEditHL.Checked)
        RegisterUser(myUser, "HolidayList", "Delete", chkDeleteHL.Checked)

        RegisterUser(myUser, "GroupCardAccess", "Edit", chkEditGCA.Checked)

        RegisterUser(myUser, "TimeSet", "Add", chkAddTS.Checked)
        RegisterUser(myUser, "TimeSet", "Edit", chkEditTS.Checked)
        RegisterUser(myUser, "TimeSet", "Delete", chkDeleteTS.Checked)

        RegisterUser(myUser, "TimeZone", "Add", chkAddTZ.Checked)
        RegisterUser(myUser, "TimeZone", "Edit", chkEditTZ.Checked)
        RegisterUser(myUser, "TimeZone", "Delete", chkDeleteTZ.Checked)

        ' The application-level LCD permission and the Upload function LCD use the same word. Here
        ' it is the module name, whereas under Upload it is a function name, so chkUpdateLCD and
        ' UChkLCD never share a row.
        RegisterUser(myUser, "LCD", "Update", chkUpdateLCD.Checked)

        ' GroupTransactionEvent and GroupCardTrack are the only modules with an Edit and a View
        ' function. Both are written so that ShowData can fill the two boxes of each pair
        ' separately.
        RegisterUser(myUser, "GroupTransactionEvent", "Edit", chkEditGTE.Checked)
        RegisterUser(myUser, "GroupTransactionEvent", "View", chkViewGTE.Checked)

        RegisterUser(myUser, "GroupCardTrack", "Edit", chkEditGCT.Checked)
        RegisterUser(myUser, "GroupCardTrack", "View", chkViewGCT.Checked)

        RegisterUser(myUser, "GroupLiftAccess", "Edit", chkEditGLA.Checked)

        ' CardUser is the only application module with five functions. BatchAdd and BatchDel must
        ' be spelled exactly as ShowData tests them, or chkBatchAddCU and chkBatchDelCU load back
        ' unticked.
        RegisterUser(myUser, "CardUser", "Add", chkAddCU.Checked)
        RegisterUser(myUser, "CardUser", "Edit", chkEditCU.Checked)
        RegisterUser(myUser, "CardUser", "Delete", chkDeleteCU.Checked)
        RegisterUser(myUser, "CardUser", "BatchAdd", chkBatchAddCU.Checked)
        RegisterUser(myUser, "CardUser", "BatchDel", chkBatchDelCU.Checked)

        ' "AknowledgeAll" is spelled exactly as ShowData compares it; the stored key depends on
        ' this spelling.
        RegisterUser(myUser, "TransactionViewer", "AknowledgeAll", chkAknowledgeAllAlarm.Checked)

        ' The FloorPlan functions are written from the chkF boxes. PulseDoor here is a different
        ' string from the Download function PulseDoorOpen, so the two permissions stay
        ' independent.
        RegisterUser(myUser, "FloorPlan", "PulseDoor", chkFPulseDoor.Checked)
        RegisterUser(myUser, "FloorPlan", "SecurityOn", chkFSecurityOn.Checked)
        RegisterUser(myUser, "FloorPlan", "SecurityOff", chkFSecurityOff.Checked)
        RegisterUser(myUser, "FloorPlan", "Properties", chkFDoorProperties.Checked)
        RegisterUser(myUser, "FloorPlan", "AknowledgeAlarm", chkFAknowledgeAlarm.Checked)

        RegisterUser(myUser, "Visitor", "Add", chkAddV.Checked)
        RegisterUser(myUser, "Visitor", "Edit", chkEditV.Checked)
        RegisterUser(myUser, "Visitor", "Delete", chkDeleteV.Checked)

        ' Page_Load passes this same module and function pair, ApplicationUser and Edit, to
        ' CheckAccess when deciding whether the current session may open this page.
        RegisterUser(myUser, "ApplicationUser", "Add", chkAddAU.Checked)
        RegisterUser(myUser, "ApplicationUser", "Edit", chkEditAU.Checked)
        RegisterUser(myUser, "ApplicationUser", "Delete", chkDeleteAU.Checked)

        RegisterUser(myUser, "ChangePassword", "Update", chkUpdateCp.Checked)
        RegisterUser(myUser, "TransactionViewer", "View", chkEditTV.Checked)

        ' Download and Upload reuse function names such as DateTime, Holiday and TimeSet. Download
        ' and FloorPlan both use SecurityOn and SecurityOff. Only the module column keeps these
        ' rows apart.
        RegisterUser(myUser, "Download", "FreeAccess", DchkIFA.Checked)
        RegisterUser(myUser, "Download", "LevelAccess", DchkIAL.Checked)

        ' The order of these calls only decides the order of the inserts. Every call has its own
        ' module and function pair, so reordering them changes nothing that ShowData reads back.
        RegisterUser(myUser, "Download", "DownloadParameter", DchkDP.Checked)
        RegisterUser(myUser, "Download", "DoorParameter", DchkDoorP.Checked)
        RegisterUser(myUser, "Download", "InstallCard", DchkCIC.Checked)
        RegisterUser(myUser, "Download", "UpdateCard", DchkCUC.Checked)
        RegisterUser(myUser, "Download", "DeleteCard", DchkCDC.Checked)
        RegisterUser(myUser, "Download", "InstallVCard", DchkVIC.Checked)
        RegisterUser(myUser, "Download", "UpdateVCard", DchkVUC.Checked)
        RegisterUser(myUser, "Download", "DeleteVCard", DchkVDC.Checked)
        ' CAlarmParameter goes to DchkAP, and AlarmParameter further down goes to DchkAP2.
        ' Swapping the two strings here would swap which box each stored value comes back to.
        RegisterUser(myUser, "Download", "CAlarmParameter", DchkAP.Checked)
        RegisterUser(myUser, "Download", "CCard", DchkCCD.Checked)
        RegisterUser(myUser, "Download", "CVisitor", DchkCVD.Checked)
        RegisterUser(myUser, "Download", "CAntipassback", DchkCAP.Checked)
        RegisterUser(myUser, "Download", "CLCD", DchkCLCD.Checked)
        RegisterUser(myUser, "Download", "CGlobalAntipassback", DchkCGAP.Checked)
        RegisterUser(myUser, "Download", "CLiftAccessGroup", DchkCLAG.Checked)
        RegisterUser(myUser, "Download", "CHardwareParameter", DchkCHP.Checked)
        RegisterUser(myUser, "Download", "CAllCardLockout", DchkCACLO.Checked)
        RegisterUser(myUser, "Download", "CSpecialLockout", DchkCSCL.Checked)
        RegisterUser(myUser, "Download", "CSpecialVisitorLockout", DchkCVCL.Checked)
        RegisterUser(myUser, "Download", "CClearMemory", DchkCM.Checked)
        RegisterUser(myUser, "Download", "AlarmParameter", DchkAP2.Checked)
        RegisterUser(myUser, "Download", "ArmAlarm", DchkAA.Checked)
        RegisterUser(myUser, "Download", "DisarmAlarm", DchkDA.Checked)
        RegisterUser(myUser, "Download", "ActiveOutput", DchkAO.Checked)
        RegisterUser(myUser, "Download", "DeactiveOutput", DchkDO.Checked)
        RegisterUser(myUser, "Download", "DateTime", DchkDT.Checked)
        RegisterUser(myUser, "Download", "Holiday", DchkHL.Checked)
        RegisterUser(myUser, "Download", "TimeSet", DchkTS.Checked)
        RegisterUser(myUser, "Download", "TimeZone", DchkTZ.Checked)
        RegisterUser(myUser, "Download", "LiftAccess", DchkLA.Checked)
        RegisterUser(myUser, "Download", "AlarmHoliday", DchkAH.Checked)

        RegisterUser(myUser, "Download", "PulseDoorOpen", DchkPDO.Checked)
        RegisterUser(myUser, "Download", "PulseBarrierEntry", DchkPEB.Checked)
        RegisterUser(myUser, "Download", "PulseExitEntry", DchkPExB.Checked)
        RegisterUser(myUser, "Download", "SecurityOn", DchkSO.Checked)
        RegisterUser(myUser, "Download", "SecurityOff", DchkSOff.Checked)

        ' These 15 Upload rows match the 15 UChk boxes one for one. ShowData reaches them only
        ' through its Upload branch.
        RegisterUser(myUser, "Upload", "DateTime", UChkDT.Checked)
        RegisterUser(myUser, "Upload", "Holiday", UChkHL.Checked)
        RegisterUser(myUser, "Upload", "TimeSet", UChkTS.Checked)
        RegisterUser(myUser, "Upload", "TimeZone", UChkTZ.Checked)
        RegisterUser(myUser, "Upload", "LiftAccess", UChkLA.Checked)
        RegisterUser(myUser, "Upload", "AlarmHoliday", UChkAH.Checked)
        RegisterUser(myUser, "Upload", "LCD", UChkLCD.Checked)
        RegisterUser(myUser, "Upload", "ControllerVersion", UChkCV.Checked)
        RegisterUser(myUser, "Upload", "DoorParameter", UChkDP.Checked)
        RegisterUser(myUser, "Upload", "HardwareParameter", UChkHP.Checked)
        RegisterUser(myUser, "Upload", "GlobalAntipassback", UChkGAP.Checked)
        RegisterUser(myUser, "Upload", "FireAlarmGroup", UChkFAG.Checked)
        RegisterUser(myUser, "Upload", "AlarmParameter", UChkAP.Checked)
        RegisterUser(myUser, "Upload", "UploadCard", UChkUC.Checked)
        RegisterUser(myUser, "Upload", "UploadVisitor", UChkUV.Checked)

        ' Other is the last module written. ShowData tests it last as well, in its final branch.
        RegisterUser(myUser, "Other", "ViewTransactionReport", chkViewReport.Checked)
        RegisterUser(myUser, "Other", "DeleteTransaction", chkDeleteReport.Checked)

        ' Commit runs only when the delete and all 96 inserts succeeded. An exception from any of
        ' them skips it, so nothing from this save is committed.
        mytx.Commit()
        Finally
            ' Clearing the fields before the connection closes means no later RegisterUser call
            ' can try to use this closed connection.
            mySaveTx = Nothing
            mySaveCn = Nothing
            ' Close runs on success and on failure. Any exception from the Try block still passes
            ' on to BtnEdit_Click, which does not catch it.
            mycn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Inserts one permission row. Table14_01 holds the role name, Table14_02 the module,
    ''' Table14_03 the function, and Table14_04 the allowed flag as text.
    ''' </summary>
    Protected Sub RegisterUser(sysuser As String, sysmod As String, sysfunc As String, BoolSelect As Boolean)
        Dim mycn As SqlClient.SqlConnection
        Dim sqlstr As String = ""
        ' All four values go in as parameters, so a role name containing quotes or other SQL
        ' characters is stored exactly as typed.
        sqlstr = "INSERT INTO Table14(Table14_01,Table14_02,Table14_03,Table14_04) VALUES (@sysuser,@sysmod,@sysfunc,@boolselect)"
        ' RegisterUser works in two ways. Inside SaveUser it borrows the shared connection and
        ' transaction. Called at any other time, it opens its own connection for a single insert
        ' that commits on its own.
        If mySaveTx IsNot Nothing Then
            mycn = mySaveCn
        Else
            mycn = New SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            mycn.Open()
        End If
        ' When no save is running, mySaveTx is Nothing here, and a command with no transaction
        ' runs in autocommit mode on the connection it was just given.
        Dim mycommand As New SqlClient.SqlCommand(sqlstr, mycn, mySaveTx)
        ' If() maps Nothing to an empty string, so no parameter is ever given Nothing as its
        ' value.
        mycommand.Parameters.AddWithValue("@sysuser", If(sysuser, ""))
        mycommand.Parameters.AddWithValue("@sysmod", If(sysmod, ""))
        mycommand.Parameters.AddWithValue("@sysfunc", If(sysfunc, ""))
        ' CStr on a Boolean gives "True" or "False" whatever the culture, which is what CBool in
        ' ShowData parses back.
        mycommand.Parameters.AddWithValue("@boolselect", CStr(BoolSelect))
        ' Nothing here checks whether the row already exists. Keeping one row per role, module and
        ' function depends on the caller deleting first, as SaveUser does.
        mycommand.ExecuteNonQuery()
        ' Only a connection opened by this call is closed here. The shared save connection has to
        ' stay open for the next RegisterUser call and for SaveUser's Commit.
        If mySaveTx Is Nothing Then
            mycn.Close()
        End If
    End Sub

    ''' <summary>
    ''' e.Parameter carries the role name chosen on the client. The panel re-renders with the
    ''' checkbox states that ShowData sets.
    ''' </summary>
    Protected Sub MainCallBackPanel_Callback(ByVal source As Object, ByVal e As DevExpress.Web.ASPxClasses.CallbackEventArgsBase) Handles MainCallBackPanel.Callback
        ' A callback request also runs Page_Load, which sees IsPostBack as true and skips filling
        ' the list. The boxes therefore change only through ShowData here.
        Dim myUser As String = ""
        ' The role name is taken from the client parameter as it is, and becomes the Table14_01
        ' value that ShowData matches. Picking "Operator" in the list loads exactly the rows
        ' stored under "Operator".
        myUser = e.Parameter.ToString
        If e.Parameter.ToString = "Enterprise System Admin" Or e.Parameter.ToString = "Admin de Sistema Global" Or e.Parameter.ToString = "Admin. de Sistema de la Empresa" Then
        End If
        ' Errors are passed on to the client, so a failed load does not render partial boxes.
        ShowData(myUser)
    End Sub

    ''' <summary>
    ''' Clears every permission checkbox. ShowData relies on this before applying stored rows. A
    ''' checkbox added to the page must also be added here. Otherwise it keeps the previous role's
    ''' value whenever a role has no row for it.
    ''' </summary>
    Public Sub DisableAll()
        ' The local variable holds only the Boolean that is written into every box.
        Dim myUser As Boolean = False
        chkUpdateRB.Checked = myUser
        chkAddDC.Checked = myUser
        chkEditDC.Checked = myUser
        chkDeleteDC.Checked = myUser
        chkEditGA.Checked = myUser
        chkEditGFA.Checked = myUser
        chkAddHL.Checked = myUser
        chkEditHL.Checked = myUser
        chkDeleteHL.Checked = myUser
        chkEditGCA.Checked = myUser
        chkAddTS.Checked = myUser
        chkEditTS.Checked = myUser
        chkDeleteTS.Checked = myUser
        chkAddTZ.Checked = myUser
        chkEditTZ.Checked = myUser
        chkDeleteTZ.Checked = myUser
        chkUpdateLCD.Checked = myUser
        chkEditGTE.Checked = myUser
        chkViewGTE.Checked = myUser
        chkEditGCT.Checked = myUser
        chkViewGCT.Checked = myUser
        chkEditGLA.Checked = myUser
        chkAddCU.Checked = myUser
        chkEditCU.Checked = myUser
        chkDeleteCU.Checked = myUser
        chkBatchAddCU.Checked = myUser
        chkFPulseDoor.Checked = myUser
        chkFSecurityOn.Checked = myUser
        chkFSecurityOff.Checked = myUser
        chkFDoorProperties.Checked = myUser
        chkFAknowledgeAlarm.Checked = myUser
        chkAddV.Checked = myUser
        chkEditV.Checked = myUser
        chkDeleteV.Checked = myUser
        chkAddAU.Checked = myUser
        chkEditAU.Checked = myUser
        chkDeleteAU.Checked = myUser
        chkUpdateCp.Checked = myUser
        chkEditTV.Checked = myUser

        ' The Download boxes follow, in the same order in which SaveUser writes their rows.
        DchkIFA.Checked = myUser
        DchkIAL.Checked = myUser
        DchkDP.Checked = myUser
        DchkDoorP.Checked = myUser
        DchkCIC.Checked = myUser
        DchkCUC.Checked = myUser
        DchkCDC.Checked = myUser
        DchkVIC.Checked = myUser
        DchkVUC.Checked = myUser
        DchkVDC.Checked = myUser
        DchkAP.Checked = myUser
        DchkCCD.Checked = myUser
        DchkCVD.Checked = myUser
        DchkCAP.Checked = myUser
        DchkCLCD.Checked = myUser
        DchkCGAP.Checked = myUser
        DchkCLAG.Checked = myUser
        DchkCHP.Checked = myUser
        DchkCACLO.Checked = myUser
        DchkCSCL.Checked = myUser
        DchkCVCL.Checked = myUser
        DchkCM.Checked = myUser
        DchkAP2.Checked = myUser
        DchkAA.Checked = myUser
        DchkDA.Checked = myUser
        DchkAO.Checked = myUser
        DchkDO.Checked = myUser
        DchkDT.Checked = myUser
        DchkHL.Checked = myUser
        DchkTS.Checked = myUser
        DchkTZ.Checked = myUser
        DchkLA.Checked = myUser
        DchkAH.Checked = myUser
        DchkPDO.Checked = myUser
        DchkPEB.Checked = myUser
        DchkPExB.Checked = myUser
        DchkSO.Checked = myUser
        DchkSOff.Checked = myUser

        UChkDT.Checked = myUser
        UChkHL.Checked = myUser
        UChkTS.Checked = myUser
        UChkTZ.Checked = myUser
        UChkLA.Checked = myUser
        UChkAH.Checked = myUser
        UChkLCD.Checked = myUser
        UChkCV.Checked = myUser
        UChkDP.Checked = myUser
        UChkHP.Checked = myUser
        UChkGAP.Checked = myUser
        UChkFAG.Checked = myUser
        UChkAP.Checked = myUser
        UChkUC.Checked = myUser
        UChkUV.Checked = myUser

        chkViewReport.Checked = myUser
        chkDeleteReport.Checked = myUser

        ' chkAknowledgeAllAlarm and chkBatchDelCU come at the end here, whereas SaveUser writes
        ' them among the application rows. Order makes no difference; what matters is that each of
        ' the 96 boxes is listed once.
        chkAknowledgeAllAlarm.Checked = myUser
        chkBatchDelCU.Checked = myUser


    End Sub

    ''' <summary>
    ''' Ticks every permission checkbox. It is used for the top admin roles both when showing and
    ''' when saving. A checkbox missing here would be saved as False for those roles.
    ''' </summary>
    Public Sub EnableAll()
        ' This changes only what the page shows. Table14 changes only when SaveUser runs
        ' afterwards, as it does straight after this call in BtnEdit_Click.
        Dim myUser As Boolean = True
        chkUpdateRB.Checked = myUser
        chkAddDC.Checked = myUser
        chkEditDC.Checked = myUser
        chkDeleteDC.Checked = myUser
        chkEditGA.Checked = myUser
        chkEditGFA.Checked = myUser
        chkAddHL.Checked = myUser
        chkEditHL.Checked = myUser
        chkDeleteHL.Checked = myUser
        chkEditGCA.Checked = myUser
        chkAddTS.Checked = myUser
        chkEditTS.Checked = myUser
        chkDeleteTS.Checked = myUser
        chkAddTZ.Checked = myUser
        chkEditTZ.Checked = myUser
        chkDeleteTZ.Checked = myUser
        chkUpdateLCD.Checked = myUser
        chkEditGTE.Checked = myUser
        chkViewGTE.Checked = myUser
        chkEditGCT.Checked = myUser
        chkViewGCT.Checked = myUser
        chkEditGLA.Checked = myUser
        chkAddCU.Checked = myUser
        chkEditCU.Checked = myUser
        chkDeleteCU.Checked = myUser
        chkBatchAddCU.Checked = myUser
        chkFPulseDoor.Checked = myUser
        chkFSecurityOn.Checked = myUser
        chkFSecurityOff.Checked = myUser
        chkFDoorProperties.Checked = myUser
        chkFAknowledgeAlarm.Checked = myUser
        chkAddV.Checked = myUser
        chkEditV.Checked = myUser
        chkDeleteV.Checked = myUser
        chkAddAU.Checked = myUser
        chkEditAU.Checked = myUser
        chkDeleteAU.Checked = myUser
        chkUpdateCp.Checked = myUser
        chkEditTV.Checked = myUser

        DchkIFA.Checked = myUser
        DchkIAL.Checked = myUser
        DchkDP.Checked = myUser
        DchkDoorP.Checked = myUser
        DchkCIC.Checked = myUser
        DchkCUC.Checked = myUser
        DchkCDC.Checked = myUser
        DchkVIC.Checked = myUser
        DchkVUC.Checked = myUser
        DchkVDC.Checked = myUser
        DchkAP.Checked = myUser
        DchkCCD.Checked = myUser
        DchkCVD.Checked = myUser
        DchkCAP.Checked = myUser
        DchkCLCD.Checked = myUser
        DchkCGAP.Checked = myUser
        DchkCLAG.Checked = myUser
        DchkCHP.Checked = myUser
        DchkCACLO.Checked = myUser
        DchkCSCL.Checked = myUser
        DchkCVCL.Checked = myUser
        DchkCM.Checked = myUser
        DchkAP2.Checked = myUser
        DchkAA.Checked = myUser
        DchkDA.Checked = myUser
        DchkAO.Checked = myUser
        DchkDO.Checked = myUser
        DchkDT.Checked = myUser
        DchkHL.Checked = myUser
        DchkTS.Checked = myUser
        DchkTZ.Checked = myUser
        DchkLA.Checked = myUser
        DchkAH.Checked = myUser
        DchkPDO.Checked = myUser
        DchkPEB.Checked = myUser
        DchkPExB.Checked = myUser
        DchkSO.Checked = myUser
        DchkSOff.Checked = myUser
        UChkDT.Checked = myUser
        UChkHL.Checked = myUser
        UChkTS.Checked = myUser
        UChkTZ.Checked = myUser
        UChkLA.Checked = myUser
        UChkAH.Checked = myUser
        UChkLCD.Checked = myUser
        UChkCV.Checked = myUser
        UChkDP.Checked = myUser
        UChkHP.Checked = myUser
        UChkGAP.Checked = myUser
        UChkFAG.Checked = myUser
        UChkAP.Checked = myUser
        UChkUC.Checked = myUser
        UChkUV.Checked = myUser

        chkViewReport.Checked = myUser
        chkDeleteReport.Checked = myUser

        chkAknowledgeAllAlarm.Checked = myUser
        chkBatchDelCU.Checked = myUser
    End Sub

    ''' <summary>
    ''' Changes only whether the boxes can be clicked. The Checked values that SaveUser stores are
    ''' left unchanged.
    ''' </summary>
    Public Sub EnableCheckBox()
        ' EnableCheckBox and DisableCheckBox walk the same 96 boxes as EnableAll and DisableAll. A
        ' box added to the page belongs in all four lists.
        Dim myUser As Boolean = True
        chkUpdateRB.Enabled = myUser
        chkAddDC.Enabled = myUser
        chkEditDC.Enabled = myUser
        chkDeleteDC.Enabled = myUser
        chkEditGA.Enabled = myUser
        chkEditGFA.Enabled = myUser
        chkAddHL.Enabled = myUser
        chkEditHL.Enabled = myUser
        chkDeleteHL.Enabled = myUser
        chkEditGCA.Enabled = myUser
        chkAddTS.Enabled = myUser
        chkEditTS.Enabled = myUser
        chkDeleteTS.Enabled = myUser
        chkAddTZ.Enabled = myUser
        chkEditTZ.Enabled = myUser
        chkDeleteTZ.Enabled = myUser
        chkUpdateLCD.Enabled = myUser
        chkEditGTE.Enabled = myUser
        chkViewGTE.Enabled = myUser
        chkEditGCT.Enabled = myUser
        chkViewGCT.Enabled = myUser
        chkEditGLA.Enabled = myUser
        chkAddCU.Enabled = myUser
        chkEditCU.Enabled = myUser
        chkDeleteCU.Enabled = myUser
        chkBatchAddCU.Enabled = myUser
        chkFPulseDoor.Enabled = myUser
        chkFSecurityOn.Enabled = myUser
        chkFSecurityOff.Enabled = myUser
        chkFDoorProperties.Enabled = myUser
        chkFAknowledgeAlarm.Enabled = myUser
        chkAddV.Enabled = myUser
        chkEditV.Enabled = myUser
        chkDeleteV.Enabled = myUser
        chkAddAU.Enabled = myUser
        chkEditAU.Enabled = myUser
        chkDeleteAU.Enabled = myUser
        chkUpdateCp.Enabled = myUser
        chkEditTV.Enabled = myUser

        DchkIFA.Enabled = myUser
        DchkIAL.Enabled = myUser
        DchkDP.Enabled = myUser
        DchkDoorP.Enabled = myUser
        DchkCIC.Enabled = myUser
        DchkCUC.Enabled = myUser
        DchkCDC.Enabled = myUser
        DchkVIC.Enabled = myUser
        DchkVUC.Enabled = myUser
        DchkVDC.Enabled = myUser
        DchkAP.Enabled = myUser
        DchkCCD.Enabled = myUser
        DchkCVD.Enabled = myUser
        DchkCAP.Enabled = myUser
        DchkCLCD.Enabled = myUser
        DchkCGAP.Enabled = myUser
        DchkCLAG.Enabled = myUser
        DchkCHP.Enabled = myUser
        DchkCACLO.Enabled = myUser
        DchkCSCL.Enabled = myUser
        DchkCVCL.Enabled = myUser
        DchkCM.Enabled = myUser
        DchkAP2.Enabled = myUser
        DchkAA.Enabled = myUser
        DchkDA.Enabled = myUser
        DchkAO.Enabled = myUser
        DchkDO.Enabled = myUser
        DchkDT.Enabled = myUser
        DchkHL.Enabled = myUser
        DchkTS.Enabled = myUser
        DchkTZ.Enabled = myUser
        DchkLA.Enabled = myUser
        DchkAH.Enabled = myUser
        DchkPDO.Enabled = myUser
        DchkPEB.Enabled = myUser
        DchkPExB.Enabled = myUser
        DchkSO.Enabled = myUser
        DchkSOff.Enabled = myUser

        UChkDT.Enabled = myUser
        UChkHL.Enabled = myUser
        UChkTS.Enabled = myUser
        UChkTZ.Enabled = myUser
        UChkLA.Enabled = myUser
        UChkAH.Enabled = myUser
        UChkLCD.Enabled = myUser
        UChkCV.Enabled = myUser
        UChkDP.Enabled = myUser
        UChkHP.Enabled = myUser
        UChkGAP.Enabled = myUser
        UChkFAG.Enabled = myUser
        UChkAP.Enabled = myUser
        UChkUC.Enabled = myUser
        UChkUV.Enabled = myUser

        chkViewReport.Enabled = myUser
        chkDeleteReport.Enabled = myUser

        chkAknowledgeAllAlarm.Enabled = myUser
        chkBatchDelCU.Enabled = myUser
    End Sub

    ''' <summary>
    ''' Same list as EnableCheckBox with Enabled set to False. The Checked values are left
    ''' unchanged.
    ''' </summary>
    Public Sub DisableCheckBox()
        ' False stops the administrator from changing any box. The ticks on display stay as
        ' ShowData or the last postback left them.
        Dim myUser As Boolean = False
        chkUpdateRB.Enabled = myUser
        chkAddDC.Enabled = myUser
        chkEditDC.Enabled = myUser
        chkDeleteDC.Enabled = myUser
        chkEditGA.Enabled = myUser
        chkEditGFA.Enabled = myUser
        chkAddHL.Enabled = myUser
        chkEditHL.Enabled = myUser
        chkDeleteHL.Enabled = myUser
        chkEditGCA.Enabled = myUser
        chkAddTS.Enabled = myUser
        chkEditTS.Enabled = myUser
        chkDeleteTS.Enabled = myUser
        chkAddTZ.Enabled = myUser
        chkEditTZ.Enabled = myUser
        chkDeleteTZ.Enabled = myUser
        chkUpdateLCD.Enabled = myUser
        chkEditGTE.Enabled = myUser
        chkViewGTE.Enabled = myUser
        chkEditGCT.Enabled = myUser
        chkViewGCT.Enabled = myUser
        chkEditGLA.Enabled = myUser
        chkAddCU.Enabled = myUser
        chkEditCU.Enabled = myUser
        chkDeleteCU.Enabled = myUser
        chkBatchAddCU.Enabled = myUser
        chkFPulseDoor.Enabled = myUser
        chkFSecurityOn.Enabled = myUser
        chkFSecurityOff.Enabled = myUser
        chkFDoorProperties.Enabled = myUser
        chkFAknowledgeAlarm.Enabled = myUser
        chkAddV.Enabled = myUser
        chkEditV.Enabled = myUser
        chkDeleteV.Enabled = myUser
        chkAddAU.Enabled = myUser
        chkEditAU.Enabled = myUser
        chkDeleteAU.Enabled = myUser
        chkUpdateCp.Enabled = myUser
        chkEditTV.Enabled = myUser

        DchkIFA.Enabled = myUser
        DchkIAL.Enabled = myUser
        DchkDP.Enabled = myUser
        DchkDoorP.Enabled = myUser
        DchkCIC.Enabled = myUser
        DchkCUC.Enabled = myUser
        DchkCDC.Enabled = myUser
        DchkVIC.Enabled = myUser
        DchkVUC.Enabled = myUser
        DchkVDC.Enabled = myUser
        DchkAP.Enabled = myUser
        DchkCCD.Enabled = myUser
        DchkCVD.Enabled = myUser
        DchkCAP.Enabled = myUser
        DchkCLCD.Enabled = myUser
        DchkCGAP.Enabled = myUser
        DchkCLAG.Enabled = myUser
        DchkCHP.Enabled = myUser
        DchkCACLO.Enabled = myUser
        DchkCSCL.Enabled = myUser
        DchkCVCL.Enabled = myUser
        DchkCM.Enabled = myUser
        DchkAP2.Enabled = myUser
        DchkAA.Enabled = myUser
        DchkDA.Enabled = myUser
        DchkAO.Enabled = myUser
        DchkDO.Enabled = myUser
        DchkDT.Enabled = myUser
        DchkHL.Enabled = myUser
        DchkTS.Enabled = myUser
        DchkTZ.Enabled = myUser
        DchkLA.Enabled = myUser
        DchkAH.Enabled = myUser
        DchkPDO.Enabled = myUser
        DchkPEB.Enabled = myUser
        DchkPExB.Enabled = myUser
        DchkSO.Enabled = myUser
        DchkSOff.Enabled = myUser

        UChkDT.Enabled = myUser
        UChkHL.Enabled = myUser
        UChkTS.Enabled = myUser
        UChkTZ.Enabled = myUser
        UChkLA.Enabled = myUser
        UChkAH.Enabled = myUser
        UChkLCD.Enabled = myUser
        UChkCV.Enabled = myUser
        UChkDP.Enabled = myUser
        UChkHP.Enabled = myUser
        UChkGAP.Enabled = myUser
        UChkFAG.Enabled = myUser
        UChkAP.Enabled = myUser
        UChkUC.Enabled = myUser
        UChkUV.Enabled = myUser

        chkViewReport.Enabled = myUser
        chkDeleteReport.Enabled = myUser

        chkAknowledgeAllAlarm.Enabled = myUser
        chkBatchDelCU.Enabled = myUser
    End Sub

    ''' <summary>
    ''' Loads the stored permissions of one role into the checkboxes. The three top admin names are
    ''' never read from Table14; they always show every box ticked.
    ''' </summary>
    Protected Sub ShowData(ByVal UserR As String)
        ' Names are compared exactly, using binary string comparison. "enterprise system admin" in
        ' lower case, for example, takes the database path and not this branch.
        If UserR = "Enterprise System Admin" Or UserR = "Admin de Sistema Global" Or UserR = "Admin. de Sistema de la Empresa" Then
            EnableAll()
        Else
            ' Unticking everything first makes any function with no stored row show as not
            ' allowed.
            DisableAll()

            Dim myValue As Boolean
            Dim mycn As SqlClient.SqlConnection
            Dim mydr As SqlClient.SqlDataReader
            Dim mycommand As SqlClient.SqlCommand

            ' The connection opened here is separate from SaveUser's. A load that runs after a
            ' save has finished sees only what that save committed.
            mycn = New SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            mycn.Open()
            myValue = False
            ' Only Table14_02, Table14_03 and Table14_04 are read from each row, even though every
            ' column is selected.
            mycommand = New SqlClient.SqlCommand("Select * from Table14 Where Table14_01=@sysuser", mycn)
            ' If UserR is Nothing it becomes "", so the query matches only rows stored with an
            ' empty role name.
            mycommand.Parameters.AddWithValue("@sysuser", If(UserR, ""))
            mydr = mycommand.ExecuteReader
            ' Each row sets at most one box: the module chooses a branch, and within a module with
            ' several functions, Table14_03 chooses the box. For example, ("Operator", "TimeSet",
            ' "Edit", "True") ticks chkEditTS, while ("Operator", "TimeSet", "Copy", "True")
            ' matches no function and changes nothing.
            While mydr.Read
                If UserR = "Enterprise System Admin" Then
                    myValue = True
                Else
                    ' CBool accepts "True" or "False" in any letter case, and numeric text. Any
                    ' other value in Table14_04 throws. Both callers swallow the exception, so the
                    ' remaining rows are left unapplied and their boxes stay unticked.
                    myValue = CBool(mydr("Table14_04").ToString)
                End If

                ' The module string is compared exactly as it was read. A row stored as "timeset"
                ' in lower case falls through every branch and leaves its box as DisableAll set
                ' it.
                Dim myModule As String = mydr("Table14_02").ToString

                ' Rows whose module or function matches no branch are skipped without error.
                If myModule = "ReaderBitConfiguration" Then

                    ' ReaderBitConfiguration has one box, so Table14_03 is not read here. A row
                    ' under this module with any function name sets chkUpdateRB.
                    chkUpdateRB.Checked = myValue

                ElseIf myModule = "DoorController" Then

                    ' Within DoorController the function picks one of three boxes. A function
                    ' outside Add, Edit and Delete leaves all three as DisableAll set them.
                    If mydr("Table14_03").ToString = "Add" Then
                        chkAddDC.Checked = myValue
                    ElseIf mydr("Table14_03").ToString = "Edit" Then
                        chkEditDC.Checked = myValue
                    ElseIf mydr("Table14_03").ToString = "Delete" Then
                        chkDeleteDC.Checked = myValue
                    End If

                ElseIf myModule = "GlobalAntipassback" Then
                    ' GlobalAntipassback, GroupFireAlarm, GroupCardAccess, LCD, GroupLiftAccess
                    ' and ChangePassword are matched on the module alone in the same way. The
                    ' function string SaveUser writes for them is never compared on load.
                    chkEditGA.Checked = myValue


                ElseIf myModule = "GroupFireAlarm" Then
                    chkEditGFA.Checked = myValue


                ElseIf myModule = "HolidayList" Then

                    If mydr("Table14_03").ToString = "Add" Then
                        chkAddHL.Checked = myValue
                    ElseIf mydr("Table14_03").ToString = "Edit" Then
                        chkEditHL.Checked = myValue
                    ElseIf mydr("Table14_03").ToString = "Delete" Then
                        chkDeleteHL.Checked = myValue
                    End If

                ElseIf myModule = "GroupCardAccess" Then
                    chkEditGCA.Checked = myValue


                ElseIf myModule = "TimeSet" Then

                    If mydr("Table14_03").ToString = "Add" Then
                        chkAddTS.Checked = myValue
                    ElseIf mydr("Table14_03").ToString = "Edit" Then
                        chkEditTS.Checked = myValue
                    ElseIf mydr("Table14_03").ToString = "Delete" Then
                        chkDeleteTS.Checked = myValue
                    End If

                ElseIf myModule = "TimeZone" Then

                    If mydr("Table14_03").ToString = "Add" Then
                        chkAddTZ.Checked = myValue
                    ElseIf mydr("Table14_03").ToString = "Edit" Then
                        chkEditTZ.Checked = myValue
                    ElseIf mydr("Table14_03").ToString = "Delete" Then
                        chkDeleteTZ.Checked = myValue
                    End If


                ElseIf myModule = "LCD" Then

                    chkUpdateLCD.Checked = myValue

                ElseIf myModule = "GroupTransactionEvent" Then

                    ' GroupTransactionEvent has only Edit and View. An Add or Delete row under
                    ' this module sets no box.
                    If mydr("Table14_03").ToString = "Edit" Then
                        chkEditGTE.Checked = myValue
                    ElseIf mydr("Table14_03").ToString = "View" Then
                        chkViewGTE.Checked = myValue
                    End If

                ElseIf myModule = "GroupCardTrack" Then

                    If mydr("Table14_03").ToString = "Edit" Then
                        chkEditGCT.Checked = myValue
                    ElseIf mydr("Table14_03").ToString = "View" Then
                        chkViewGCT.Checked = myValue
                    End If


                ElseIf myModule = "GroupLiftAccess" Then

                    chkEditGLA.Checked = myValue

                ElseIf myModule = "CardUser" Then

                    ' The five CardUser tests are independent exact matches, so their order does
                    ' not matter. Each one must keep the spelling SaveUser writes.
                    If mydr("Table14_03").ToString = "Add" Then
                        chkAddCU.Checked = myValue
                    ElseIf mydr("Table14_03").ToString = "Edit" Then
                        chkEditCU.Checked = myValue
                    ElseIf mydr("Table14_03").ToString = "Delete" Then
                        chkDeleteCU.Checked = myValue
                    ElseIf mydr("Table14_03").ToString = "BatchAdd" Then
                        chkBatchAddCU.Checked = myValue
                    ElseIf mydr("Table14_03").ToString = "BatchDel" Then
                        chkBatchDelCU.Checked = myValue
                    End If

                ElseIf myModule = "Visitor" Then

                    If mydr("Table14_03").ToString = "Add" Then
                        chkAddV.Checked = myValue
                    ElseIf mydr("Table14_03").ToString = "Edit" Then
                        chkEditV.Checked = myValue
                    ElseIf mydr("Table14_03").ToString = "Delete" Then
                        chkDeleteV.Checked = myValue
                    End If

                ElseIf myModule = "ApplicationUser" Then

                    If mydr("Table14_03").ToString = "Add" Then
                        chkAddAU.Checked = myValue
                    ElseIf mydr("Table14_03").ToString = "Edit" Then
                        chkEditAU.Checked = myValue
                    ElseIf mydr("Table14_03").ToString = "Delete" Then
                        chkDeleteAU.Checked = myValue
                    End If

                ElseIf myModule = "ChangePassword" Then

                    chkUpdateCp.Checked = myValue

                ElseIf myModule = "TransactionViewer" Then

                    ' Any TransactionViewer function other than AknowledgeAll goes to chkEditTV.
                    ' This includes the "View" that SaveUser writes for it.
                    If mydr("Table14_03").ToString = "AknowledgeAll" Then
                        chkAknowledgeAllAlarm.Checked = myValue
                    Else
                        chkEditTV.Checked = myValue
                    End If

                ElseIf myModule = "Download" Then

                    ' The function is read once into a local, because this branch tests up to 38
                    ' names. The first name that matches ends the chain.
                    Dim myFuncD As String = mydr("Table14_03").ToString

                    If myFuncD = "FreeAccess" Then

                        DchkIFA.Checked = myValue

                    ElseIf myFuncD = "LevelAccess" Then

                        DchkIAL.Checked = myValue

                    ElseIf myFuncD = "DownloadParameter" Then

                        DchkDP.Checked = myValue

                    ElseIf myFuncD = "DoorParameter" Then

                        DchkDoorP.Checked = myValue

                    ElseIf myFuncD = "InstallCard" Then

                        DchkCIC.Checked = myValue

                    ElseIf myFuncD = "UpdateCard" Then

                        DchkCUC.Checked = myValue

                    ElseIf myFuncD = "DeleteCard" Then

                        DchkCDC.Checked = myValue

                    ElseIf myFuncD = "InstallVCard" Then

                        DchkVIC.Checked = myValue

                    ElseIf myFuncD = "UpdateVCard" Then

                        DchkVUC.Checked = myValue

                    ElseIf myFuncD = "DeleteVCard" Then

                        DchkVDC.Checked = myValue

                    ElseIf myFuncD = "CAlarmParameter" Then

                        DchkAP.Checked = myValue

                    ElseIf myFuncD = "CCard" Then

                        DchkCCD.Checked = myValue

                    ElseIf myFuncD = "CVisitor" Then

                        DchkCVD.Checked = myValue

                    ElseIf myFuncD = "CAntipassback" Then

                        DchkCAP.Checked = myValue


                    ElseIf myFuncD = "CLCD" Then

                        DchkCLCD.Checked = myValue

                    ElseIf myFuncD = "CGlobalAntipassback" Then

                        DchkCGAP.Checked = myValue

                    ElseIf myFuncD = "CLiftAccessGroup" Then

                        DchkCLAG.Checked = myValue

                    ElseIf myFuncD = "CHardwareParameter" Then

                        DchkCHP.Checked = myValue

                    ElseIf myFuncD = "CAllCardLockout" Then

                        DchkCACLO.Checked = myValue

                    ElseIf myFuncD = "CSpecialLockout" Then

                        DchkCSCL.Checked = myValue

                    ElseIf myFuncD = "CSpecialVisitorLockout" Then

                        DchkCVCL.Checked = myValue

                    ElseIf myFuncD = "CClearMemory" Then

                        DchkCM.Checked = myValue

                    ElseIf myFuncD = "AlarmParameter" Then

                        ' This is the plain AlarmParameter function, which is separate from
                        ' CAlarmParameter above. Both tests are exact matches, so one row never
                        ' sets both DchkAP and DchkAP2.
                        DchkAP2.Checked = myValue

                    ElseIf myFuncD = "ArmAlarm" Then

                        DchkAA.Checked = myValue

                    ElseIf myFuncD = "DisarmAlarm" Then

                        DchkDA.Checked = myValue

                    ElseIf myFuncD = "ActiveOutput" Then

                        DchkAO.Checked = myValue

                    ElseIf myFuncD = "DeactiveOutput" Then

                        DchkDO.Checked = myValue

                    ElseIf myFuncD = "DateTime" Then

                        ' DateTime, Holiday, TimeSet and TimeZone here come from Download rows.
                        ' Upload rows with the same function names never get this far, because
                        ' their module sends them to the Upload branch.
                        DchkDT.Checked = myValue

                    ElseIf myFuncD = "Holiday" Then

                        DchkHL.Checked = myValue

                    ElseIf myFuncD = "TimeSet" Then

                        DchkTS.Checked = myValue

                    ElseIf myFuncD = "TimeZone" Then

                        DchkTZ.Checked = myValue

                    ElseIf myFuncD = "LiftAccess" Then

                        DchkLA.Checked = myValue

                    ElseIf myFuncD = "AlarmHoliday" Then

                        DchkAH.Checked = myValue

                    ElseIf myFuncD = "PulseDoorOpen" Then
                        ' PulseDoorOpen here and PulseDoor under FloorPlan are different strings,
                        ' so each stored value reaches only its own box.
                        DchkPDO.Checked = myValue

                    ElseIf myFuncD = "PulseBarrierEntry" Then

                        DchkPEB.Checked = myValue

                    ElseIf myFuncD = "PulseExitEntry" Then

                        DchkPExB.Checked = myValue

                    ElseIf myFuncD = "SecurityOn" Then
                        DchkSO.Checked = myValue

                    ElseIf myFuncD = "SecurityOff" Then

                        DchkSOff.Checked = myValue

                    End If


                ElseIf myModule = "Upload" Then

                    ' Upload has 15 functions, one for each UChk box, and follows the same rule:
                    ' exact match, with the first match ending the chain.
                    Dim myFuncU As String = mydr("Table14_03").ToString

                    If myFuncU = "DateTime" Then

                        UChkDT.Checked = myValue

                    ElseIf myFuncU = "Holiday" Then

                        UChkHL.Checked = myValue

                    ElseIf myFuncU = "TimeSet" Then

                        UChkTS.Checked = myValue

                    ElseIf myFuncU = "TimeZone" Then

                        UChkTZ.Checked = myValue

                    ElseIf myFuncU = "LiftAccess" Then

                        UChkLA.Checked = myValue

                    ElseIf myFuncU = "AlarmHoliday" Then

                        UChkAH.Checked = myValue

                    ElseIf myFuncU = "LCD" Then

                        UChkLCD.Checked = myValue

                    ElseIf myFuncU = "ControllerVersion" Then

                        UChkCV.Checked = myValue

                    ElseIf myFuncU = "DoorParameter" Then

                        UChkDP.Checked = myValue

                    ElseIf myFuncU = "HardwareParameter" Then

                        UChkHP.Checked = myValue

                    ElseIf myFuncU = "GlobalAntipassback" Then

                        UChkGAP.Checked = myValue

                    ElseIf myFuncU = "FireAlarmGroup" Then

                        UChkFAG.Checked = myValue

                    ElseIf myFuncU = "AlarmParameter" Then

                        UChkAP.Checked = myValue

                    ElseIf myFuncU = "UploadCard" Then

                        UChkUC.Checked = myValue

                    ElseIf myFuncU = "UploadVisitor" Then

                        UChkUV.Checked = myValue

                    End If


                ElseIf myModule = "FloorPlan" Then

                    ' FloorPlan's SecurityOn and SecurityOff reach only chkFSecurityOn and
                    ' chkFSecurityOff. The Download rows with those names were handled in the
                    ' Download branch.
                    Dim myFuncF As String = mydr("Table14_03").ToString

                    If myFuncF = "PulseDoor" Then

                        chkFPulseDoor.Checked = myValue

                    ElseIf myFuncF = "SecurityOn" Then

                        chkFSecurityOn.Checked = myValue

                    ElseIf myFuncF = "SecurityOff" Then

                        chkFSecurityOff.Checked = myValue

                    ElseIf myFuncF = "Properties" Then

                        ' The stored function is Properties, even though the box is
                        ' chkFDoorProperties.
                        chkFDoorProperties.Checked = myValue

                    ElseIf myFuncF = "AknowledgeAlarm" Then

                        chkFAknowledgeAlarm.Checked = myValue

                    End If

                ElseIf myModule = "Other" Then

                    ' Other holds only the two report boxes. A row with another function under
                    ' Other sets neither of them.
                    Dim myFuncO As String = mydr("Table14_03").ToString

                    If myFuncO = "ViewTransactionReport" Then

                        chkViewReport.Checked = myValue

                    ElseIf myFuncO = "DeleteTransaction" Then

                        chkDeleteReport.Checked = myValue

                    End If
                End If


            End While
            ' The reader and the connection are closed here only after the last row has been
            ' applied.
            mydr.Close()
            mycn.Close()

        End If
    End Sub

    ''' <summary>
    ''' This runs on every request, including callbacks and button postbacks, so the access check
    ''' below runs each time before anything else on the page.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Utility is created only to call CheckAccess.
            Dim clsUtility As New Utility
            ' Only roles allowed to edit ApplicationUser may open this page. A missing
            ' Session("Role") makes ToString throw, and the Catch turns that into the same
            ' redirect. Response.Redirect ends the request by throwing ThreadAbortException. This
            ' Catch also receives it and issues the redirect again, so both paths end at
            ' SystemAccessInfo.aspx.
            If Not clsUtility.CheckAccess(Session("Role").ToString, "ApplicationUser", "Edit") Then
                Response.Redirect("~/SystemAccessInfo.aspx")
            End If
        Catch ex As Exception
            Response.Redirect("~/SystemAccessInfo.aspx")
        End Try

        ' The role list is filled only on the first request. On postbacks and callbacks the list
        ' and the checkbox states come back from view state.
        If Not Page.IsPostBack Then
            ' Clearing first leaves the list with exactly the built-in names followed by Table15's
            ' names.
            cboUser.Items.Clear()
            ' System roles are added before the stored ones so that index 0 is the top admin role
            ' in the session language.
            LoadSystemUser()
            ' LoadUser appends after the four built-in names, so Table15's roles start at index 4
            ' in the list.
            LoadUser()
            ' Index 0 is the top admin role, so the first view always shows every box ticked.
            cboUser.SelectedIndex = 0

            ' Load errors are passed on, so the page does not render partial boxes.
            ShowData(cboUser.Text)
        End If

    End Sub

    ''' <summary>
    ''' Adds the roles stored in Table15 after the built-in ones. Rows with a NULL Table15_03 are
    ''' left out too, because NULL &lt;&gt; 'System' is not true in SQL. A stored name equal to a
    ''' built-in name appears twice in the list.
    ''' </summary>
    Public Sub LoadUser()
        Dim mycn As SqlClient.SqlConnection
        Dim mydr As SqlClient.SqlDataReader
        Dim mycommand As SqlClient.SqlCommand

        mycn = New SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        mycn.Open()

        ' Rows whose Table15_03 is 'System' are left out. The comparison follows the column's
        ' collation, so whether 'SYSTEM' in capitals is also left out is decided by the database.
        mycommand = New SqlClient.SqlCommand("Select * from Table15 WHERE Table15_03<>'System'", mycn)
        mydr = mycommand.ExecuteReader
        While mydr.Read
            ' Each name is added as a text item. When that role is selected and saved, this text
            ' becomes the Table14_01 key.
            cboUser.Items.Add(mydr("Table15_01").ToString)
        End While
        mydr.Close()
        mycn.Close()

    End Sub


    ''' <summary>
    ''' The built-in role names depend on the session language, and the displayed name is itself the
    ''' Table14 key. So "Operator" and "Operador" keep separate permission sets, while the pt-BR and
    ''' es-ES "Operador" entries share one. Any language other than pt-BR and es-ES gets the English
    ''' names.
    ''' </summary>
    Public Sub LoadSystemUser()
        ' Session("DL") is matched exactly here. A value such as "pt" or "es" falls through to the
        ' English names, even though InitializeCulture accepts it as a culture.
        If Session("DL") = "pt-BR" Then
            ' This first item ends up at index 0. It is one of the three names that ShowData and
            ' BtnEdit_Click treat as full admin.
            cboUser.Items.Add("Admin de Sistema Global")
            cboUser.Items.Add("Admin de Sistema")
            cboUser.Items.Add("Operador")
            cboUser.Items.Add("Operador de Ponto")
        ElseIf Session("DL") = "es-ES" Then
            cboUser.Items.Add("Admin. de Sistema de la Empresa")
            cboUser.Items.Add("Admin. de Sistema")
            cboUser.Items.Add("Operador")
            cboUser.Items.Add("Operador de Asistencia")
        Else
            ' "Enterprise System Admin" at index 0 is the English admin name that those same tests
            ' accept.
            cboUser.Items.Add("Enterprise System Admin")
            cboUser.Items.Add("System Admin")
            cboUser.Items.Add("Operator")
            ' Each language adds four names. Page_Load depends only on the first of them being the
            ' admin role.
            cboUser.Items.Add("Time Attendant")
        End If


    End Sub

    ''' <summary>
    ''' Response.Redirect ends this request, so nothing after the click handler in the page cycle
    ''' runs for this postback.
    ''' </summary>
    Protected Sub ASPxButton1_Click(sender As Object, e As EventArgs) Handles ASPxButton1.Click
        ' Leaves without saving, so unsaved checkbox changes are lost.
        Response.Redirect("~/Main.aspx")
    End Sub

End Class
