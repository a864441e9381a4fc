Imports System.Web.UI
Imports System.Data.SqlClient
Imports System.Web.UI.WebControls
Imports System.Configuration
Imports System.Configuration.ConfigurationManager
Imports System.Globalization
Imports System.Threading

Partial Public Class EditAppUser
    Inherits System.Web.UI.Page


    ''' <summary>
    ''' Runs before controls load, so the culture chosen here governs resource lookups for the whole
    ''' request. An unset Session("DL") compares equal to "" under Visual Basic's late-bound string
    ''' comparison, so it falls back to en-US just like an empty value.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim dl As String
        If Not Session("DL") = "" Then
            dl = Session("DL").ToString()
        Else
            dl = "en-US"
        End If
        UICulture = dl
        Culture = dl
        ' CreateSpecificCulture turns a neutral name such as "en" into a specific culture, which
        ' formatting needs; the UI culture may stay neutral.
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.CreateSpecificCulture(dl)
        Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo(dl)
        MyBase.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Cleared on every request so a message from an earlier postback does not linger.
        lblError.Text = ""


        Response.Buffer = True
        If Not Page.IsPostBack Then

            ' Val yields 0 for a missing or non-numeric setting, and a MaxLength of 0 places no
            ' limit on the text box.
            txtUserid.MaxLength = Val(ConfigurationManager.AppSettings("UserMaxID"))
            ' Only pt-BR and es-ES get replacement captions here; every other culture keeps the
            ' captions from the markup.
            If (Session("DL") = "pt-BR") Then
                ASPxPopupControl1.HeaderText = "Detalhes do Usuario"
                CheckBox1.Text = "O usuario precisa mudar a senha no proximo login"
                CheckBox2.Text = "O usuario nao pode mudar a senha"
                CheckBox3.Text = "A senha nunca expira."
                CheckBox4.Text = "Conta de usuario desativada"
            ElseIf (Session("DL") = "es-ES") Then

                ASPxPopupControl1.HeaderText = "Detalles del usuario"
                CheckBox1.Text = "Usuario deberá modificar la contraseña en el próximo Login"
                CheckBox2.Text = "Usuario no modificar la contraseña "
                CheckBox3.Text = "Contraseña nunca expira ."
                CheckBox4.Text = "Cuenta no habilitada"
            End If
            ' The role list must be filled before ShowData sets SelectedValue, which fails for a
            ' value not among the items. Filling it only on the first load keeps view state from
            ' duplicating items on postback.
            LoadUser()
            txtUserid.Enabled = True

            ' Session("DAction") sets the mode. "New" and "Add" leave a blank form, while any
            ' other value, including an unset one, sends the user to the default page.
            Select Case Session("DAction")
                Case Is = "Edit"
                    ShowData()
                Case Is = "New"
                Case Is = "Add"
                Case Else
                    Response.Redirect("~/Default.aspx")
            End Select

        End If
    End Sub

    ''' <summary>
    ''' Adds one dropdown item per row whose Table15_03 is not 'System'. Each item's text and value
    ''' are both Table15_01, which BtnEdit_Click relies on when it derives the role level.
    ''' </summary>
    Public Sub LoadUser()
        Dim objConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        objConn.Open()
        Dim sqlstr As String = "Select * from Table15 WHERE Table15_03<>'System'"

        Dim sqlcom As SqlCommand = New SqlCommand(sqlstr, objConn)
        Dim sqlread As SqlDataReader


        sqlread = sqlcom.ExecuteReader()

        While sqlread.Read()
            txtRole.Items.Add(sqlread("Table15_01").ToString)


        End While


        sqlread.Close()

        objConn.Close()
    End Sub

    Protected Sub ShowData()
        Dim objConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))

        objConn.Open()
        Dim sqlstr As String = "Select * from SystemUser WHere UserID=@UserID"

        Dim sqlcom As SqlCommand = New SqlCommand(sqlstr, objConn)
        ' Prefixing "" turns a missing Session("UserID") into an empty string, so the query then
        ' finds no row.
        sqlcom.Parameters.AddWithValue("@UserID", "" & Session("UserID"))
        Dim sqlread As SqlDataReader


        sqlread = sqlcom.ExecuteReader()

        ' When no row matches, the form stays blank but the page remains in Edit mode.
        If (sqlread.Read()) Then
            txtUserid.Text = sqlread("UserID").ToString
            txtUserid.Enabled = False

            ' The stored password is never shown; leaving it blank on save keeps the old one (see
            ' the UPDATE's CASE).
            txtPass.Text = String.Empty
            txtRole.SelectedValue = sqlread("Role").ToString
            ' The flags are stored as text and must equal "TRUE" exactly, so "true" or "1" leaves
            ' the box unchecked.
            If (sqlread("SystemUser_01").ToString = "TRUE") Then
                CheckBox1.Checked = True
            Else
                CheckBox1.Checked = False
            End If
            If (sqlread("SystemUser_02").ToString = "TRUE") Then
                CheckBox2.Checked = True
            Else
                CheckBox2.Checked = False
            End If
            If (sqlread("SystemUser_03").ToString = "TRUE") Then
                CheckBox3.Checked = True
            Else
                CheckBox3.Checked = False
            End If
            If (sqlread("SystemUser_04").ToString = "TRUE") Then
                CheckBox4.Checked = True
            Else
                CheckBox4.Checked = False
            End If
            ' If all four flag columns are blank, the user is shown with CheckBox3 ticked and the
            ' others clear. Visual Basic's And evaluates all four tests.
            If (sqlread("SystemUser_01").ToString.Trim = "" And sqlread("SystemUser_02").ToString.Trim = "" And sqlread("SystemUser_03").ToString.Trim = "" And sqlread("SystemUser_04").ToString.Trim = "") Then
                CheckBox3.Checked = True
            End If



        End If


        sqlread.Close()
        objConn.Close()
    End Sub

    ''' <summary>
    ''' Cancels the edit by clearing the mode and returning to the list page.
    ''' </summary>
    Protected Sub ASPxButton1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ASPxButton1.Click
        Session("DAction") = ""
        Response.Redirect("AppUser.aspx")
    End Sub

    ''' <summary>
    ''' The checks run in order: user ID required, password required unless editing, then for a new
    ''' user a duplicate-ID check. Each failure shows a localized message and stops before any
    ''' database write.
    ''' </summary>
    Protected Sub BtnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnEdit.Click

        If (txtUserid.Text = "") Then

            lblError.Text = GetLocalResourceObject("String1").ToString
            SetFocus(txtUserid)
            Exit Sub
        End If
        If (txtPass.Text = "") And Not (Session("DAction") = "Edit") Then

            lblError.Text = GetLocalResourceObject("String2").ToString
            SetFocus(txtPass)
            Exit Sub

        End If
        If Not (Session("DAction") = "Edit") Then
            If (CheckUser(txtUserid.Text) = True) Then

                ' The resource text holds a "[]" placeholder that is replaced by the entered ID.
                lblError.Text = GetLocalResourceObject("String3").ToString.Replace("[]", txtUserid.Text)
                SetFocus(txtUserid)
                Exit Sub
            End If

        End If
        ' Each flag is always the literal "TRUE" or "FALSE", so it can be written straight into
        ' the SQL text.
        Dim mustChangePassword, cannotChangePassword, passwordNeverExpires, accountDisabled As String

        If (CheckBox1.Checked = True) Then
            mustChangePassword = "TRUE"
        Else
            mustChangePassword = "FALSE"
        End If
        If (CheckBox2.Checked = True) Then
            cannotChangePassword = "TRUE"
        Else
            cannotChangePassword = "FALSE"
        End If
        If (CheckBox3.Checked = True) Then
            passwordNeverExpires = "TRUE"
        Else
            passwordNeverExpires = "FALSE"
        End If
        If (CheckBox4.Checked = True) Then
            accountDisabled = "TRUE"
        Else
            accountDisabled = "FALSE"
        End If
        Dim sqlStr As String
        Dim userIdValue As String
        Dim roleLevel As String

        If (Session("DAction") = "Edit") Then

            sqlStr = "UPDATE SystemUser set "
            ' A blank password parameter keeps the stored value; any other value replaces it.
            sqlStr = sqlStr & "Passwd = CASE WHEN @Passwd = '' THEN Passwd ELSE @Passwd END,"
            sqlStr = sqlStr & "Role = @Role,"
            ' Because item values equal their text, RoleLevel is the role name only when that name
            ' is numeric. For example, role "05" gives "05", while role "Admin" gives "00".
            If Not (IsNumeric(txtRole.SelectedItem.Value)) Then
                roleLevel = "00"
            Else
                roleLevel = txtRole.SelectedItem.Value
            End If
            sqlStr = sqlStr & "RoleLevel = @RoleLevel,"
            sqlStr = sqlStr & "SystemUser_01 = '" & mustChangePassword & "',"
            sqlStr = sqlStr & "SystemUser_02 = '" & cannotChangePassword & "',"
            sqlStr = sqlStr & "SystemUser_03 = '" & passwordNeverExpires & "',"
            sqlStr = sqlStr & "SystemUser_04 = '" & accountDisabled & "'"


            ' In Edit mode the ID box is disabled, so txtUserid.Text holds the ID that ShowData
            ' loaded.
            sqlStr = sqlStr & " Where UserID=@UserID"
            userIdValue = txtUserid.Text


            Dim audit As New Utility

            ' The audit call receives the client host name, the session user name and a message
            ' naming the edited ID.
            audit.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "System User", "System User", "Update System User : " & txtUserid.Text)
            audit = Nothing

        Else
            sqlStr = "INSERT INTO SystemUser(UserID,Passwd,Role,RoleLevel,SystemUserAccessNo,SystemUser_01,SystemUser_02,SystemUser_03,SystemUser_04)"
            sqlStr = sqlStr & "VALUES (@UserID,"
            sqlStr = sqlStr & "@Passwd,"
            sqlStr = sqlStr & "@Role,"
            If Not (IsNumeric(txtRole.SelectedItem.Value)) Then
                roleLevel = "00"
            Else
                roleLevel = txtRole.SelectedItem.Value
            End If
            sqlStr = sqlStr & "@RoleLevel,"
            ' Each new user's SystemUserAccessNo is fixed at '01'.
            sqlStr = sqlStr & "'01',"
            sqlStr = sqlStr & "'" & mustChangePassword & "',"
            sqlStr = sqlStr & "'" & cannotChangePassword & "',"
            sqlStr = sqlStr & "'" & passwordNeverExpires & "',"
            sqlStr = sqlStr & "'" & accountDisabled & "')"
            ' Apostrophes are removed only from the inserted ID. CheckUser and the audit message
            ' use the raw text, so "o'neil" is checked for duplicates as "o'neil" but stored as
            ' "oneil".
            userIdValue = txtUserid.Text.Replace("'", "")
            Dim audit As New Utility

            audit.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "System User", "System User", "Add New System User : " & txtUserid.Text)
            audit = Nothing


        End If


        Dim objConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))

        objConn.Open()


        Dim sqlcom As SqlCommand = New SqlCommand(sqlStr, objConn)
        sqlcom.Parameters.AddWithValue("@UserID", userIdValue)
        sqlcom.Parameters.AddWithValue("@Passwd", txtPass.Text)
        ' Role takes the item's display text, while RoleLevel takes the value derived above.
        sqlcom.Parameters.AddWithValue("@Role", txtRole.SelectedItem.Text)
        sqlcom.Parameters.AddWithValue("@RoleLevel", roleLevel)

        sqlcom.ExecuteNonQuery()


        objConn.Close()
        ' Clearing the mode means reopening this page without choosing an action redirects to the
        ' default page.
        Session("DAction") = ""
        lblError.Text = ""

        Response.Redirect("AppUser.aspx")


    End Sub
    ''' <summary>
    ''' Returns True when a SystemUser row has exactly this ID; a Nothing argument is searched as an
    ''' empty string. The initial True is always overwritten by the read result.
    ''' </summary>
    Function CheckUser(ByVal userid As String) As Boolean
        Dim objConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim sqlcom As SqlCommand
        Dim sqlread As SqlDataReader
        Dim flag As Boolean = True
        objConn.Open()

        sqlcom = New SqlCommand("Select UserID from SystemUser WHERE UserID=@UserID", objConn)
        sqlcom.Parameters.AddWithValue("@UserID", If(userid, ""))
        sqlread = sqlcom.ExecuteReader()

        If (sqlread.Read()) Then
            flag = True
        Else
            flag = False
        End If
        sqlread.Close()
        objConn.Close()
        CheckUser = flag
    End Function
End Class
