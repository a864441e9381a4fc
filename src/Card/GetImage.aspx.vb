' Looks up a card's photo by the CardNo request value and, when a stored image exists and is not
' empty, sends its bytes as the JPEG response. The Finally block closes the reader and connection
' however Page_Load exits.
Option Explicit On
Option Strict On
Imports System.Data.SqlClient
Imports System.Configuration.ConfigurationManager

Partial Class Card_GetImage
    Inherits System.Web.UI.Page


    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim sRec As SqlDataReader = Nothing
        Dim cnt As SqlConnection
        Dim strQuery As String
        Dim cmd As SqlCommand
        Dim sCardNo As String

        sCardNo = Request.Params("CardNo")

        cnt = New SqlConnection(AppSettings("ConnStr"))
        Try
        cnt.Open()
        strQuery = "Select photo from CardDB WHere CardNo=@CardNo"

        cmd = New SqlCommand(strQuery, cnt)
        ' A missing CardNo becomes an empty string, so the parameter always has a value.
        cmd.Parameters.AddWithValue("@CardNo", If(sCardNo, String.Empty))
        sRec = cmd.ExecuteReader
        If sRec.Read() Then
            If Not IsDBNull(sRec("Photo")) AndAlso Not CType(sRec("Photo"), Byte()).Length = 0 Then

                Response.Clear()
                Response.ContentType = "Image/JPEG"
                Response.BinaryWrite(CType(sRec("Photo"), Byte()))
                ' This ends page processing, but the Finally block still closes the reader and
                ' connection.
                Response.End()
            End If
        Else
            sRec.Close()
            cnt.Close()
            Exit Sub
        End If
        Finally
            If sRec IsNot Nothing Then sRec.Close()
            cnt.Close()
        End Try
    End Sub
End Class
