' Looks up the photo stored for the card number in the request and, when one is found, writes its
' bytes to the response as a JPEG image, so this page can serve as an image source.
Imports System.Configuration
Imports System.Data.OleDb
Imports System.Data.SqlClient

Partial Class Card_GetVImage
    Inherits System.Web.UI.Page
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim TheCardNo As String
        Dim RecordFound As Boolean
        Dim Command As SqlCommand
        Dim DataRead As SqlDataReader
        Dim Conn As SqlConnection

        TheCardNo = Request.Params("CardNo")
        Conn = New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        Try
        Conn.Open()

        Command = New SqlCommand("Select photo from VisitorDetails WHere CardNo=@CardNo", Conn)
        ' A missing CardNo parameter is bound as an empty string rather than Nothing, so the query
        ' still has a value to run with.
        Command.Parameters.AddWithValue("@CardNo", If(TheCardNo, ""))
        DataRead = Command.ExecuteReader
        RecordFound = DataRead.Read
        If RecordFound Then

            ' Only a non-null, non-empty byte array is sent. Otherwise nothing is written here and
            ' the page's normal output follows.
            If Not IsDBNull(DataRead("Photo")) AndAlso CType(DataRead("Photo"), Byte()).Length <> 0 Then
                Response.Clear()
                Response.ContentType = "Image/JPEG"
                Response.BinaryWrite(CType(DataRead("Photo"), Byte()))
                Response.End()


            End If
        End If

        Finally
            ' This runs even after Response.End stops the request. DataRead is still Nothing if
            ' opening or executing failed.
            If DataRead IsNot Nothing Then DataRead.Close()
            Conn.Close()
        End Try


    End Sub

End Class
