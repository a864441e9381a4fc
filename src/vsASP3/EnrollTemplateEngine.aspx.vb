Imports DevExpress.Web.ASPxEditors

Imports System.Data.SqlClient
Imports System.Data.Common

Public Class EnrollTemplateEngine
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' CardNo, Tmp and Tmp2 may come from the query string, form, cookies or server variables. The
    ''' templates go into the card's Table47 row (Tmp into _05, Tmp2 into _06), made when missing.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim aCardnumber As String = Request.Params("CardNo")
        Dim aTemplate As String = Request.Params("Tmp")

        If Trim(aCardnumber) <> "" And Trim(aTemplate) <> "" Then
            Dim cn As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
            cn.Open()
            Dim cmd As New SqlCommand("UPDATE Table47 SET Table47_05=@Tmp, Table47_06=@Tmp2 WHERE Table47_01=@CardNo", cn)
            cmd.Parameters.AddWithValue("@CardNo", aCardnumber)
            cmd.Parameters.AddWithValue("@Tmp", aTemplate)
            cmd.Parameters.AddWithValue("@Tmp2", Request.Params("Tmp2") & "")
            If cmd.ExecuteNonQuery() = 0 Then
                ' A new row takes the next fingerprint ID and the card holder's name.
                cmd.CommandText = "INSERT INTO Table47(Table47_01,Table47_02,Table47_03,Table47_05,Table47_06) SELECT CardNo, Name, (SELECT ISNULL(MAX(Table47_03), 0) + 1 FROM Table47), @Tmp, @Tmp2 FROM CardDB WHERE CardNo=@CardNo"
                cmd.ExecuteNonQuery()
            End If
            cn.Close()
        End If

        Response.Write("help.. i am replying")
    End Sub

End Class
