Imports DevExpress.Web.ASPxEditors

Imports System.Data.SqlClient
Imports System.Data.Common

Public Class EnrollTemplateEngine
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' CardNo and Tmp may come from the query string, form, cookies or server variables.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim aCardnumber As String = Request.Params("CardNo")
        Dim aTemplate As String = Request.Params("Tmp")

        Response.Write("help.. i am replying")
    End Sub

End Class
