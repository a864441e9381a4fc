Imports DevExpress.Web
Imports System.Threading
Imports System.Globalization
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Configuration

Partial Public Class EditCardUser
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Casts Context.Profile to DefaultProfile. CType throws InvalidCastException if the configured
    ''' profile provider hands back another profile type.
    ''' </summary>
    Protected ReadOnly Property Profile() As System.Web.Profile.DefaultProfile
        Get
            Return CType(Context.Profile, System.Web.Profile.DefaultProfile)

        End Get
    End Property

    ''' <summary>
    ''' Gives the HttpApplication object that is serving the current request, read from the current
    ''' HttpContext.
    ''' </summary>
    Protected ReadOnly Property ApplicationInstance() As System.Web.HttpApplication

        Get
            Return Context.ApplicationInstance
        End Get
 
    End Property

    ''' <summary>
    ''' Runs before the controls are built, so the culture taken from the DL session value decides
    ''' which page resources GetLocalResourceObject returns in BtnAdd_Click. It also sets the
    ''' formats that Format produces in LoadCombo and ShowData, including the AM/PM designator
    ''' written by the "tt" pattern.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim strLanguage As String
        If Not Session("DL") = "" Then
            strLanguage = Session("DL").ToString
        Else
            strLanguage = "en-US"
        End If
        UICulture = strLanguage
        Culture = strLanguage
        Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture(strLanguage)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(strLanguage)
        MyBase.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Clearing DAction means that reopening this page without choosing an action lands in the Case
    ''' Else branch of Page_Load, which redirects to Default.aspx instead of restoring the last form
    ''' mode.
    ''' </summary>
    Protected Sub BtnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Session("DAction") = ""
        Response.Redirect("CardUserView.aspx")
    End Sub

    ''' <summary>
    ''' All setup runs only on the first request. Postbacks skip it, so the values the user typed
    ''' and the lists filled here come back through view state for BtnAdd_Click to read. Any
    ''' exception during setup puts its message in Session("Error") and sends the user to info.aspx.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim LoadImageScript As String
        Try
            If Not Page.IsPostBack Then
                ' UCase makes the EnableVirdi34bit setting case-insensitive, so "yes" and "Yes"
                ' also count. The user ID box is read-only. GetMaxUserID fills it for Add and New,
                ' and ShowData fills it for Edit.
                If UCase(ConfigurationManager.AppSettings("EnableVirdi34bit")) = "YES" Then
                    lblUserID.Visible = True
                    txtUserID.Visible = True
                    txtUserID.Enabled = False
                End If
                ' Only pt-BR and es-ES get captions here. Every other culture keeps the captions
                ' from the markup.
                If Session("DL") = "pt-BR" Then
                    Label18.Text = "Liberar Antipassback :"
                    chkBypassAP.Text = "Sim"
                    Label17.Text = "Ronda de Guarda : "
                    chkGuardTour.Text = "Sim"
                    chkActive.Text = "Ativo"
                    Label1.Text = "Nr Ramal : "
                    Label16.Text = "Posição : "
                    chkNonExpired.Text = "Nao Expira"
                    Label2.Text = "Data de Expiracao :"
                    Label19.Text = "Horario de Expiracao :"
                    ASPxRoundPanel2.HeaderText = "Config do Horario de Trabalho"
                    rb1.Text = "Config do Periodo"
                    rb2.Text = "Agendamento"
                ElseIf Session("DL") = "es-ES" Then
                    Label18.Text = "Liberar Antipassback :"
                    chkBypassAP.Text = "sí"
                    Label17.Text = "Ronda de Guarda : "
                    chkGuardTour.Text = "sí"
                    chkActive.Text = "Ativo"
                    Label1.Text = "Nr de empleado : "
                    Label16.Text = "Posición : "
                    chkNonExpired.Text = "No expiró"
                    Label2.Text = "Fecha Expiración :"
                    Label19.Text = "Horario Expiración :"
                    ASPxRoundPanel2.HeaderText = "Modo Horario de Trabajo"
                    rb1.Text = "Modo Sistema"
                    rb2.Text = "Programación de Cometidos"
                End If

                ' The script finds the upload box by its full generated client ID. Renaming or
                ' moving any of the naming containers in that ID makes getElementById return null
                ' on the client.
                LoadImageScript = "<script language=javascript>function LoadImage() { " & _
                  "Image.SetImageUrl(document.getElementById('ctl00_ContentPlaceMain_ASPxRoundPanelBody_ASPxRoundPanel1_FileUpload1').value); }" & _
                  "</" & "script>"

                ' The key check keeps the same script block from being registered twice within one
                ' render.
                If Not Page.IsStartupScriptRegistered("LoadclientScript") Then
                    Page.RegisterStartupScript("LoadclientScript", LoadImageScript)
                End If


                Dim u As New Utility
                ' When CheckTime returns False, the duty radio and its list are not rendered. The
                ' user then cannot pick the duty mode, and BtnAdd_Click records the SYSTEM mode.
                If u.CheckTime = False Then
                    rb2.Visible = False
                    cboDuty.Visible = False
                End If
                lblMessage.Text = ""
                ' LoadAccessLvl and LoadLiftLvl only append items and never clear their lists, so
                ' the two lists are emptied here first.
                cboAccessLevel.Items.Clear()
                cboLiftAccess.Items.Clear()
                ' The lists must be filled before the Select Case below. ShowData selects values
                ' in them by SelectedValue and Value, and a selection can only land on items that
                ' already exist.
                LoadCombo()
                LoadAccessLvl()
                LoadLiftLvl()
                LoadRackLvl()
                LoadDept()
                LoadWorkTimeMode()
                ' New cards default to active. For Edit, ShowData overwrites this with the stored
                ' Status.
                chkActive.Checked = True
                ' DAction holds the mode chosen on the card list page. Add, New and Edit enter the
                ' single-card form. BatchAdd enters the range form. An empty or missing value
                ' falls to Case Else.
                Select Case Session("DAction")
                    Case "Edit"
                        ShowData()
                        TxtCardNo.Focus()
                    Case "New"
                        lblEndCard.Visible = False
                        txtCardNo2.Visible = False
                        TxtCardNo.Focus()
                        If UCase(ConfigurationManager.AppSettings("EnableVirdi34bit")) = "YES" Then
                            txtUserID.Text = GetMaxUserID()
                        End If
                    ' Add behaves exactly like New: one card number, with the range end box
                    ' hidden.
                    Case "Add"
                        lblEndCard.Visible = False
                        txtCardNo2.Visible = False
                        TxtCardNo.Focus()
                        If UCase(ConfigurationManager.AppSettings("EnableVirdi34bit")) = "YES" Then
                            txtUserID.Text = GetMaxUserID()
                        End If
                    ' The batch form hides the photo and user ID inputs. The batch branch of
                    ' BtnAdd_Click inserts only a fixed subset of columns and stores no photo.
                    Case "BatchAdd"
                        ASPxImage1.Visible = False
                        lblto.Visible = True
                        lblEndCard.Visible = True
                        txtCardNo2.Visible = True
                        FileUpload1.Visible = False
                        Image1.Visible = False
                        If UCase(ConfigurationManager.AppSettings("EnableVirdi34bit")) = "YES" Then
                            lblUserID.Visible = False
                            txtUserID.Visible = False
                            txtUserID.Enabled = False
                            txtUserID.Text = ""
                        End If
                    Case Else
                        ' Passing False stops Redirect from aborting the thread. Inside this Try,
                        ' an abort would surface as a ThreadAbortException in the Catch and
                        ' redirect a second time, to info.aspx.
                        Response.Redirect("~/Default.aspx", False)
                End Select
            End If
        Catch ex As Exception
            Session("Error") = ex.Message.ToString
            Response.Redirect("~/info.aspx")
        End Try
    End Sub

    ''' <summary>
    ''' Fills the date and time pick lists with zero-padded text that matches what ShowData later
    ''' assigns. Years run from 2007 to 2030 and hours from 01 to 12, with the AM/PM designator kept
    ''' separately in txtTimeShift. The lists then default to the current moment: at 14:05, the hour
    ''' is "02", the minute is "05", and txtTimeShift holds the culture's PM designator.
    ''' </summary>
    Sub LoadCombo()
        Dim i As Integer
        txtDay.Items.Clear()
        For i = 1 To 31
            txtDay.Items.Add(Format(i, "00"))
        Next

        txtMonth.Items.Clear()
        For i = 1 To 12
            txtMonth.Items.Add(Format(i, "00"))
        Next

        txtYear.Items.Clear()
        For i = 2007 To 2030
            txtYear.Items.Add(Format(i, "00"))
        Next

        txtHour.Items.Clear()
        For i = 1 To 12
            txtHour.Items.Add(Format(i, "00"))
        Next

        txtMinute.Items.Clear()
        For i = 0 To 59
            txtMinute.Items.Add(Format(i, "00"))
        Next

        ' The list is not cleared and runs from "01" to "255", so the item at index 0 is "01".
        ' BtnAdd_Click stores the selected index and ShowData sets the index from the stored
        ' value, so the pair round-trips. Choosing "05" (index 4) stores "04", and reloading that
        ' card selects index 4, which is "05" again.
        For i = 1 To 255
            cboDualCardGroup.Items.Add(Format(i, "00"))
        Next

        txtDay.Text = Format(Date.Today, "dd")
        txtMonth.Text = Format(Date.Today, "MM")
        txtYear.Text = Format(Date.Today, "yyyy")
        txtHour.Text = Format(Now(), "hh")
        txtMinute.Text = Format(Now(), "mm")
        txtTimeShift.Text = Format(Now(), "tt")
    End Sub

    ''' <summary>
    ''' Loads departments with the description as the text and DepartmenID as the value, then
    ''' selects the first one. If an earlier save in this session left DefaultDept behind (see the
    ''' end of BtnAdd_Click), the item with that department name is selected instead, so consecutive
    ''' adds keep the same department.
    ''' </summary>
    Protected Sub LoadDept()
        Dim SQLcmd As SqlCommand
        Dim objConn As SqlConnection
        Dim dr As SqlDataReader

        objConn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        objConn.Open()
        cboDepartment.Items.Clear()
        SQLcmd = New SqlCommand("Select * from Departmenttbl Order By DepartmentDescription", objConn)
        dr = SQLcmd.ExecuteReader
        While dr.Read()
            cboDepartment.Items.Add(dr("DepartmentDescription").ToString, dr("DepartmenID").ToString)
        End While
        If cboDepartment.Items.Count > 0 Then cboDepartment.SelectedIndex = 0
        dr.Close()
        objConn.Close()

        If Not IsNothing(Session("DefaultDept")) Then cboDepartment.Text = Session("DefaultDept").ToString


    End Sub

    ''' <summary>
    ''' Reads two tables in turn over one open connection. The first reader is closed before the
    ''' second ExecuteReader because a connection allows only one open reader. The values loaded
    ''' here (SystemID and DutyID) are what BtnAdd_Click saves as EmployeeSystemID, depending on
    ''' which radio is checked.
    ''' </summary>
    Protected Sub LoadWorkTimeMode()
        Dim SQLcmd As SqlCommand
        Dim objConn As SqlConnection
        Dim dr As SqlDataReader

        objConn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        objConn.Open()
        cboSystem.Items.Clear()
        cboDuty.Items.Clear()
        SQLcmd = New SqlCommand("Select * from Systemtbl", objConn)
        dr = SQLcmd.ExecuteReader
        While dr.Read()
            cboSystem.Items.Add(dr("Systemtbl_01").ToString, dr("SystemID").ToString)
        End While
        SQLcmd.Dispose()
        If cboSystem.Items.Count > 0 Then cboSystem.SelectedIndex = 0
        dr.Close()

        SQLcmd = New SqlCommand("Select * from DutyTable", objConn)
        dr = SQLcmd.ExecuteReader
        While dr.Read()
            cboDuty.Items.Add(dr("Name").ToString, dr("DutyID").ToString)
        End While
        If cboDuty.Items.Count > 0 Then cboDuty.SelectedIndex = 0
        dr.Close()

        objConn.Close()

    End Sub


    ''' <summary>
    ''' The cast to Int gives a numeric order, so level "10" follows "9" instead of falling between
    ''' "1" and "2". AccessNoCardDBTmp must therefore hold only integer text; otherwise the CAST
    ''' makes the query throw and Page_Load redirects to info.aspx. Each item shows the number plus
    ''' its description and keeps the bare number as its value.
    ''' </summary>
    Sub LoadAccessLvl()
        Dim objConn As SqlConnection
        Dim SQLcmd As SqlCommand
        Dim dr As SqlDataReader


        objConn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        objConn.Open()

        SQLcmd = New SqlCommand("Select Distinct AccessNoCardDBTmp,AccessNoTmptbl_01,CAST(AccessNoCardDBTmp AS Int) AS SeqNo from AccessNoTmpTbl Order By SeqNo", objConn)
        dr = SQLcmd.ExecuteReader()
        While dr.Read()
            Dim v1 As New System.Web.UI.WebControls.ListItem
            v1.Text = dr("AccessNoCardDBTmp").ToString & " - " & dr("AccessNoTmptbl_01").ToString
            v1.Value = dr("AccessNoCardDBTmp").ToString
            cboAccessLevel.Items.Add(v1)
        End While
        dr.Close()
        objConn.Close()

        ' With an empty table the list still gets a single "01" item. This keeps the access level
        ' check in BtnAdd_Click from stopping every save.
        If cboAccessLevel.Items.Count <= 0 Then
            Dim v1 As New System.Web.UI.WebControls.ListItem
            v1.Text = "01"
            v1.Value = "01"
            cboAccessLevel.Items.Add(v1)
        End If
    End Sub

    ''' <summary>
    ''' Adds a fixed "00" entry once, just before the first row, so it appears only when Table18 has
    ''' rows. An empty table falls through to the two bare items "00" and "01" below. DISTINCT works
    ''' on the pair of columns, so one ID with two descriptions appears twice. The value chosen here
    ''' is saved as CardDB_01.
    ''' </summary>
    Sub LoadLiftLvl()
        Dim objConn As SqlConnection
        Dim SQLcmd As SqlCommand
        Dim dr As SqlDataReader


        objConn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        objConn.Open()

        SQLcmd = New SqlCommand("Select Distinct Table18_02,Table18_05 from Table18", objConn)
        dr = SQLcmd.ExecuteReader()
        Dim i As Integer = 0
        While dr.Read()
            If i = 0 Then
                Dim v2 As New System.Web.UI.WebControls.ListItem
                If Session("DL") = "pt-BR" Then
                    v2.Text = "00 - Acesso Nao Permitido"
                Else
                    v2.Text = "00 - No Access"
                End If
                v2.Value = "00"
                cboLiftAccess.Items.Add(v2)
            End If
            Dim v1 As New System.Web.UI.WebControls.ListItem
            v1.Text = dr("Table18_02").ToString & " - " & dr("Table18_05").ToString
            v1.Value = dr("Table18_02").ToString
            cboLiftAccess.Items.Add(v1)
            i = i + 1
        End While
        dr.Close()
        objConn.Close()

        If cboLiftAccess.Items.Count <= 0 Then
            cboLiftAccess.Items.Add("00")
            cboLiftAccess.Items.Add("01")
        End If
    End Sub

    ''' <summary>
    ''' Builds one item per distinct LiftID and description pair. In pt-BR and es-ES, a LiftID of
    ''' "00" is labelled with fixed local text instead of its description. The list is not cleared
    ''' first, so it relies on being filled only once, on the first load.
    ''' </summary>
    Sub LoadRackLvl()
        Dim objConn As SqlConnection
        Dim SQLcmd As SqlCommand
        Dim dr As SqlDataReader

        objConn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        objConn.Open()
        SQLcmd = New SqlCommand("Select Distinct LiftID,Descr from RackAccess", objConn)
        dr = SQLcmd.ExecuteReader()
        While dr.Read()
            If Session("DL") = "pt-BR" Then
                If dr("LiftID").ToString = "00" Then
                    Dim v1 As New System.Web.UI.WebControls.ListItem
                    v1.Text = dr("LiftID").ToString & " - " & "Acesso Nao Permitido"
                    v1.Value = dr("LiftID").ToString
                    cboRackAccessLevel.Items.Add(v1)
                ElseIf dr("LiftID").ToString = "00" Then
                    Dim v1 As New System.Web.UI.WebControls.ListItem
                    v1.Text = dr("LiftID").ToString & " - " & "Acesso Livre 24 Hrs"
                    v1.Value = dr("LiftID").ToString
                    cboRackAccessLevel.Items.Add(v1)
                Else
                    Dim v1 As New System.Web.UI.WebControls.ListItem
                    v1.Text = dr("LiftID").ToString & " - " & dr("Descr").ToString
                    v1.Value = dr("LiftID").ToString
                    cboRackAccessLevel.Items.Add(v1)
                End If
            ElseIf Session("DL") = "es-ES" Then
                If dr("LiftID").ToString = "00" Then
                    Dim v1 As New System.Web.UI.WebControls.ListItem
                    v1.Text = dr("LiftID").ToString & " - " & "Sin acceso"
                    v1.Value = dr("LiftID").ToString
                    cboRackAccessLevel.Items.Add(v1)
                ElseIf dr("LiftID").ToString = "00" Then
                    Dim v1 As New System.Web.UI.WebControls.ListItem
                    v1.Text = dr("LiftID").ToString & " - " & "Pleno acceso"
                    v1.Value = dr("LiftID").ToString
                    cboRackAccessLevel.Items.Add(v1)
                Else
                    Dim v1 As New System.Web.UI.WebControls.ListItem
                    v1.Text = dr("LiftID").ToString & " - " & dr("Descr").ToString
                    v1.Value = dr("LiftID").ToString
                    cboRackAccessLevel.Items.Add(v1)
                End If
            Else
                Dim v1 As New System.Web.UI.WebControls.ListItem
                v1.Text = dr("LiftID").ToString & " - " & dr("Descr").ToString
                v1.Value = dr("LiftID").ToString
                cboRackAccessLevel.Items.Add(v1)
            End If
        End While
        dr.Close()
        objConn.Close()
    End Sub

    ''' <summary>
    ''' Loads the CardDB row for Session("CardNo"), the stored card number passed from the list
    ''' page. It does two jobs: it fills the form, and it saves the original values under the rrc
    ''' session keys. BtnAdd_Click compares those keys with the edited controls to write one audit
    ''' entry per changed field. It must run after the Load methods, because it selects existing
    ''' list items.
    ''' </summary>
    Protected Sub ShowData()
        Dim SQLcmd As SqlCommand
        Dim objConn As SqlConnection
        Dim dr As SqlDataReader
        Dim bImage As Byte()

        objConn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        objConn.Open()
        SQLcmd = New SqlCommand("Select * from CardDB WHere CardNo='" & Session("CardNo") & "'", objConn)
        dr = SQLcmd.ExecuteReader
        If dr.Read Then
            Session("rrcName") = dr("Name").ToString
            Session("rrcAL") = dr("AccessLevel").ToString
            Session("rrcLAL") = dr("CardDB_01").ToString
            Session("rrcCardNo") = dr("CardNo").ToString
            ' Status, PinCardNo, BypassAP and NonExpired are kept as the raw field objects.
            ' BtnAdd_Click either compares them with checkbox Booleans under late binding or calls
            ' ToString on them.
            Session("rrcActive") = dr("Status")
            Session("rrcPinNo") = dr("PinCardNo")
            Session("rrcByPassAP") = dr("BypassAP")
            ' CBool on the text accepts "True", "False" and numeric text such as "1". An empty
            ' value from a NULL column makes CBool throw, which leaves ShowData and ends in
            ' Page_Load's redirect to info.aspx.
            Session("rrcAlarmCard") = CBool(dr("AlarmCard").ToString)
            Session("rrcGuardTour") = CBool(dr("GTCard").ToString)
            Session("rrcNonExpired") = dr("NonExpired")
            Session("rrcCompany") = dr("CardDB_09").ToString
            Session("rrcIC") = dr("CardDB_10").ToString
            Session("rrcStaffNo") = dr("Region").ToString
            Session("rrcPosition") = dr("Title").ToString
            Session("rrcTelNo") = dr("CardDB_14").ToString
            Session("rrcHpNo") = dr("CardDB_15").ToString
            Session("rrcEmail") = dr("CardDB_07").ToString
            Session("rrcAddress") = dr("CardDB_08").ToString
            Session("rrcWorkTimeMode") = dr("CardDB_13").ToString
            TxtName.Text = dr("Name").ToString
            cboAccessLevel.SelectedValue = dr("AccessLevel").ToString
            ' The stored group is used directly as the list index, matching the index BtnAdd_Click
            ' writes. See LoadCombo.
            cboDualCardGroup.SelectedIndex = Val(dr("DualCardGroup").ToString)
            TxtCardNo.Text = dr("CardNo").ToString
            TxtCardPinNo.Text = dr("PinCardNo").ToString
            TxtCompany.Text = dr("CardDB_09").ToString
            cboLiftAccess.SelectedValue = dr("CardDB_01").ToString
            ChkAlarmCard.Checked = CBool(dr("AlarmCard").ToString)
            chkGuardTour.Checked = CBool(dr("GTCard").ToString)
            chkBypassAP.Checked = dr("BypassAP")
            ' Photo is read as a byte array. An empty array makes the code below show the
            ' placeholder picture.
            bImage = dr("Photo")
            TxtVehicleNo.Text = dr("CardDB_02").ToString
            TxtUnitNo.Text = dr("CardDB_03").ToString
            TxtParking.Text = dr("CardDB_05").ToString
            TxtStatus.Text = dr("CardDB_04").ToString
            TxtIc.Text = dr("CardDB_10").ToString
            txtStaffNo.Text = dr("Region").ToString
            txtPosition.Text = dr("Title").ToString
            cboRackAccessLevel.SelectedValue = dr("RackAccessLevel").ToString
            chkActive.Checked = dr("Status")
            TxtRemark.Text = dr("CardDB_11").ToString
            cboDepartment.Value = dr("DepartmentID_").ToString
            ' The snapshot is taken after Value is set, so it holds the displayed department name.
            ' BtnAdd_Click compares that name, not the ID, with cboDepartment.Text.
            Session("rrcDepartment") = cboDepartment.Text
            txtTel.Text = dr("CardDB_14").ToString
            txtHp.Text = dr("CardDB_15").ToString
            txtEmail.Text = dr("CardDB_07").ToString
            txtAddress.Text = dr("CardDB_08").ToString
            cboFingerPrintMode.SelectedValue = Val(dr("FPMode").ToString)

            ' An empty or SYSTEM mode checks rb1 and selects the stored ID in cboSystem. DUTY
            ' checks rb2 and selects it in cboDuty. Any other stored mode leaves both radios as
            ' the markup sets them.
            If dr("CardDB_13").ToString = "" Or dr("CardDB_13").ToString = "SYSTEM" Then
                rb1.Checked = True
                cboSystem.Value = dr("EmployeeSystemID").ToString
            ElseIf dr("CardDB_13").ToString = "DUTY" Then
                rb2.Checked = True
                cboDuty.Value = dr("EmployeeSystemID").ToString
            End If

            ' A NULL ExpiryDate gives empty text, which Visual Basic treats as equal to Nothing,
            ' so the date lists keep LoadCombo's current date. Any exception in this block is
            ' swallowed, and the fields after the failing line keep their defaults.
            Try
                If Trim(dr("ExpiryDate").ToString) <> Nothing Then
                    txtDay.Text = Format(CDate(dr("ExpiryDate")).Day, "00")
                    txtMonth.Text = Format(CDate(dr("ExpiryDate")).Month, "00")
                    txtYear.Text = Format(CDate(dr("ExpiryDate")).Year, "0000")
                    ' The hour is split into a 12-hour value plus a designator to fit the lists. A
                    ' stored 18:30 becomes hour "06", minute "30" and the culture's PM designator.
                    txtHour.Text = Format(CDate(dr("ExpiryDate")), "hh")
                    txtMinute.Text = Format(CDate(dr("ExpiryDate")).Minute, "00")
                    txtTimeShift.Text = Format(CDate(dr("ExpiryDate")), "tt")
                End If
                chkNonExpired.Checked = dr("NonExpired")

                ' A non-expiring card locks only the day, month and year lists. The hour and
                ' minute lists stay enabled.
                If chkNonExpired.Checked Then
                    txtDay.Enabled = False
                    txtMonth.Enabled = False
                    txtYear.Enabled = False
                Else
                    txtDay.Enabled = True
                    txtMonth.Enabled = True
                    txtYear.Enabled = True
                End If

                If UCase(ConfigurationManager.AppSettings("EnableVirdi34bit")) = "YES" Then
                    txtUserID.Text = dr("UserID")
                End If

            Catch ex As Exception

            End Try

        End If
        dr.Close()
        objConn.Close()

        ' A card with a stored photo gets its picture from GetImage.aspx, keyed by the card number
        ' shown in the form. An empty photo shows the fixed placeholder image.
        If bImage.Length < 1 Then
            Image1.ImageUrl = "~/webimage/nophoto.jpg"
        Else
            Image1.ImageUrl = "GetImage.aspx?CardNo=" & TxtCardNo.Text
        End If

    End Sub

    ''' <summary>
    ''' Saves the form. Single-card modes first pass the field checks and the duplicate checks, then
    ''' run one UPDATE or INSERT, store a photo if one was given, copy the person to the linked
    ''' staff database and show the confirmation popup. BatchAdd instead inserts one row for each
    ''' number in a range and returns to the list. Each outcome also writes audit entries through
    ''' Utility.AuditTrial.
    ''' </summary>
    Protected Sub BtnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        Dim objConn As SqlConnection
        Dim SQLcmd As SqlCommand
        Dim bSqlStr As String
        ' These defaults are saved when neither work-time radio is checked.
        Dim bSystemID As String = "1"
        Dim bWTMode As String = "SYSTEM"
        Dim strExpDate As String
        Dim oUtil1 As Utility


        ' The checks run in order, and the first failure shows a localized message, focuses the
        ' field and stops before any database work. The checks are: a non-empty name, a numeric
        ' card number, a numeric PIN and an access level.
        If TxtName.Text = "" Then
            lblMessage.Text = Me.GetLocalResourceObject("String2").ToString
            SetFocus(TxtName)
            Exit Sub
        End If

        If TxtCardNo.Text = "" Then
            lblMessage.Text = Me.GetLocalResourceObject("String3").ToString
            SetFocus(TxtCardNo)
            Exit Sub
        End If

        If Not IsNumeric(TxtCardNo.Text) Then
            lblMessage.Text = Me.GetLocalResourceObject("String4").ToString
            SetFocus(TxtCardNo)
            Exit Sub
        End If

        If TxtCardPinNo.Text = "" Then
            lblMessage.Text = Me.GetLocalResourceObject("String5").ToString
            SetFocus(TxtCardPinNo)
            Exit Sub
        End If

        If Not IsNumeric(TxtCardPinNo.Text) Then
            lblMessage.Text = Me.GetLocalResourceObject("String4").ToString
            SetFocus(TxtCardPinNo)
            Exit Sub
        End If

        If cboAccessLevel.Text = "" Then
            lblMessage.Text = Me.GetLocalResourceObject("String6").ToString
            SetFocus(cboAccessLevel)
            Exit Sub
        End If


        ' Add and New always check that the number is free. Edit checks only when the number
        ' really changed. The typed value is padded and compared with the stored number, so typing
        ' "123" for card "0000000123" skips the check.
        If Not Session("DAction") = "BatchAdd" Then
            If Not Session("DAction") = "Edit" Then
                If CheckCardNo(TxtCardNo.Text) = True Then
                    lblMessage.Text = "Card No : " & TxtCardNo.Text & " already exist in our card profile."
                    SetFocus(TxtCardNo)
                    Exit Sub
                End If
            Else
                If Format(Val(TxtCardNo.Text), "0000000000") <> Session("rrcCardNo").ToString Then
                    If CheckCardNo(TxtCardNo.Text) = True Then
                        lblMessage.Text = "Card No : " & TxtCardNo.Text & " already exist in our card profile."
                        SetFocus(TxtCardNo)
                        Exit Sub
                    End If
                End If
            End If

            ' An open visitor check-in is searched only when CheckFVMSIntegrated reports the link
            ' as on.
            If CheckFVMSIntegrated() Then
                If CheckVisitorCardNo(TxtCardNo.Text) = True Then
                    lblMessage.Text = "Card No : " & TxtCardNo.Text & " already exist in our visitor card profile."
                    SetFocus(TxtCardNo)
                    Exit Sub
                End If
            End If

            ' Both temporary card checks run for every single-card save, including an Edit that
            ' keeps its number.
            If CheckTempCardNo(TxtCardNo.Text) = True Then
                lblMessage.Text = "Card No : " & TxtCardNo.Text & " already exist in our temporary card profile."
                SetFocus(TxtCardNo)
                Exit Sub
            End If

            If CheckTempReservCardNo(TxtCardNo.Text) = True Then
                lblMessage.Text = "Card No : " & TxtCardNo.Text & " are reserved under temporary card profile."
                SetFocus(TxtCardNo)
                Exit Sub
            End If

            ' rb2 is tested first. The chosen list's value becomes EmployeeSystemID, and the mode
            ' word is saved into CardDB_13.
            If rb2.Checked = True Then
                bSystemID = cboDuty.Value
                bWTMode = "DUTY"
            ElseIf rb1.Checked = True Then
                bSystemID = cboSystem.Value
                bWTMode = "SYSTEM"
            End If
            ' Builds the expiry as year, month and day digits with no separators, then
            ' hour:minute:00 and the designator. SQL Server reads this unseparated date form the
            ' same way in every language setting. The string is passed as a parameter and is
            ' written even for non-expiring cards.
            strExpDate = txtYear.Text & txtMonth.Text & txtDay.Text & " " & txtHour.Text & ":" & txtMinute.Text & ":00 " & txtTimeShift.Text

            ' The card number, group and flag columns are put into the text as literals, and the
            ' remaining fields go in as parameters. IIf gives 1 or 0 for each checkbox.
            If Session("DAction") = "Edit" Then

                bSqlStr = "UPDATE CardDB set "
                bSqlStr = bSqlStr & "CardNo = '" & Format(Val(TxtCardNo.Text), "0000000000") & "',"
                bSqlStr = bSqlStr & "PinCardNo = @PinCardNo,"
                bSqlStr = bSqlStr & "AccessLevel = @AccessLevel,"
                bSqlStr = bSqlStr & "RackAccessLevel = @RackAccessLevel,"
                ' The index, not the item text, is stored. See LoadCombo for the round trip.
                bSqlStr = bSqlStr & "DualCardGroup = '" & Format(cboDualCardGroup.SelectedIndex, "00") & "',"
                bSqlStr = bSqlStr & "Name = @Name,"
                bSqlStr = bSqlStr & "Region = @Region,"
                bSqlStr = bSqlStr & "Title = @Title,"
                bSqlStr = bSqlStr & "CardDB_10 = @CardDB_10,"
                bSqlStr = bSqlStr & "CardDB_09 = @CardDB_09,"
                bSqlStr = bSqlStr & "CardDB_01 = @CardDB_01,"
                bSqlStr = bSqlStr & "AlarmCard = " & IIf(ChkAlarmCard.Checked = True, 1, 0) & ","
                bSqlStr = bSqlStr & "GTCard = " & IIf(chkGuardTour.Checked = True, 1, 0) & ","
                bSqlStr = bSqlStr & "BypassAP = '" & IIf(chkBypassAP.Checked = True, 1, 0) & "',"
                bSqlStr = bSqlStr & "Status = '" & IIf(chkActive.Checked = True, 1, 0) & "',"
                bSqlStr = bSqlStr & "CardDB_02 = @CardDB_02,"
                bSqlStr = bSqlStr & "CardDB_03 = @CardDB_03,"
                bSqlStr = bSqlStr & "CardDB_04 = @CardDB_04,"
                bSqlStr = bSqlStr & "CardDB_05 = @CardDB_05,"
                bSqlStr = bSqlStr & "CardDB_11 = @CardDB_11,"
                ' Every save clears CardDB_12.
                bSqlStr = bSqlStr & "CardDB_12 = '" & "" & "',"
                bSqlStr = bSqlStr & "CardDB_13 = '" & bWTMode & "',"
                bSqlStr = bSqlStr & "DepartmentID_ = @DepartmentID_,"
                bSqlStr = bSqlStr & "FPMode = @FPMode,"
                bSqlStr = bSqlStr & "CardDB_14 = @CardDB_14,"
                bSqlStr = bSqlStr & "CardDB_15 = @CardDB_15,"
                bSqlStr = bSqlStr & "CardDB_07 = @CardDB_07,"
                bSqlStr = bSqlStr & "CardDB_08 = @CardDB_08,"
                bSqlStr = bSqlStr & "NonExpired = '" & IIf(chkNonExpired.Checked = True, "1", "0") & "',"
                bSqlStr = bSqlStr & "ExpiryDate = @ExpiryDate,"
                bSqlStr = bSqlStr & "EmployeeSystemID = @EmployeeSystemID"

                ' The row is found by the original number kept in Session("CardNo"), so a changed
                ' card number rewrites the key of the same row.
                bSqlStr = bSqlStr & " Where CardNo='" & Session("CardNo") & "'"

                ' The audit entries are written before the UPDATE runs, so they stay even if the
                ' statement later fails. Each changed field gets its own entry, and single quotes
                ' are stripped from the text before it is passed to AuditTrial.
                oUtil1 = New Utility
                oUtil1.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Card Database", "Card Database", "Update Card : " & Format(Val(TxtCardNo.Text), "0000000000"))
                If Not TxtName.Text = Session("rrcName").ToString Then
                    Dim audit As String = ""
                    audit = "(" & Session("rrcCardNo").ToString & ") Card Name Changed From " & Session("rrcName").ToString & " to " & TxtName.Text
                    oUtil1.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Card Database", "Card Database", "Update Card : " & audit.Replace("'", ""))
                End If
                ' For an ASP.NET list control, Text returns the selected item's value. The
                ' comparison is therefore between level numbers, the same values ShowData stored.
                If Not cboAccessLevel.Text = Session("rrcAL").ToString Then
                    Dim audit As String = ""
                    audit = "(" & Session("rrcCardNo").ToString & ") Card Access Level Changed From " & Session("rrcAL").ToString & " to " & cboAccessLevel.Text
                    oUtil1.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Card Database", "Card Database", "Update Card : " & audit.Replace("'", ""))
                End If
                If Not cboLiftAccess.Text = Session("rrcLAL").ToString Then
                    Dim audit As String = ""
                    audit = "(" & Session("rrcCardNo").ToString & ") Card Lift Access Level Changed From " & Session("rrcLAL").ToString & " to " & cboLiftAccess.Text
                    oUtil1.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Card Database", "Card Database", "Update Card : " & audit.Replace("'", ""))
                End If
                If Not TxtCardNo.Text = Session("rrcCardNo").ToString Then
                    Dim audit As String = ""
                    audit = "(" & Session("rrcCardNo").ToString & ") Card No Changed From " & Session("rrcCardNo").ToString & " to " & TxtCardNo.Text
                    oUtil1.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Card Database", "Card Database", "Update Card : " & audit.Replace("'", ""))
                End If
                If Not TxtCardPinNo.Text = Session("rrcPinNo").ToString Then
                    Dim audit As String = ""
                    audit = "(" & Session("rrcCardNo").ToString & ") Pin No Changed From " & Session("rrcPinNo").ToString & " to " & TxtCardPinNo.Text
                    oUtil1.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Card Database", "Card Database", "Update Card : " & audit.Replace("'", ""))
                End If
                ' This compares a checkbox Boolean with the raw Status object saved by ShowData,
                ' using late binding.
                If chkActive.Checked <> Session("rrcActive") Then
                    Dim audit As String = ""
                    If chkActive.Checked = True Then
                        audit = "(" & Session("rrcCardNo").ToString & ") Card Active Status change from Disabled to Enabled"
                    Else
                        audit = "(" & Session("rrcCardNo").ToString & ") Card Active Status change from Enabled to Disabled"
                    End If
                    oUtil1.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Card Database", "Card Database", "Update Card : " & audit.Replace("'", ""))
                End If
                If chkBypassAP.Checked <> Session("rrcBypassAP") Then
                    Dim audit As String = ""
                    If chkBypassAP.Checked = True Then
                        audit = "(" & Session("rrcCardNo").ToString & ") Bypass Antipassback from Disabled to Enabled"
                    Else
                        audit = "(" & Session("rrcCardNo").ToString & ") Bypass Antipassback from Enabled to Disabled"
                    End If
                    oUtil1.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Card Database", "Card Database", "Update Card : " & audit.Replace("'", ""))
                End If
                If ChkAlarmCard.Checked <> Session("rrcAlarmCard") Then
                    Dim audit As String = ""
                    If ChkAlarmCard.Checked = True Then
                        audit = "(" & Session("rrcCardNo").ToString & ") Alarm Card change from Disabled to Enabled"
                    Else
                        audit = "(" & Session("rrcCardNo").ToString & ") Alarm Card change from Enabled to Disabled"
                    End If
                    oUtil1.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Card Database", "Card Database", "Update Card : " & audit.Replace("'", ""))
                End If
                If chkGuardTour.Checked <> Session("rrcGuardTour") Then
                    Dim audit As String = ""
                    If chkGuardTour.Checked = True Then
                        audit = "(" & Session("rrcCardNo").ToString & ") Guard Tour Card change from Disabled to Enabled"
                    Else
                        audit = "(" & Session("rrcCardNo").ToString & ") Guard Tour Card change from Enabled to Disabled"
                    End If
                    oUtil1.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Card Database", "Card Database", "Update Card : " & audit.Replace("'", ""))
                End If
                If chkNonExpired.Checked <> Session("rrcNonExpired") Then
                    Dim audit As String = ""
                    If chkNonExpired.Checked = True Then
                        audit = "(" & Session("rrcCardNo").ToString & ") Card change from Expired Card to Non Expired Card"
                    Else
                        audit = "(" & Session("rrcCardNo").ToString & ") Card change from Non Expired Card to Expired Card"
                    End If
                    oUtil1.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Card Database", "Card Database", "Update Card : " & audit.Replace("'", ""))
                End If

                If Not TxtCompany.Text = Session("rrcCompany").ToString Then
                    Dim audit As String = ""
                    audit = "(" & Session("rrcCardNo").ToString & ") Company Name Changed From " & Session("rrcCompany").ToString & " to " & TxtCompany.Text
                    oUtil1.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Card Database", "Card Database", "Update Card : " & audit.Replace("'", ""))
                End If

                If Not TxtIc.Text = Session("rrcIC").ToString Then
                    Dim audit As String = ""
                    audit = "(" & Session("rrcCardNo").ToString & ") IC No Changed From " & Session("rrcIC").ToString & " to " & TxtIc.Text
                    oUtil1.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Card Database", "Card Database", "Update Card : " & audit.Replace("'", ""))
                End If

                If Not txtStaffNo.Text = Session("rrcStaffNo").ToString Then
                    Dim audit As String = ""
                    audit = "(" & Session("rrcCardNo").ToString & ") Staff No Changed From " & Session("rrcStaffNo").ToString & " to " & txtStaffNo.Text
                    oUtil1.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Card Database", "Card Database", "Update Card : " & audit.Replace("'", ""))
                End If

                If Not txtPosition.Text = Session("rrcPosition").ToString Then
                    Dim audit As String = ""
                    audit = "(" & Session("rrcCardNo").ToString & ") Staff Position Changed From " & Session("rrcPosition").ToString & " to " & txtPosition.Text
                    oUtil1.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Card Database", "Card Database", "Update Card : " & audit.Replace("'", ""))
                End If

                If Not cboDepartment.Text = Session("rrcDepartment").ToString Then
                    Dim audit As String = ""
                    audit = "(" & Session("rrcCardNo").ToString & ") Department Changed From " & Session("rrcDepartment").ToString & " to " & cboDepartment.Text
                    oUtil1.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Card Database", "Card Database", "Update Card : " & audit.Replace("'", ""))
                End If

                If Not txtTel.Text = Session("rrcTelNo").ToString Then
                    Dim audit As String = ""
                    audit = "(" & Session("rrcCardNo").ToString & ") Tel No Changed From " & Session("rrcTelNo").ToString & " to " & txtTel.Text
                    oUtil1.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Card Database", "Card Database", "Update Card : " & audit.Replace("'", ""))
                End If

                If Not txtHp.Text = Session("rrcHpNo").ToString Then
                    Dim audit As String = ""
                    audit = "(" & Session("rrcCardNo").ToString & ") Hp No Changed From " & Session("rrcHpNo").ToString & " to " & txtHp.Text
                    oUtil1.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Card Database", "Card Database", "Update Card : " & audit.Replace("'", ""))
                End If

                If Not txtEmail.Text = Session("rrcEmail").ToString Then
                    Dim audit As String = ""
                    audit = "(" & Session("rrcCardNo").ToString & ") Email Changed From " & Session("rrcEmail").ToString & " to " & txtEmail.Text.Replace("'", "")
                    oUtil1.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Card Database", "Card Database", "Update Card : " & audit.Replace("'", ""))
                End If

                If Not txtAddress.Text = Session("rrcAddress").ToString Then
                    Dim audit As String = ""
                    audit = "(" & Session("rrcCardNo").ToString & ") Address Changed From " & Session("rrcAddress").ToString & " to " & txtAddress.Text
                    oUtil1.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Card Database", "Card Database", "Update Card : " & audit.Replace("'", ""))
                End If

                ' ShowData shows a card with an empty stored mode as SYSTEM. The first save of
                ' such a card is therefore logged as a change from an empty mode to SYSTEM.
                If bWTMode <> Session("rrcWorkTimeMode").ToString Then
                    Dim audit As String = ""
                    audit = "(" & Session("rrcCardNo").ToString & ") Working Time Mode Changed From " & Session("rrcWorkTimeMode").ToString & " to " & bWTMode
                    oUtil1.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Card Database", "Card Database", "Update Card : " & audit.Replace("'", ""))
                End If

                oUtil1 = Nothing

            Else

                ' The 31 columns and the 31 VALUES entries correspond by position, so adding a
                ' column means adding a value at the same place. UserID and the photo are not part
                ' of the insert. The photo is written by a separate UPDATE further down.
                bSqlStr = "INSERT INTO CardDB(CardNo,PinCardNo,AccessLevel,RackAccessLevel,DualCardGroup,FPMode,Name,Region,Title,AlarmCard,GTCard,BypassAP,Status,CardDB_01,CardDB_02,CardDB_03,CardDB_04,CardDB_05,CardDB_09,CardDB_10,CardDB_11,CardDB_12,DepartmentID_,CardDB_14,CardDB_15,CardDB_07,CardDB_08,EmployeeSystemID,CardDB_13,NonExpired,ExpiryDate)"
                bSqlStr = bSqlStr & "VALUES ('" & Format(Val(TxtCardNo.Text), "0000000000") & "',"
                bSqlStr = bSqlStr & "@PinCardNo,"
                bSqlStr = bSqlStr & "@AccessLevel,"
                bSqlStr = bSqlStr & "@RackAccessLevel,"
                bSqlStr = bSqlStr & "'" & Format(cboDualCardGroup.SelectedIndex, "00") & "',"
                bSqlStr = bSqlStr & "@FPMode,"
                bSqlStr = bSqlStr & "@Name,"
                bSqlStr = bSqlStr & "@Region,"
                bSqlStr = bSqlStr & "@Title,"
                bSqlStr = bSqlStr & "" & IIf(ChkAlarmCard.Checked = True, 1, 0) & ","
                bSqlStr = bSqlStr & "" & IIf(chkGuardTour.Checked = True, 1, 0) & ","
                bSqlStr = bSqlStr & "'" & IIf(chkBypassAP.Checked = True, 1, 0) & "',"
                bSqlStr = bSqlStr & "'" & IIf(chkActive.Checked = True, 1, 0) & "',"
                bSqlStr = bSqlStr & "@CardDB_01,"
                bSqlStr = bSqlStr & "@CardDB_02,"
                bSqlStr = bSqlStr & "@CardDB_03,"
                bSqlStr = bSqlStr & "@CardDB_04,"
                bSqlStr = bSqlStr & "@CardDB_05,"
                bSqlStr = bSqlStr & "@CardDB_09,"
                bSqlStr = bSqlStr & "@CardDB_10,"
                bSqlStr = bSqlStr & "@CardDB_11,"
                bSqlStr = bSqlStr & "'',"
                bSqlStr = bSqlStr & "@DepartmentID_,"
                bSqlStr = bSqlStr & "@CardDB_14,"
                bSqlStr = bSqlStr & "@CardDB_15,"
                bSqlStr = bSqlStr & "@CardDB_07,"
                bSqlStr = bSqlStr & "@CardDB_08,"
                bSqlStr = bSqlStr & "@EmployeeSystemID,"
                bSqlStr = bSqlStr & "'" & bWTMode & "',"
                bSqlStr = bSqlStr & "'" & IIf(chkNonExpired.Checked = True, "1", "0") & "',"
                bSqlStr = bSqlStr & "@ExpiryDate)"

                ' The add is audited before the INSERT executes, with the name, padded number and
                ' access level.
                oUtil1 = New Utility
                oUtil1.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Card Database", "Card Database", "Add New Card : " & TxtName.Text & " (" & Format(Val(TxtCardNo.Text), "0000000000") & ")" & " Access Lvl : " & cboAccessLevel.Text)
                oUtil1 = Nothing

            End If 

            ' One parameter set serves both statements. Each of the 22 parameters added here
            ' appears in both the UPDATE text and the INSERT text. AddWithValue infers types from
            ' the .NET values, so the expiry string is converted to a date by SQL Server.
            objConn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            objConn.Open()
            SQLcmd = New SqlCommand(bSqlStr, objConn)
            SQLcmd.Parameters.AddWithValue("@PinCardNo", TxtCardPinNo.Text)
            SQLcmd.Parameters.AddWithValue("@Name", TxtName.Text)
            SQLcmd.Parameters.AddWithValue("@Region", txtStaffNo.Text)
            SQLcmd.Parameters.AddWithValue("@Title", txtPosition.Text)
            SQLcmd.Parameters.AddWithValue("@CardDB_02", TxtVehicleNo.Text)
            SQLcmd.Parameters.AddWithValue("@CardDB_03", TxtUnitNo.Text)
            SQLcmd.Parameters.AddWithValue("@CardDB_04", TxtStatus.Text)
            SQLcmd.Parameters.AddWithValue("@CardDB_05", TxtParking.Text)
            SQLcmd.Parameters.AddWithValue("@CardDB_09", TxtCompany.Text)
            SQLcmd.Parameters.AddWithValue("@CardDB_10", TxtIc.Text)
            SQLcmd.Parameters.AddWithValue("@CardDB_11", TxtRemark.Text)
            SQLcmd.Parameters.AddWithValue("@CardDB_14", txtTel.Text)
            SQLcmd.Parameters.AddWithValue("@CardDB_15", txtHp.Text)
            SQLcmd.Parameters.AddWithValue("@CardDB_07", txtEmail.Text)
            SQLcmd.Parameters.AddWithValue("@CardDB_08", txtAddress.Text)
            SQLcmd.Parameters.AddWithValue("@AccessLevel", cboAccessLevel.SelectedValue)
            SQLcmd.Parameters.AddWithValue("@RackAccessLevel", cboRackAccessLevel.SelectedValue)
            SQLcmd.Parameters.AddWithValue("@CardDB_01", cboLiftAccess.SelectedValue)
            SQLcmd.Parameters.AddWithValue("@DepartmentID_", cboDepartment.Value)
            SQLcmd.Parameters.AddWithValue("@FPMode", cboFingerPrintMode.SelectedValue)
            SQLcmd.Parameters.AddWithValue("@ExpiryDate", strExpDate)
            SQLcmd.Parameters.AddWithValue("@EmployeeSystemID", bSystemID)
            ' An exception here leaves the handler. The photo, sync and popup steps are skipped,
            ' while the audit entries written above remain.
            SQLcmd.ExecuteNonQuery()
            objConn.Close()

            ' The photo is saved only after the row exists, so the UPDATE can find it by the new
            ' padded number. Both branches build the same statement, so Add and Edit store the
            ' photo the same way.
            If Not FileUpload1.PostedFile Is Nothing AndAlso (FileUpload1.PostedFile.FileName.Trim().Length > 0 And _
                    FileUpload1.PostedFile.ContentLength > 0) Then
                Dim stream As System.IO.Stream = FileUpload1.PostedFile.InputStream
                Dim length As Integer = FileUpload1.PostedFile.ContentLength
                Dim Data(length) As Byte
                Dim br As Integer = stream.Read(Data, 0, length)

                Dim conn6 As SqlConnection
                conn6 = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
                conn6.Open()
                Dim sql4 As String

                If Session("DAction") = "Edit" Then
                    sql4 = "UPDATE CardDB SET PHOTO=@PIC WHERE CardNo='" & Format(Val(TxtCardNo.Text), "0000000000") & "'"
                Else
                    sql4 = "UPDATE CardDB SET PHOTO=@PIC WHERE CardNo='" & Format(Val(TxtCardNo.Text), "0000000000") & "'"
                End If

                Dim SqlCmd4 As SqlCommand = New SqlCommand(sql4, conn6)
                SqlCmd4.Parameters.AddWithValue("@PIC", Data)
                SqlCmd4.ExecuteNonQuery()

                conn6.Close()

            End If

            ' ImageData carries a Base64 picture from the page. It is written after the uploaded
            ' file, so when both are given the ImageData picture is the one that remains. Text
            ' that is not valid Base64 makes FromBase64String throw.
            If Trim(ImageData.Value) <> "" Then
                Dim myArray As Byte() = Convert.FromBase64String(ImageData.Value)

                Dim conn6 As SqlConnection
                conn6 = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
                conn6.Open()
                Dim sql4 As String

                If Session("DAction") = "Edit" Then
                    sql4 = "UPDATE CardDB SET PHOTO=@PIC WHERE CardNo='" & Format(Val(TxtCardNo.Text), "0000000000") & "'"
                Else
                    sql4 = "UPDATE CardDB SET PHOTO=@PIC WHERE CardNo='" & Format(Val(TxtCardNo.Text), "0000000000") & "'"
                End If

                Dim SqlCmd4 As SqlCommand = New SqlCommand(sql4, conn6)
                SqlCmd4.Parameters.AddWithValue("@PIC", myArray)
                SqlCmd4.ExecuteNonQuery()

                conn6.Close()
            End If

            ' Runs only after the card row and photo are stored. It copies the person into the
            ' linked visitor system when that link is on.
            SyncFVMSStaff()

            ' A successful single-card save stays on this page and shows the popup, rather than
            ' redirecting.
            Popup.ShowOnPageLoad = True
        Else
            ' The start of the range must not exceed its end, and the span may be at most 1000.
            ' That allows up to 1001 cards: 100 to 1100 has a difference of exactly 1000, so it
            ' passes and creates 1001 rows.
            If Val(TxtCardNo.Text) > Val(txtCardNo2.Text) Then
                lblMessage.Text = "* Please enter the valid card range of number to register !"
                SetFocus(TxtCardNo)
                Exit Sub
            End If

            If Val(txtCardNo2.Text) - Val(TxtCardNo.Text) > 1000 Then
                lblMessage.Text = "* You are only allowed to register Maximum 1000 card at one time !"
                SetFocus(TxtCardNo)
                Exit Sub
            End If

            Dim objConn1 As SqlConnection
            Dim SQLcmd1 As SqlCommand
            Dim SqlStr1 As String
            objConn1 = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            objConn1.Open()

            Dim i As Long

            ' Each number gets its own INSERT inside its own Try. A number that fails, for example
            ' one that already exists, is skipped silently and the loop goes on, with no count
            ' reported. Unlike the single-card path, batch numbers are not checked against
            ' visitor, temporary or reserved cards.
            For i = Val(TxtCardNo.Text) To Val(txtCardNo2.Text)
                Try
                    SqlStr1 = "INSERT INTO CardDB(CardNo,PinCardNo,AccessLevel,Name,AlarmCard,CardDB_01,CardDB_02,CardDB_03,CardDB_04,CardDB_05,CardDB_09,CardDB_10,CardDB_11,CardDB_12)"
                    SqlStr1 = SqlStr1 & "VALUES ('" & Format(Val(i), "0000000000") & "',"
                    SqlStr1 = SqlStr1 & "@PinCardNo,"
                    SqlStr1 = SqlStr1 & "@AccessLevel,"
                    SqlStr1 = SqlStr1 & "@Name,"
                    ' Visual Basic's True is -1, so negating Checked writes 1 for a checked box
                    ' and 0 otherwise.
                    SqlStr1 = SqlStr1 & "" & (-ChkAlarmCard.Checked) & ","
                    SqlStr1 = SqlStr1 & "@CardDB_01,"
                    SqlStr1 = SqlStr1 & "@CardDB_02,"
                    SqlStr1 = SqlStr1 & "@CardDB_03,"
                    SqlStr1 = SqlStr1 & "@CardDB_04,"
                    SqlStr1 = SqlStr1 & "@CardDB_05,"
                    SqlStr1 = SqlStr1 & "@CardDB_09,"
                    SqlStr1 = SqlStr1 & "@CardDB_10,"
                    SqlStr1 = SqlStr1 & "@CardDB_11,"
                    SqlStr1 = SqlStr1 & "'')"

                    SQLcmd1 = New SqlCommand(SqlStr1, objConn1)
                    SQLcmd1.Parameters.AddWithValue("@PinCardNo", TxtCardPinNo.Text)
                    SQLcmd1.Parameters.AddWithValue("@Name", TxtName.Text)
                    SQLcmd1.Parameters.AddWithValue("@CardDB_02", TxtVehicleNo.Text)
                    SQLcmd1.Parameters.AddWithValue("@CardDB_03", TxtUnitNo.Text)
                    SQLcmd1.Parameters.AddWithValue("@CardDB_04", TxtStatus.Text)
                    SQLcmd1.Parameters.AddWithValue("@CardDB_05", TxtParking.Text)
                    SQLcmd1.Parameters.AddWithValue("@CardDB_09", TxtCompany.Text)
                    SQLcmd1.Parameters.AddWithValue("@CardDB_10", TxtIc.Text)
                    SQLcmd1.Parameters.AddWithValue("@CardDB_11", TxtRemark.Text)
                    ' Text on these list controls returns the selected value, so the batch rows
                    ' get the same level numbers that the single path gets from SelectedValue.
                    SQLcmd1.Parameters.AddWithValue("@AccessLevel", cboAccessLevel.Text)
                    SQLcmd1.Parameters.AddWithValue("@CardDB_01", cboLiftAccess.Text)
                    SQLcmd1.ExecuteNonQuery()
                Catch ex As Exception
                End Try
            Next

            ' The whole range is audited once, after the loop. The Redirect that follows ends the
            ' response, so the DefaultDept step at the end of the handler does not run for
            ' batches.
            objConn1.Close()
            Dim u As New Utility
            u.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Card Database", "Card Database", "Batch Add Card From : " & Format(Val(TxtCardNo.Text), "0000000000") & " to " & Format(Val(txtCardNo2.Text), "0000000000"))
            u = Nothing
            Response.Redirect("CardUserView.aspx")
        End If
        ' Remembers the department name so that LoadDept preselects it the next time the form
        ' opens in this session.
        Try
            Session("DefaultDept") = cboDepartment.Text


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Copies the saved person into the linked database named by CheckFVMSConnStr, but only when
    ''' CheckFVMSIntegrated is on. A company with this name is added if missing. Then the staff
    ''' record is inserted when no record has this IC number, and updated otherwise. Every error is
    ''' swallowed and the connection is closed in Finally, so a sync failure never undoes or reports
    ''' on the card save.
    ''' </summary>
    Sub SyncFVMSStaff()
        If CheckFVMSIntegrated() = True Then
            Dim strConnStr As String = CheckFVMSConnStr()

            Dim objConn17 As SqlConnection
            objConn17 = New SqlConnection(strConnStr)

            Try
                objConn17.Open()

                If CheckCompany(TxtCompany.Text) = False Then
                    Dim ObjCmd As New SqlCommand("", objConn17)
                    Dim ObjCommandstring As String
                    ' Apply/Attach and Update Parameters accordingly
                    ObjCommandstring = "INSERT INTO vis_Company ( BuildingID, CompanyName, FloorNo, UnitNo, Telephone1, Telephone2, Remark, CreatedDateTime, LastUpdateDateTime, OfficeNo, ExtNo, ContactPerson1, ContactPerson2  ) VALUES ( @BuildingID, @CompanyName, @FloorNo, @UnitNo, @Telephone1, @Telephone2, @Remark, @CreatedDateTime, @LastUpdateDateTime, @OfficeNo, @ExtNo, @ContactPerson1, @ContactPerson2  )"
                    ' Parameters are matched by name when the command runs, so adding some before
                    ' CommandText is set changes nothing. New companies get building 1, floor and
                    ' unit "1", and empty contact fields.
                    ObjCmd.Parameters.Add("@CreatedDateTime", SqlDbType.DateTime).Value = Now
                    ObjCmd.CommandText = ObjCommandstring
                    ObjCmd.Parameters.Add("@BuildingID", SqlDbType.Int).Value = 1
                    ObjCmd.Parameters.Add("@CompanyName", SqlDbType.NVarChar).Value = TxtCompany.Text
                    ObjCmd.Parameters.Add("@FloorNo", SqlDbType.NVarChar).Value = "1"
                    ObjCmd.Parameters.Add("@UnitNo", SqlDbType.NVarChar).Value = "1"
                    ObjCmd.Parameters.Add("@Telephone1", SqlDbType.NVarChar).Value = ""
                    ObjCmd.Parameters.Add("@Telephone2", SqlDbType.NVarChar).Value = ""
                    ObjCmd.Parameters.Add("@Remark", SqlDbType.NVarChar).Value = ""
                    ObjCmd.Parameters.Add("@OfficeNo", SqlDbType.NVarChar).Value = ""
                    ObjCmd.Parameters.Add("@ExtNo", SqlDbType.NVarChar).Value = ""
                    ObjCmd.Parameters.Add("@ContactPerson1", SqlDbType.NVarChar).Value = ""
                    ObjCmd.Parameters.Add("@ContactPerson2", SqlDbType.NVarChar).Value = ""
                    ObjCmd.Parameters.Add("@LastUpdateDateTime", SqlDbType.DateTime).Value = Now
                    ' Execute Sql updates/inserts
                    ObjCmd.ExecuteNonQuery()
                    ObjCmd.Dispose()
                End If

                ' The existence test looks up the IC number. The UPDATE branch instead selects
                ' rows whose CardNo equals the card number as typed, not the padded form stored in
                ' CardDB.
                If CheckStaff(TxtIc.Text) = False Then
                    Dim ObjCmd As New SqlCommand("", objConn17)
                    Dim ObjCommandstring As String
                    ' Apply/Attach and Update Parameters accordingly
                    ObjCommandstring = "INSERT INTO vis_Staff ( CompanyID, StaffName, ICNo, CardNo, Telephone, MobileNo, Remark, Email, CreatedByID, CreatedDateTime, LastUpdateByID, LastUpdateDateTime ) VALUES ( @CompanyID, @StaffName, @ICNo, @CardNo, @Telephone, @MobileNo, @Remark, @Email, @CreatedByID, @CreatedDateTime, @LastUpdateByID, @LastUpdateDateTime )"
                    ObjCmd.Parameters.Add("@CreatedByID", SqlDbType.Int).Value = 1
                    ObjCmd.Parameters.Add("@CreatedDateTime", SqlDbType.DateTime).Value = Now
                    ObjCmd.CommandText = ObjCommandstring
                    ' This runs after the company insert above, so the lookup normally finds the
                    ' company. GetCompanyID returns 1 if its query fails.
                    ObjCmd.Parameters.Add("@CompanyID", SqlDbType.Int).Value = GetCompanyID(TxtCompany.Text)
                    ObjCmd.Parameters.Add("@StaffName", SqlDbType.NVarChar).Value = TxtName.Text
                    ObjCmd.Parameters.Add("@ICNo", SqlDbType.NVarChar).Value = TxtIc.Text
                    ObjCmd.Parameters.Add("@CardNo", SqlDbType.NVarChar).Value = TxtCardNo.Text
                    ObjCmd.Parameters.Add("@Telephone", SqlDbType.NVarChar).Value = txtTel.Text
                    ObjCmd.Parameters.Add("@MobileNo", SqlDbType.NVarChar).Value = txtHp.Text
                    ObjCmd.Parameters.Add("@Email", SqlDbType.NVarChar).Value = txtEmail.Text
                    ObjCmd.Parameters.Add("@Remark", SqlDbType.NVarChar).Value = TxtRemark.Text
                    ObjCmd.Parameters.Add("@LastUpdateByID", SqlDbType.Int).Value = 1
                    ObjCmd.Parameters.Add("@LastUpdateDateTime", SqlDbType.DateTime).Value = Now
                    ' Execute Sql updates/inserts
                    ObjCmd.ExecuteNonQuery()
                    ObjCmd.Dispose()
                Else
                    Dim ObjCmd As New SqlCommand("", objConn17)
                    Dim ObjCommandstring As String
                    ' Apply/Attach and Update Parameters accordingly
                    ObjCommandstring = "UPDATE vis_Staff SET CompanyID = @CompanyID, StaffName = @StaffName, ICNo = @ICNo, CardNo = @CardNo, Telephone = @Telephone, MobileNo = @MobileNo, Remark = @Remark, Email = @Email, LastUpdateByID = @LastUpdateByID, LastUpdateDateTime = @LastUpdateDateTime WHERE CardNo = @CardNo"
                    ObjCmd.Parameters.Add("@CreatedByID", SqlDbType.Int).Value = 1
                    ObjCmd.Parameters.Add("@CreatedDateTime", SqlDbType.DateTime).Value = Now
                    ObjCmd.CommandText = ObjCommandstring
                    ObjCmd.Parameters.Add("@CompanyID", SqlDbType.Int).Value = GetCompanyID(TxtCompany.Text)
                    ObjCmd.Parameters.Add("@StaffName", SqlDbType.NVarChar).Value = TxtName.Text
                    ObjCmd.Parameters.Add("@ICNo", SqlDbType.NVarChar).Value = TxtIc.Text
                    ObjCmd.Parameters.Add("@CardNo", SqlDbType.NVarChar).Value = TxtCardNo.Text
                    ObjCmd.Parameters.Add("@Telephone", SqlDbType.NVarChar).Value = txtTel.Text
                    ObjCmd.Parameters.Add("@MobileNo", SqlDbType.NVarChar).Value = txtHp.Text
                    ObjCmd.Parameters.Add("@Email", SqlDbType.NVarChar).Value = txtEmail.Text
                    ObjCmd.Parameters.Add("@Remark", SqlDbType.NVarChar).Value = TxtRemark.Text
                    ObjCmd.Parameters.Add("@LastUpdateByID", SqlDbType.Int).Value = 1
                    ObjCmd.Parameters.Add("@LastUpdateDateTime", SqlDbType.DateTime).Value = Now
                    ' Execute Sql updates/inserts
                    ObjCmd.ExecuteNonQuery()
                    ObjCmd.Dispose()
                End If
            Catch ex As Exception
            Finally
                objConn17.Close()
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Reports a card number as busy when a visitor check-in with that number has no check-out time
    ''' yet. The number is compared unpadded through Val, so "00123" is searched as "123". Any
    ''' error, including an unusable connection string, returns False and lets the save continue.
    ''' </summary>
    Function CheckVisitorCardNo(ByVal crdno As String) As Boolean
        Dim bCheck As Boolean = True
        Try
            Dim SQLcmd As SqlCommand
            Dim objConn As SqlConnection

            objConn = New SqlConnection(CheckFVMSConnStr)
            objConn.Open()
            SQLcmd = New SqlCommand("Select CardNo from vis_VisitorCheckInRecord WHERE CardNo='" & Val(crdno) & "' And CheckOutDateTime Is Null", objConn)
            Dim dr As SqlDataReader
            dr = SQLcmd.ExecuteReader
            If dr.Read Then
                bCheck = True
            Else
                bCheck = False
            End If
            dr.Close()
            objConn.Close()
        Catch ex As Exception
            bCheck = False
        End Try
        Return bCheck
    End Function

    ''' <summary>
    ''' Nothing is turned into an empty name before the parameter is set. Any error counts as "not
    ''' found", which makes SyncFVMSStaff attempt an insert.
    ''' </summary>
    Function CheckCompany(ByVal Companyname As String) As Boolean
        Dim bCheck As Boolean = False
        Try
            Dim strCmd As String
            Dim SQLcmd As SqlCommand
            Dim objConn As SqlConnection
            Dim strConnStr As String = CheckFVMSConnStr()

            Dim dr As SqlDataReader
            objConn = New SqlConnection(strConnStr)
            objConn.Open()

            strCmd = "SELECT CompanyName FROM vis_Company Where CompanyName=@CompanyName"
            SQLcmd = New SqlCommand(strCmd, objConn)
            SQLcmd.Parameters.AddWithValue("@CompanyName", If(Companyname, ""))

            dr = SQLcmd.ExecuteReader()

            If dr.Read = True Then
                bCheck = True
            End If

            dr.Close()
            objConn.Close()

            Return bCheck
        Catch ex As Exception
            Return False
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Looks up a staff record by IC number in the linked database. Nothing becomes an empty IC,
    ''' and any error returns False, so SyncFVMSStaff then takes the insert branch.
    ''' </summary>
    Function CheckStaff(ByVal ICNo As String) As Boolean
        Dim bCheck As Boolean = False
        Try
            Dim strCmd As String
            Dim SQLcmd As SqlCommand
            Dim objConn As SqlConnection
            Dim strConnStr As String = CheckFVMSConnStr()
            Dim dr As SqlDataReader
            objConn = New SqlConnection(strConnStr)
            objConn.Open()

            strCmd = "SELECT ICNo FROM vis_Staff Where ICNo=@ICNo"
            SQLcmd = New SqlCommand(strCmd, objConn)
            SQLcmd.Parameters.AddWithValue("@ICNo", If(ICNo, ""))

            dr = SQLcmd.ExecuteReader()
            If dr.Read = True Then
                bCheck = True
            End If

            dr.Close()
            objConn.Close()
            Return bCheck
        Catch ex As Exception
            Return False
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Returns the company's ID. A missing company leaves the default 0, and a failed query returns
    ''' 1, so the caller always gets a number to save.
    ''' </summary>
    Function GetCompanyID(ByVal Companyname As String) As Integer
        Dim iID As Integer
        Try
            Dim strCmd As String
            Dim SQLcmd As SqlCommand
            Dim objConn As SqlConnection
            Dim strConnStr As String = CheckFVMSConnStr()
            Dim dr As SqlDataReader
            objConn = New SqlConnection(strConnStr)
            objConn.Open()

            strCmd = "SELECT ID FROM vis_Company Where CompanyName=@CompanyName"
            SQLcmd = New SqlCommand(strCmd, objConn)
            SQLcmd.Parameters.AddWithValue("@CompanyName", If(Companyname, ""))

            dr = SQLcmd.ExecuteReader()
            If dr.Read = True Then
                iID = dr("ID")
            End If

            dr.Close()
            objConn.Close()

            Return iID

        Catch ex As Exception
            Return 1
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Proposes the next user ID as the largest stored UserID plus one: a maximum of 41 gives "42".
    ''' On an empty CardDB the MAX is NULL, and the function ends up returning 1 whether Val reads
    ''' that NULL as zero or throws into the Catch.
    ''' </summary>
    Function GetMaxUserID() As String
        Dim iID As Integer
        Try
            Dim strCmd As String
            Dim SQLcmd As SqlCommand
            Dim objConn As SqlConnection

            Dim dr As SqlDataReader
            objConn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            objConn.Open()

            strCmd = "SELECT Max(UserID) FROM CardDB"
            SQLcmd = New SqlCommand(strCmd, objConn)

            dr = SQLcmd.ExecuteReader()
            If dr.Read = True Then
                iID = Val(dr(0)) + 1
            End If

            dr.Close()
            objConn.Close()

            Return iID

        Catch ex As Exception
            Return 1
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Reads only the first row of Table39. The link counts as on only when the value is exactly
    ''' "TRUE". "True" or no row at all gives False, and database errors are not caught here.
    ''' </summary>
    Function CheckFVMSIntegrated() As Boolean
        Dim objConn As SqlConnection
        Dim SQLcmd As SqlCommand
        Dim bCheck As Boolean = True
        objConn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        objConn.Open()
        SQLcmd = New SqlCommand("Select Table39_41 from Table39", objConn)
        Dim dr As SqlDataReader = SQLcmd.ExecuteReader
        If dr.Read Then
            If dr(0).ToString = "TRUE" Then
                bCheck = True
            Else
                bCheck = False
            End If
        Else
            bCheck = False
        End If
        dr.Close()
        objConn.Close()

        Return bCheck
    End Function

    ''' <summary>
    ''' Returns the connection string for the linked database, taken from the first row of Table39.
    ''' With no row it returns an empty string, which makes the callers' Open fail inside their own
    ''' Try blocks.
    ''' </summary>
    Function CheckFVMSConnStr() As String
        Dim objConn As SqlConnection
        Dim SQLcmd As SqlCommand
        Dim strConnStr As String = ""
        objConn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        objConn.Open()
        SQLcmd = New SqlCommand("Select Table39_42 from Table39", objConn)
        Dim dr As SqlDataReader = SQLcmd.ExecuteReader
        If dr.Read Then
            strConnStr = dr(0).ToString
        End If
        dr.Close()
        objConn.Close()

        Return strConnStr
    End Function

    ''' <summary>
    ''' Checks CardDB for the padded number, so "123" and "0000123" both look for "0000000123".
    ''' Database errors are not caught here and leave BtnAdd_Click.
    ''' </summary>
    Function CheckCardNo(ByVal crdno As String) As Boolean
        Dim objConn As SqlConnection
        Dim SQLcmd As SqlCommand
        Dim bCheck As Boolean = True

        objConn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        objConn.Open()
        SQLcmd = New SqlCommand("Select CardNo from CardDB WHERE CardDB.CardNo='" & Format(Val(crdno), "0000000000") & "'", objConn)
        Dim dr As SqlDataReader
        dr = SQLcmd.ExecuteReader
        If dr.Read Then
            bCheck = True
        Else
            bCheck = False
        End If
        dr.Close()
        objConn.Close()

        Return bCheck
    End Function

    ''' <summary>
    ''' Reports whether the padded number is already used as a temporary card number in tblTempCard.
    ''' </summary>
    Function CheckTempCardNo(ByVal crdno As String) As Boolean
        Dim objConn As SqlConnection
        Dim SQLcmd As SqlCommand
        Dim bCheck As Boolean = True

        objConn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        objConn.Open()
        SQLcmd = New SqlCommand("Select TempCardNo from tblTempCard WHere TempCardNo='" & Format(Val(crdno), "0000000000") & "'", objConn)
        Dim dr As SqlDataReader
        dr = SQLcmd.ExecuteReader
        If dr.Read Then
            bCheck = True
        Else
            bCheck = False
        End If
        dr.Close()
        objConn.Close()
        Return bCheck
    End Function

    ''' <summary>
    ''' Turns a card number into an Int32, preferring the temporary card number found in
    ''' tblTempCard. Values above Int32.MaxValue are folded into range by keeping the low four bytes
    ''' of the Int64. For example, 4294967295 becomes -1 and 3000000000 becomes -1294967296. When no
    ''' temporary card matches, the folded input number is returned.
    ''' </summary>
    Function CheckAndGetTempCardNo(ByVal crdno As String) As Integer
        Dim bCheck As Boolean = True
        Dim bTempNo As Integer = 0
        Dim objConn As SqlConnection
        Dim SQLcmd As SqlCommand

        Dim iCardNo As Integer

        If Val(crdno) > Integer.MaxValue Then
            Dim i As Long = Val(crdno)
            Dim bytes() As Byte = BitConverter.GetBytes(i)
            iCardNo = BitConverter.ToInt32(bytes, 0)
        Else
            iCardNo = Val(crdno)
        End If

        objConn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        objConn.Open()
        SQLcmd = New SqlCommand("Select TempCardNo from tblTempCard WHere TempCardNo='" & Format(Val(crdno), "0000000000") & "'", objConn)
        Dim dr As SqlDataReader
        dr = SQLcmd.ExecuteReader
        If dr.Read Then
            If Val(dr("TempCardNo").ToString) > Integer.MaxValue Then
                Dim i As Long = Val(dr("TempCardNo").ToString)
                Dim bytes() As Byte = BitConverter.GetBytes(i)
                iCardNo = BitConverter.ToInt32(bytes, 0)
            Else
                iCardNo = Val(dr("TempCardNo").ToString)
            End If

            bTempNo = iCardNo
            bCheck = True
        Else
            bTempNo = iCardNo
            bCheck = False
        End If
        dr.Close()
        objConn.Close()

        CheckAndGetTempCardNo = bTempNo
    End Function

    ''' <summary>
    ''' The result starts as True, and a query that fails after the connection opens is swallowed.
    ''' In that case the number is reported as reserved and BtnAdd_Click refuses the save. The
    ''' connection is closed in Finally on every path.
    ''' </summary>
    Function CheckTempReservCardNo(ByVal crdno As String) As Boolean
        Dim bCheck As Boolean = True
        Dim objConn As SqlConnection
        Dim SQLcmd As SqlCommand

        objConn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        objConn.Open()

        Try

            SQLcmd = New SqlCommand("Select CardNo from tblTempCardReserv WHere CardNo='" & Format(Val(crdno), "0000000000") & "'", objConn)
            Dim dr As SqlDataReader
            dr = SQLcmd.ExecuteReader
            If dr.Read Then
                bCheck = True
            Else
                bCheck = False
            End If
            dr.Close()

        Catch ex As Exception

        Finally
            objConn.Close()
        End Try

        Return bCheck
    End Function

    ''' <summary>
    ''' Returns to the card list, clearing DAction in the same way BtnCancel_Click does.
    ''' </summary>
    Protected Sub ASPxButton3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ASPxButton3.Click
        Session("DAction") = ""
        Response.Redirect("CardUserView.aspx")
    End Sub

    ''' <summary>
    ''' Passes the saved card to DownloadStatus.aspx as a one-card range, with StartCardNo equal to
    ''' EndCardNo and both DA keys set to "CIC". An Edit that changed the number also sets GroupBy
    ''' to CARDCHANGED. For example, editing "0000000123" to 456 gives "0000000456", which differs
    ''' from Session("CardNo"). These CIC values do not trigger the deletion popup that the list
    ''' page shows for CDC.
    ''' </summary>
    Protected Sub ASPxButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ASPxButton2.Click
        Dim strAct As String = Session("DAction")

        If Session("DAction") = "Edit" Then
            If Not Session("CardNo") = Format(Val(TxtCardNo.Text), "0000000000") Then
                Session("StartCardNo") = Format(Val(TxtCardNo.Text), "0000000000")
                Session("EndCardNo") = Format(Val(TxtCardNo.Text), "0000000000")
                Session("GroupBy") = "CARDCHANGED"
                Session("DA") = "CIC"
                Session("DA222") = "CIC"

                Response.Redirect("~/Download/DownloadStatus.aspx")
            Else
                Session("StartCardNo") = Format(Val(TxtCardNo.Text), "0000000000")
                Session("EndCardNo") = Format(Val(TxtCardNo.Text), "0000000000")
                Session("GroupBy") = ""
                Session("DA") = "CIC"
                Session("DA222") = "CIC"

                Response.Redirect("~/Download/DownloadStatus.aspx")
            End If

        Else

            Session("StartCardNo") = Format(Val(TxtCardNo.Text), "0000000000")
            Session("EndCardNo") = Format(Val(TxtCardNo.Text), "0000000000")
            Session("GroupBy") = ""
            Session("DA") = "CIC"
            Session("DA222") = "CIC"

            Response.Redirect("~/Download/DownloadStatus.aspx")

        End If

    End Sub

    ''' <summary>
    ''' Enables only the list that belongs to the checked work-time radio. When neither radio is
    ''' checked, both lists keep their current state. BtnAdd_Click reads the value from whichever
    ''' radio is checked, regardless of this state.
    ''' </summary>
    Protected Sub ASPxCallbackPanel1_Callback(ByVal source As Object, ByVal e As DevExpress.Web.ASPxClasses.CallbackEventArgsBase) Handles ASPxCallbackPanel1.Callback
        If rb1.Checked = True Then
            cboSystem.Enabled = True
            cboDuty.Enabled = False
        ElseIf rb2.Checked = True Then
            cboSystem.Enabled = False
            cboDuty.Enabled = True
        End If
    End Sub


End Class
