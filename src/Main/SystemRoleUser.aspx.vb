' List page for the Table15 records shown in DataGrid, with Add, Edit and Delete actions that hand
' work to EditAppUserType.aspx through Session("DAction") and Session("UserID"). Page_Load rebinds
' the grid on every request, so the button handlers read row values from freshly loaded data. Each
' action first asks Utility.CheckAccess about the current Session("Role") and sends the user to
' SystemAccessInfo.aspx when access is refused. Rows whose Table15_03 is 'System' are treated as
' built-in: CheckUser1 to CheckUser4 each insert one such row when it is missing, and Edit and
' Delete refuse to touch them.
Imports System
Imports System.Globalization
Imports System.Threading
Imports System.Data
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Drawing.Imaging
Imports System.Web.Security

Partial Class SystemRoleUser
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Uses the same culture selection as the edit page: Session("DL") when set, otherwise en-US,
    ''' applied to both the page and the current thread.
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
    ''' <summary>
    ''' Binding also runs on postbacks, so FocusedRowIndex and GetRowValues in the handlers work
    ''' against the current rows. Any failure is stored in Session("Error") before the redirect to
    ''' info.aspx.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Call BindGrid()
        Catch ex As Exception
            Session("Error") = ex.Message.ToString
            Response.Redirect("~/info.aspx")
        End Try
    End Sub
    ''' <summary>
    ''' BindGrid calls this at its start. Its body is empty, so binding does not seed any rows.
    ''' </summary>
    Public Sub CheckUser()
    End Sub
    ''' <summary>
    ''' Looks up the 'Enterprise System Admin' row and, if it is absent, inserts it with 'System' in
    ''' both Table15_02 and Table15_03 on the same connection. The reader must be closed first
    ''' because a connection carries only one open reader at a time. Any exception is caught and
    ''' discarded.
    ''' </summary>
    Public Sub CheckUser1()
        Try
            Dim myConnection As SqlConnection
            Dim myCommand As SqlCommand
            Dim myReader As SqlDataReader
            Dim result As Boolean
            myConnection = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            myConnection.Open()
            myCommand = New SqlCommand("Select * from Table15 WHERE Table15_01='Enterprise System Admin'", myConnection)
            myReader = myCommand.ExecuteReader()
            result = False
            If myReader.Read Then
                result = True
            End If
            myReader.Close()
            If result = False Then
                Dim sqlstr As String
                sqlstr = "INSERT INTO Table15(Table15_01,Table15_02,Table15_03)"
                sqlstr = sqlstr + "VALUES ('Enterprise System Admin',"
                sqlstr = sqlstr + "'System',"
                sqlstr = sqlstr + "'System')"

                Dim myUpdate As New SqlCommand(sqlstr, myConnection)
                myUpdate.ExecuteNonQuery()
                myUpdate.Dispose()
            End If

            myConnection.Close()


        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Uses the same check-then-insert steps as CheckUser1, for the 'System Admin' row.
    ''' </summary>
    Public Sub CheckUser2()
        Try
            Dim myConnection As SqlConnection
            Dim myCommand As SqlCommand
            Dim myReader As SqlDataReader
            Dim result As Boolean
            myConnection = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            myConnection.Open()
            myCommand = New SqlCommand("Select * from Table15 WHERE Table15_01='System Admin'", myConnection)
            myReader = myCommand.ExecuteReader()
            result = False
            If myReader.Read Then
                result = True
            End If
            myReader.Close()
            If result = False Then
                Dim sqlstr As String
                sqlstr = "INSERT INTO Table15(Table15_01,Table15_02,Table15_03)"
                sqlstr = sqlstr + "VALUES ('System Admin',"
                sqlstr = sqlstr + "'System',"
                sqlstr = sqlstr + "'System')"

                Dim myUpdate As New SqlCommand(sqlstr, myConnection)
                myUpdate.ExecuteNonQuery()
                myUpdate.Dispose()
            End If

            myConnection.Close()


        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same check-then-insert steps as CheckUser1, for the 'Operator' row.
    ''' </summary>
    Public Sub CheckUser3()
        Try
            Dim myConnection As SqlConnection
            Dim myCommand As SqlCommand
            Dim myReader As SqlDataReader
            Dim result As Boolean
            myConnection = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            myConnection.Open()
            myCommand = New SqlCommand("Select * from Table15 WHERE Table15_01='Operator'", myConnection)
            myReader = myCommand.ExecuteReader()
            result = False
            If myReader.Read Then
                result = True
            End If
            myReader.Close()
            If result = False Then
                Dim sqlstr As String
                sqlstr = "INSERT INTO Table15(Table15_01,Table15_02,Table15_03)"
                sqlstr = sqlstr + "VALUES ('Operator',"
                sqlstr = sqlstr + "'System',"
                sqlstr = sqlstr + "'System')"

                Dim myUpdate As New SqlCommand(sqlstr, myConnection)
                myUpdate.ExecuteNonQuery()
                myUpdate.Dispose()
            End If

            myConnection.Close()


        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same check-then-insert steps as CheckUser1, for the 'Time Attendant' row.
    ''' </summary>
    Public Sub CheckUser4()
        Try
            Dim myConnection As SqlConnection
            Dim myCommand As SqlCommand
            Dim myReader As SqlDataReader
            Dim result As Boolean
            myConnection = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            myConnection.Open()
            myCommand = New SqlCommand("Select * from Table15 WHERE Table15_01='Time Attendant'", myConnection)
            myReader = myCommand.ExecuteReader()
            result = False
            If myReader.Read Then
                result = True
            End If
            myReader.Close()
            If result = False Then
                Dim sqlstr As String
                sqlstr = "INSERT INTO Table15(Table15_01,Table15_02,Table15_03)"
                sqlstr = sqlstr + "VALUES ('Time Attendant',"
                sqlstr = sqlstr + "'System',"
                sqlstr = sqlstr + "'System')"

                Dim myUpdate As New SqlCommand(sqlstr, myConnection)
                myUpdate.ExecuteNonQuery()
                myUpdate.Dispose()
            End If

            myConnection.Close()


        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Loads every Table15 row into a DataSet table named SysUser and binds it. Fill opens and
    ''' closes the connection itself, so no explicit Open is needed.
    ''' </summary>
    Public Sub BindGrid()
        CheckUser()
        Dim myConnection1 As SqlConnection
        Dim myData As SqlDataAdapter
        Dim strSelect As String = "select * from Table15"

        myConnection1 = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        myData = New SqlDataAdapter(strSelect, myConnection1)

        Dim ds As New DataSet
        myData.Fill(ds, "SysUser")
        Me.DataGrid.DataSource = ds
        Me.DataGrid.DataBind()
    End Sub

    ''' <summary>
    ''' If Session("Role") is missing, ToString throws and the Catch also sends the user to the
    ''' access page, so a missing role counts as no access.
    ''' </summary>
    Protected Sub BtnAdd_Click(sender As Object, e As EventArgs) Handles BtnAdd.Click

        Try
            Dim util As New Utility
            If util.CheckAccess(Session("Role").ToString(), "ApplicationUser", "Add") = False Then
                Response.Redirect("~/SystemAccessInfo.aspx")
            End If
        Catch ex As Exception
            Response.Redirect("~/SystemAccessInfo.aspx")
        End Try

        ' Add mode needs no key, so EditAppUserType starts with empty, enabled fields.
        Session("DAction") = "Add"
        Response.Redirect("EditAppUserType.aspx")
    End Sub

    Protected Sub BtnEdit_Click(sender As Object, e As EventArgs) Handles BtnEdit.Click
        ' FocusedRowIndex is -1 when no row is focused, for example on an empty grid. The message
        ' comes from the page's local resource String1.
        If Val(DataGrid.FocusedRowIndex()) = -1 Then
            lblError.Text = GetLocalResourceObject("String1").ToString
            Exit Sub
        End If

        Try
            Dim util As New Utility
            If util.CheckAccess(Session("Role").ToString(), "ApplicationUser", "Edit") = False Then
                Response.Redirect("~/SystemAccessInfo.aspx")
            End If
        Catch ex As Exception
            Response.Redirect("~/SystemAccessInfo.aspx")
        End Try

        ' Seeded rows carry 'System' in Table15_03 and are blocked here before any session state
        ' changes.
        If DataGrid.GetRowValues(DataGrid.FocusedRowIndex(), "Table15_03").ToString = "System" Then
            lblError.Text = "You are not allowed to edit the default system user."
            Exit Sub
        End If

        Session("DAction") = "Edit"
        ' ShowData and the UPDATE in EditAppUserType use this key of the focused row to find the
        ' record.
        Session("UserID") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex(), "Table15_01").ToString
        Response.Redirect("EditAppUserType.aspx")
    End Sub

    Protected Sub BtnDelete_Click(sender As Object, e As EventArgs) Handles BtnDelete.Click
        Dim myConnection As SqlConnection
        Dim myCommand As SqlCommand
        Dim sqlstr As String


        If Val(DataGrid.FocusedRowIndex()) = -1 Then
            lblError.Text = GetLocalResourceObject("String2").ToString
            Exit Sub
        End If

        Try
            Dim util As New Utility
            If util.CheckAccess(Session("Role").ToString(), "ApplicationUser", "Delete") = False Then
                Response.Redirect("~/SystemAccessInfo.aspx")
            End If
        Catch ex As Exception
            Response.Redirect("~/SystemAccessInfo.aspx")
        End Try

        ' Applies the same built-in guard as Edit, checked before the DELETE is built.
        If DataGrid.GetRowValues(DataGrid.FocusedRowIndex(), "Table15_03").ToString = "System" Then
            lblError.Text = "You are not allowed to delete the default system user."
            Exit Sub
        End If

        ' sqlstr holds the row's key value here, not SQL text, and it becomes the @UserID
        ' parameter.
        sqlstr = DataGrid.GetRowValues(DataGrid.FocusedRowIndex(), "Table15_01").ToString
        ' Clears any pending mode, so a later visit to the edit page without choosing Add or Edit
        ' is redirected away.
        Session("DAction") = ""

        myConnection = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Try
            myConnection.Open()
            myCommand = New SqlCommand("Delete From Table15 Where Table15_01=@UserID", myConnection)
            myCommand.Parameters.AddWithValue("@UserID", sqlstr)
            myCommand.ExecuteNonQuery()
        Finally
            myConnection.Close()
        End Try
        ' Redirecting to this same page reloads the grid without the deleted row and drops the
        ' postback.
        Response.Redirect("SystemRoleUser.aspx")

    End Sub

End Class
