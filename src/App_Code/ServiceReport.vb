' Builds a DevExpress report over a supplied DataSet and uses the report-type code to choose the
' title, a column caption and the status binding. It then reads a company name with the "ConnStr"
' app setting and shows it in the top margin, hiding the margin when the name is empty or the
' lookup fails.
Imports System.Data.SqlClient
Imports System.Configuration
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraPrinting

Public Class ServiceReport
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Sub New(ByVal aInfo As DataSet, ByVal aLang As String, ByVal aRpt As String)
        MyBase.New()
        InitializeComponent()
        Me.DataSource = aInfo
        ' "0" selects the last-location layout bound to Status2, and any other value gives the
        ' inactive-cards layout bound to DueDay.
        If aRpt = "0" Then
            lblTitle.Text = "Last Location Report"
            col6.Text = "Last Location"
            dfStatus.DataBindings.Add("Text", aInfo, "Status2")
        Else
            lblTitle.Text = "Inactive / Unused Cards Report "
            col6.Text = "Last Use"
            dfStatus.DataBindings.Add("Text", aInfo, "DueDay")
        End If
        dfCardNo.DataBindings.Add("Text", aInfo, "CardNo")
        dfName.DataBindings.Add("Text", aInfo, "Name")
        ' dfStaffNo displays the Region column.
        dfStaffNo.DataBindings.Add("Text", aInfo, "Region")
        dfDepartment.DataBindings.Add("Text", aInfo, "DepartmentDescription")
        dfLastUsed.DataBindings.Add("Text", aInfo, "LastUsed")

        ' Set company name
        Dim SQLConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim CompanyName As String = ""
        Try
            SQLConn.Open()
            Dim SQLStmt As String = "Select table41_01 from table41"
            Dim SQLCmd As New SqlClient.SqlCommand(SQLStmt, SQLConn)
            Dim SQLRd As SqlClient.SqlDataReader

            SQLRd = SQLCmd.ExecuteReader

            ' Only the first column of the first row is used, and no row leaves the name empty.
            If SQLRd.Read Then
                CompanyName = SQLRd.Item(0).ToString
            End If
            SQLRd.Close()

            If CompanyName = "" Then
                Me.TopMargin.Visible = False
            Else
                Me.TopMargin.Visible = True
                Me.lblHeaderCompanyName.Text = CompanyName
            End If
        Catch ex As Exception
            ' A database error only hides the header, and the report still builds.
            Me.TopMargin.Visible = False
        Finally
            SQLConn.Close()
        End Try

    End Sub

End Class
