Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Configuration

Partial Class GetEMap
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim strTagPlan As String = ""
        Dim strSQL As String
        Dim cmd As SqlCommand
        Dim dr As SqlDataReader
        Dim conn As SqlConnection
        ' A missing TagPlan is Nothing and is sent to the query as an empty string.
        strTagPlan = Request.Params("TagPlan")

        conn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()
        cmd = New SqlCommand("Select * from MAP WHere PlanTag=@PlanTag", conn)
        cmd.Parameters.AddWithValue("@PlanTag", If(strTagPlan, ""))
        dr = cmd.ExecuteReader

        If dr.Read Then
            ' Only a non-null, non-empty image in the first matching row replaces the response;
            ' Clear discards buffered page output so just the JPEG bytes are sent, otherwise the
            ' page renders normally.
            If Not IsDBNull(dr("MAP_02")) AndAlso CType(dr("MAP_02"), Byte()).Length <> 0 Then
                Response.Clear()
                Response.ContentType = "Image/JPEG"
                Response.BinaryWrite(CType(dr("MAP_02"), Byte()))
            End If
        End If

        dr.Close()
        conn.Close()

    End Sub

End Class
