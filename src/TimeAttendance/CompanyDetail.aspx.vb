' Shows and saves the single company profile kept in Table41. On the first load, ShowData copies
' the first row of the table into ten text boxes. On save, BtnEdit_Click replaces every row of the
' table with one row built from those boxes inside a transaction, writes an audit entry and
' returns to the main page. The page culture comes from the session value DL before any of this
' runs, so formatting follows the user's language.
Imports System.Data.SqlClient
Imports System.Configuration
Imports DevExpress.Web.ASPxTabControl
Imports DevExpress.Web.ASPxGridView
Imports DevExpress.Web.ASPxEditors
Imports DevExpress.Web.ASPxClasses

Partial Class CompanyDetail
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' This runs before controls load their values. An unset or empty DL session value compares
    ''' equal to "" in Visual Basic, so the page falls back to en-US. CreateSpecificCulture lets a
    ''' neutral name still yield a region-specific formatting culture.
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
        System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(strLanguage)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(strLanguage)
        MyBase.InitializeCulture()
    End Sub

    Protected Sub ASPxButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ASPxButton1.Click
        Response.Redirect("~/Main.aspx")
    End Sub

    ''' <summary>
    ''' The delete and the insert share one transaction, so after the commit the table holds exactly
    ''' one row. If either command throws, Commit is skipped and Finally disposes the connection
    ''' with the transaction uncommitted. The audit call and the redirect are reached only after a
    ''' successful commit.
    ''' </summary>
    Protected Sub BtnEdit_Click(ByVal Sender As Object, ByVal e As EventArgs) Handles BtnEdit.Click
        Dim strSQL As String = ""
        Dim cmd As SqlCommand
        Dim sqlconn As SqlConnection
        Dim trans As SqlTransaction

        strSQL = "Delete From Table41"

        sqlconn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Try
        sqlconn.Open()
        trans = sqlconn.BeginTransaction()
        cmd = New SqlCommand(strSQL, sqlconn, trans)
        cmd.ExecuteNonQuery()
        cmd.Dispose()

        strSQL = "INSERT INTO Table41(Table41_01,Table41_02,Table41_03,Table41_04,Table41_05,Table41_06,Table41_07,Table41_08,Table41_09,Table41_10)"
        strSQL = strSQL + "VALUES (@Company,"
        strSQL = strSQL + "@Roc,"
        strSQL = strSQL + "@Phone,"
        strSQL = strSQL + "@Fax,"
        strSQL = strSQL + "@Email,"
        strSQL = strSQL + "@URL,"
        strSQL = strSQL + "@Add1,"
        strSQL = strSQL + "@Add2,"
        strSQL = strSQL + "@Add3,"
        strSQL = strSQL + "@Add4)"

        ' Each column is bound to a parameter rather than concatenated into the SQL, so quotes
        ' typed into the boxes are stored as entered. AddWithValue types every parameter from the
        ' .NET String it is given.
        cmd = New SqlCommand(strSQL, sqlconn, trans)
        cmd.Parameters.AddWithValue("@Company", txtCompany.Text)
        cmd.Parameters.AddWithValue("@Roc", txtRoc.Text)
        cmd.Parameters.AddWithValue("@Phone", txtPhone.Text)
        cmd.Parameters.AddWithValue("@Fax", txtFax.Text)
        cmd.Parameters.AddWithValue("@Email", txtEmail.Text)
        cmd.Parameters.AddWithValue("@URL", txtURL.Text)
        cmd.Parameters.AddWithValue("@Add1", txtAdd1.Text)
        cmd.Parameters.AddWithValue("@Add2", txtAdd2.Text)
        cmd.Parameters.AddWithValue("@Add3", txtAdd3.Text)
        cmd.Parameters.AddWithValue("@Add4", txtAdd4.Text)
        cmd.ExecuteNonQuery()
        cmd.Dispose()
        trans.Commit()
        sqlconn.Close()
        Finally
        sqlconn.Dispose()
        End Try

        Dim TAAudit As New Utility
        ' Session("Username") must be set, otherwise ToString on Nothing throws after the data is
        ' already committed.
        Call TAAudit.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Time Attendance", "Company Profile", "Update Company Profile")
        TAAudit = Nothing

        Response.Redirect("~/Main.aspx")
    End Sub


    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The boxes are filled only on the first request so that, on the Save postback, they carry
        ' the typed values instead of being overwritten from the database.
        If Not Page.IsPostBack Then
            Call ShowData()
        End If
    End Sub

    Protected Sub ShowData()
        Dim sqlconn As SqlConnection
        Dim cmd As SqlCommand

        sqlconn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        sqlconn.Open()
        cmd = New SqlCommand("Select * from Table41", sqlconn)
        Dim objReader As SqlDataReader = cmd.ExecuteReader()
        ' Only the first row is read, which matches the single row BtnEdit_Click writes. With an
        ' empty table the boxes keep their markup defaults. ToString turns a DBNull column into an
        ' empty string.
        If objReader.Read Then
            txtCompany.Text = objReader("Table41_01").ToString
            txtRoc.Text = objReader("Table41_02").ToString
            txtPhone.Text = objReader("Table41_03").ToString
            txtFax.Text = objReader("Table41_04").ToString
            txtEmail.Text = objReader("Table41_05").ToString
            txtURL.Text = objReader("Table41_06").ToString
            txtAdd1.Text = objReader("Table41_07").ToString
            txtAdd2.Text = objReader("Table41_08").ToString
            txtAdd3.Text = objReader("Table41_09").ToString
            txtAdd4.Text = objReader("Table41_10").ToString
        End If
        objReader.Close()
        sqlconn.Close()
    End Sub



End Class
