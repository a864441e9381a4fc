' Adds or edits a single department row. DepartmentView puts the action ("Add" or "Edit") in
' Session("DeptAction") and the row key in Session("aID"), then redirects here. On first load,
' Page_Load reads those keys and either fills the form through ShowData or leaves it blank. Saving
' builds an UPDATE or an INSERT, writes an audit entry through Utility.AuditTrial, runs the
' command, clears both session keys and returns to DepartmentView.
Imports System
Imports System.Data.SqlClient
Imports System.Configuration

Public Class DepartmentEdit
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Takes the culture name from Session("DL"); an unset or empty value falls back to en-US. Page
    ''' and thread cultures are both set before the base call, so formatting and resource lookup
    ''' follow the same culture.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim sCulture As String
        If Not ((Session("DL") = "")) Then
            sCulture = Session("DL").ToString
        Else
            sCulture = "en-US"
        End If
        Me.UICulture = sCulture
        Me.Culture = sCulture
        System.Threading.Thread.CurrentThread.CurrentCulture = _
        System.Globalization.CultureInfo.CreateSpecificCulture(sCulture)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New _
        System.Globalization.CultureInfo(sCulture)
        MyBase.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Runs only on the first request, so postbacks keep whatever the user typed into the text
        ' boxes.
        If Not Page.IsPostBack Then
            ' "Edit" prefills the form and "Add" leaves it blank. Any other value, including a
            ' session that has lost its keys, sends the user to the home page.
            Select Case Session("DeptAction")
                Case "Edit"
                    Call ShowData()
                Case "Add"
                Case Else
                    Response.Redirect("~/Default.aspx")
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Reads the row whose DepartmenID equals Session("aID"). If no row matches, both fields stay
    ''' empty and a later save updates zero rows.
    ''' </summary>
    Protected Sub ShowData()
        Dim Cmd As SqlCommand
        Dim Dtr As SqlDataReader
        Dim Conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Conn.Open()
        Cmd = New SqlCommand("Select * from Departmenttbl WHere DepartmenID=@ID", Conn)
        Cmd.Parameters.AddWithValue("@ID", Session("aID"))
        Dtr = Cmd.ExecuteReader
        If Dtr.Read Then
            txtCode.Text = Dtr.Item("DepartmentCode").ToString
            txtDesc.Text = Dtr.Item("DepartmentDescription").ToString
        End If
        Dtr.Close()
        Conn.Close()
    End Sub

    Protected Sub BtnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnEdit.Click
        Dim Cmd As SqlCommand
        Dim Conn As SqlConnection
        Dim SQLstr As String
        Dim DeptID As Object = Nothing

        ' Only the code is required; an empty description is saved as an empty string.
        If txtCode.Text = "" Then
            lblMessage.Text = "Please enter the department code."
            SetFocus(txtCode)
            Exit Sub
        End If
        ' DeptID stays Nothing in the Add branch, so @ID is bound only for the UPDATE statement,
        ' which is the only one that uses it.
        If Session("DeptAction") = "Edit" Then

            SQLstr = "UPDATE Departmenttbl set "
            SQLstr = SQLstr & "DepartmentCode = @Code,"
            SQLstr = SQLstr & "DepartmentDescription = @Desc"
            SQLstr = SQLstr & " Where DepartmenID=@ID"
            DeptID = Session("aID")

            ' The audit entry is written before the database command runs, so it is recorded even
            ' if the update later fails.
            Dim U As New Utility
            U.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Department", "Department Management", "Update Department : " & txtCode.Text)
            U = Nothing
        Else
            SQLstr = "INSERT INTO Departmenttbl(DepartmentCode,DepartmentDescription)"
            SQLstr = SQLstr & "VALUES (@Code,"
            SQLstr = SQLstr & "@Desc)"

            Dim U As New Utility
            U.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Department", "Department Management", "Add New Department : " & txtCode.Text)
            U = Nothing
        End If

        Conn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Conn.Open()
        Cmd = New SqlCommand(SQLstr, Conn)
        Cmd.Parameters.AddWithValue("@Code", txtCode.Text)
        Cmd.Parameters.AddWithValue("@Desc", txtDesc.Text)
        If DeptID IsNot Nothing Then
            Cmd.Parameters.AddWithValue("@ID", DeptID)
        End If
        ' Finally closes the connection if ExecuteNonQuery throws. The exception then propagates,
        ' and the session keys below stay set.
        Try
            Cmd.ExecuteNonQuery()
        Finally
            Conn.Close()
        End Try

        ' Clearing the action means that opening this page again without a new selection redirects
        ' home.
        Session("DeptAction") = ""
        Session("aID") = ""
        Response.Redirect("DepartmentView.aspx")
    End Sub

    ''' <summary>
    ''' Cancel leaves DeptAction and aID as they are.
    ''' </summary>
    Protected Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Response.Redirect("DepartmentView.aspx")
    End Sub
End Class
