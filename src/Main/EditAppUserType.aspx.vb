' Add/edit form for one Table15 record, keyed by Table15_01 with a description in Table15_02. The
' mode comes from Session("DAction") and, for edits, the key comes from Session("UserID");
' SystemRoleUser.aspx sets both before redirecting here. Page_Load checks the mode and loads the
' row through ShowData, and BtnEdit_Click validates the input and writes either an UPDATE or an
' INSERT. Saving and cancelling both clear the mode before returning to SystemRoleUser.aspx.
Imports System
Imports System.Globalization
Imports System.Threading
Imports System.Data.SqlClient
Imports System.Configuration

Partial Class EditAppUserType
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' ASP.NET calls this before the page's controls are built, so resources and formatting follow
    ''' Session("DL"). A missing or empty value compares equal to "" here and falls back to en-US.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim Language As String
        If Not Session("DL") = "" Then
            Language = Session("DL").ToString
        Else
            Language = "en-US"
        End If

        UICulture = Language
        Culture = Language
        Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture(Language)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(Language)
        MyBase.InitializeCulture()
    End Sub
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        lblError.Text = ""
        Response.Buffer = True
        If Not Page.IsPostBack Then
            Me.txtUserType.Enabled = True
            ' Only Edit, New and Add are accepted. Any other value, including the empty string
            ' left after a save or cancel, sends the user to Default.aspx, so the page cannot be
            ' used without a mode set.
            Select Case Session("DAction")
                Case "Edit"
                    ShowData()
                    ' The key box is locked in edit mode because the UPDATE finds the row by the
                    ' original key held in Session("UserID").
                    Me.txtUserType.Enabled = False
                    Me.txtDesc.Enabled = True
                Case "New", "Add"
                Case Else
                    Response.Redirect("~/Default.aspx")
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Fills the form from the row whose Table15_01 equals Session("UserID"). If no row matches,
    ''' the fields stay blank.
    ''' </summary>
    Protected Sub ShowData()
        Dim myConnection As SqlConnection
        Dim myCommand As SqlCommand
        myConnection = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        myConnection.Open()
        myCommand = New SqlCommand("Select * from Table15 WHere Table15_01=@UserID", myConnection)
        myCommand.Parameters.AddWithValue("@UserID", Convert.ToString(Session("UserID")))
        Dim myReader As SqlDataReader = myCommand.ExecuteReader()
        If myReader.Read Then

            Me.txtUserType.Text = myReader("Table15_01").ToString
            Me.txtUserType.Enabled = False
            Me.txtDesc.Text = myReader("Table15_02").ToString
        End If
        myReader.Close()
        myConnection.Close()
    End Sub

    ''' <summary>
    ''' Cancel clears the mode, so coming back to this page without a new choice redirects away.
    ''' </summary>
    Protected Sub ASPxButton1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ASPxButton1.Click
        Session("DAction") = ""
        Response.Redirect("SystemRoleUser.aspx")
    End Sub

    Protected Sub BtnEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnEdit.Click
        Dim myConnection As SqlConnection
        Dim myCommand As SqlCommand
        Dim sqlstr As String
        If Me.txtUserType.Text = "" Then
            lblError.Text = "Please fill the User Type ! "
            SetFocus(txtUserType)
            Exit Sub
        End If
        ' Duplicate keys are checked only when adding. CheckUser returns True when a row with that
        ' Table15_01 already exists.
        If Not Session("DAction") = "Edit" Then
            If CheckUser(Me.txtUserType.Text) = True Then
                lblError.Text = "User : " & Me.txtUserType.Text & " already exist in our profile."
                SetFocus(txtUserType)
                Exit Sub
            End If
        End If
        If Session("DAction") = "Edit" Then
            sqlstr = "UPDATE Table15 set "
            sqlstr += "Table15_01 = @UserType,"
            sqlstr += "Table15_02 = @Desc"

            ' The WHERE clause uses the stored key rather than the text box, so the row is found
            ' even when @UserType differs.
            sqlstr = sqlstr & " Where Table15_01=@UserID"
        Else
            sqlstr = "INSERT INTO Table15(Table15_01,Table15_02,Table15_03)"
            sqlstr += "VALUES (@UserType,"
            sqlstr += "@Desc,"
            ' Table15_03 is written as an empty string, unlike the 'System' marker on seeded rows,
            ' so rows added here can later be edited and deleted from SystemRoleUser.aspx.
            sqlstr += "'')"
        End If

        myConnection = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        myConnection.Open()
        myCommand = New SqlCommand(sqlstr, myConnection)
        myCommand.Parameters.AddWithValue("@UserType", Me.txtUserType.Text)
        myCommand.Parameters.AddWithValue("@Desc", Me.txtDesc.Text)
        ' All three parameters are added in both modes. The INSERT text does not reference
        ' @UserID.
        myCommand.Parameters.AddWithValue("@UserID", Convert.ToString(Session("UserID")))

        ' The Finally closes the connection even when the statement throws, and in that case the
        ' redirect below is skipped.
        Try
            myCommand.ExecuteNonQuery()
        Finally
            myConnection.Close()
        End Try

        Session("DAction") = ""
        lblError.Text = ""
        Response.Redirect("SystemRoleUser.aspx")
    End Sub

    ''' <summary>
    ''' Returns True when at least one Table15 row has Table15_01 equal to userid. The initial True
    ''' is always overwritten by the Read result.
    ''' </summary>
    Function CheckUser(ByVal userid As String) As Boolean
        Dim myConnection As SqlConnection
        Dim myCommand As SqlCommand
        Dim result As Boolean = True
        myConnection = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        myConnection.Open()
        myCommand = New SqlCommand("Select Table15_01 from Table15 WHERE Table15_01=@UserID", myConnection)
        myCommand.Parameters.AddWithValue("@UserID", Convert.ToString(userid))
        Dim myReader As SqlDataReader = myCommand.ExecuteReader()
        If myReader.Read Then
            result = True
        Else
            result = False
        End If
        myReader.Close()
        myConnection.Close()

        Return result
    End Function
End Class
