' Shows a card report whose query is shaped by three checkboxes: an access-level range, a
' department and a sort order. InitializeCulture sets the request culture from Session("DL")
' before the controls load. Page_Load fills the pick lists only on the first request. On every
' request it builds the SQL and fills table "RCard". It stores that DataSet in Session("RCard")
' and passes it to the GroupCard report shown in ReportViewer1.
Option Explicit On
Imports System.Data.SqlClient
Imports System.Configuration

Partial Class RGroupCard
    Inherits System.Web.UI.Page
    Protected Overrides Sub InitializeCulture()
        Dim CultureFromSession As String
        ' A missing or empty session value falls back to en-US.
        If Session("DL") <> "" Then
            CultureFromSession = Session("DL").ToString
        Else
            CultureFromSession = "en-US"
        End If
        Me.UICulture = CultureFromSession
        Me.Culture = CultureFromSession
        ' Formatting uses a specific culture built from the name, while UI resources use the name
        ' as given.
        System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(CultureFromSession)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(CultureFromSession)
        MyBase.InitializeCulture()
    End Sub
    Protected Sub LoadDept()
        Dim Conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim Cmd As SqlCommand
        Dim DR As SqlDataReader = Nothing
        Conn.Open()
        Try
            cboDepartment.Items.Clear()
            Cmd = New SqlCommand("Select * from Departmenttbl Order By DepartmentDescription", Conn)
            DR = Cmd.ExecuteReader
            While DR.Read
                ' The text is the description and the value is the department ID, which Page_Load
                ' later binds as @DepartmentID.
                cboDepartment.Items.Add(DR("DepartmentDescription").ToString, DR("DepartmenID").ToString)
            End While
        Finally
            ' The reader and connection are closed even if the query or adding items fails.
            If DR IsNot Nothing Then DR.Close()
            Conn.Close()
        End Try
    End Sub
    Protected Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Page.IsPostBack Then
            cboFrom.Items.Clear()
            cboTo.Items.Clear()
            ' Both lists hold "01" through "255", and the default selection spans the whole range.
            For I1 As Integer = 1 To 255
                cboFrom.Items.Add(Format(I1, "00"))
                cboTo.Items.Add(Format(I1, "00"))
            Next
            cboFrom.SelectedIndex = 0
            cboTo.SelectedIndex = cboTo.Items.Count - 1
            LoadDept()
        End If
        Try
            Dim Conn As SqlConnection
            Dim DA As SqlDataAdapter
            Dim DS As DataSet
            Conn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            Dim StrSQL As String = "SELECT * FROM CardDB LEFT JOIN Departmenttbl ON CardDB.DepartmentID_ = Departmenttbl.DepartmenID"
            Dim I1 As Integer
            Dim HasWhere As Boolean = False
            Dim UseDepartment As Boolean = False
            If chk1.Checked = True Then
                ' The pass where I1 equals From opens the WHERE group, and each later pass adds an
                ' OR term. From 03 to 05 gives Where (AccessLevel ='03' Or AccessLevel ='04' Or
                ' AccessLevel ='05'). If From exceeds To, nothing is added.
                For I1 = CInt(Val(cboFrom.Text)) To CInt(Val(cboTo.Text))
                    If I1 > Val(cboFrom.Text) Then
                        StrSQL += " Or AccessLevel ='" & Format(I1, "00").ToString & "'"
                    Else
                        StrSQL += " Where (AccessLevel ='" & Format(I1, "00").ToString & "'"
                        HasWhere = True
                    End If
                Next
                If HasWhere Then StrSQL += ")"
            End If
            If chk2.Checked = True Then
                If cboDepartment.Text <> "" Then
                    ' This joins an existing access-level group with AND, or otherwise starts the
                    ' WHERE clause.
                    If HasWhere Then
                        StrSQL += " AND DepartmentID_ = @DepartmentID"
                    Else
                        StrSQL += " Where DepartmentID_ = @DepartmentID"
                    End If
                    UseDepartment = True
                End If
            End If
            If chk3.Checked = True Then
                ' Any other sort index leaves the rows unordered.
                Select Case cboSort.SelectedIndex
                    Case 0
                        StrSQL += " Order By CardNo"
                    Case 1
                        StrSQL += " Order By Name"
                    Case 2
                        StrSQL += " Order By AccessLevel"
                End Select
            End If
            DA = New SqlDataAdapter(StrSQL, Conn)
            ' The parameter is attached only when the clause above refers to it.
            If UseDepartment Then
                DA.SelectCommand.Parameters.AddWithValue("@DepartmentID", cboDepartment.Value)
            End If
            DS = New DataSet
            DA.Fill(DS, "RCard")
            'Passing The Dataset Into Session
            Session("RCard") = DS
            Conn.Close()
            Dim Rpt As New GroupCard(CType(Session("RCard"), DataSet), Session("DL"))
            ReportViewer1.Report = Rpt
        Catch ex As Exception
            ' Any failure stores the message for the info page and redirects there.
            Session("Error") = ex.Message.ToString
            Response.Redirect("~/info.aspx")
        End Try
    End Sub
End Class
