Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Data
Imports Microsoft.VisualBasic
Imports System.Web.UI

Partial Class TmpExportGrid
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' The grid is filled and bound on every request, postbacks included, so it holds the CardDB
    ''' rows ordered by CardNo when the export button runs.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim DatabaseConnection As SqlConnection = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim DatabaseCommand As SqlDataAdapter = New SqlDataAdapter("select * from CardDB Order By CardNo", DatabaseConnection)
        Dim DatabaseDataSet As DataSet = New DataSet()
        DatabaseCommand.Fill(DatabaseDataSet, "Card")
        DataGrid.DataSource = DatabaseDataSet
        DataGrid.DataBind()

    End Sub

    Protected Sub ASPxButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ASPxButton1.Click
        ' The exporter writes its grid's rows into the response as an XLS file named Lift Access
        ' Level.
        ASPxGridViewExporter1.WriteXlsToResponse("Lift Access Level")
    End Sub
End Class
