' Reports temporary cards registered in a date range, taken from both the history table and the
' current table, optionally limited to one department. The first request sets both dates to today
' and loads the department list. Every load builds the query, fills the "RCard" DataSet, stores it
' in session and passes it with the language to a TempCardReport. Errors are saved in session and
' the user is sent to the info page.
Imports System.Data.SqlClient
Imports System.Configuration

Partial Public Class Report_TempCardReport
    Inherits System.Web.UI.Page
    Protected Overrides Sub InitializeCulture()
        Dim strLang As String
        If Not (Session("DL") = "") Then
            strLang = Session("DL").ToString()
        Else
            strLang = "en-US"
        End If
        Me.UICulture = strLang
        Me.Culture = strLang
        Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(strLang)
        Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(strLang)
        MyBase.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If (Page.IsPostBack = False) Then
            cboDateFrom.Value = System.DateTime.Today
            cboDateTo.Value = System.DateTime.Today
            Call LoadDept()
        End If

        Try
            Dim myConnection As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            Dim SelectString As String, datefrom As String, DateTo As Date, DateToStr As String
            ' The fixed yyyy-MM-dd form makes the date text the same whatever the thread culture.
            datefrom = Format(cboDateFrom.Value, "yyyy-MM-dd")

            DateTo = cboDateTo.Value
            ' The upper bound becomes midnight of the next day, so rows with a time on the To date
            ' are included. Choosing the same day for both bounds covers that whole day.
            DateTo = DateTo.AddDays(1)
            DateToStr = Format(DateTo, "yyyy-MM-dd")

            ' UNION ALL over SELECT * needs both tables to have matching column lists.
            SelectString = "SELECT * FROM tblTempCardHistory Where RegisterDate Between '" & datefrom & "' AND '" & DateToStr & "'" & _
            " UNION ALL SELECT * FROM tbltempcard Where RegisterDate Between '" & datefrom & "' AND '" & DateToStr & "' "

            If chk2.Checked = True Then
                If Not cboDepartment.Text = "" Then
                    ' Wrapping the union in a derived table lets one department condition apply to
                    ' the rows from both tables.
                    SelectString = "SELECT * FROM (" & SelectString & ") AS CardRows WHERE StaffDepartment = @StaffDepartment"
                End If
            End If

            Dim CardAdapter As New SqlDataAdapter(SelectString, myConnection)
            ' The parameter is always added, but the query text only uses it when the department
            ' filter was applied.
            CardAdapter.SelectCommand.Parameters.AddWithValue("@StaffDepartment", cboDepartment.Text)
            Dim DS As New DataSet
            CardAdapter.Fill(DS, "RCard")
            Session("RCard") = DS
            myConnection.Close()
            Dim rpt As New TempCardReport(Session("RCard"), If(Session("DL") = "", "en-US", Session("DL").ToString))
            Me.ReportViewer1.Report = rpt
        Catch ex As Exception
            Session("Error") = ex.Message.ToString
            Response.Redirect("~/info.aspx")
        End Try
    End Sub


    ''' <summary>
    ''' Fills the department dropdown with each description as the text and DepartmenID as the
    ''' value. The Finally block closes the reader and the connection even if reading fails.
    ''' </summary>
    Protected Sub LoadDept()
        Dim MyConnect As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim Mycommand As SqlCommand
        Dim Myreader As SqlDataReader = Nothing
        MyConnect.Open()
        Try
            cboDepartment.Items.Clear()
            Mycommand = New SqlCommand("Select * from Departmenttbl Order By DepartmentDescription", MyConnect)
            Myreader = Mycommand.ExecuteReader()
            While Myreader.Read()
                cboDepartment.Items.Add(Myreader("DepartmentDescription").ToString, Myreader("DepartmenID").ToString)
            End While
        Finally
            If Myreader IsNot Nothing Then Myreader.Close()
            MyConnect.Close()
        End Try
    End Sub
End Class
