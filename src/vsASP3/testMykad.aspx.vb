Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Text
Imports System.Management

Partial Class testMykad
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Shared by psEncrypt and psDecrypt as the initialization vector; both must use the same bytes
    ''' for decryption to invert encryption.
    ''' </summary>
    Dim lbtVector() As Byte = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
    ''' <summary>
    ''' Both crypto methods hash this string with MD5 into the 16-byte Triple DES key.
    ''' </summary>
    Dim lscryptoKey As String = "CRYPTO_KEY_PLACEHOLDER"
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Writes the processor ID, its encrypted Base64 form, and the result of decrypting that
        ' form, which should equal the ID; GetProcessorID is queried three times.
        Response.Write(GetProcessorID() & "<br />")
        Response.Write(psEncrypt(GetProcessorID()) & "<br />")
        Dim Encyrpted As String = Me.psEncrypt(GetProcessorID())

        Response.Write(Me.psDecrypt(Encyrpted))


    End Sub
    Public Shared Function GetProcessorID() As String
        ' Returns:
        '   The ProcessorId property of a CPU.

        ' Create Management Object searcher
        Using searcher As ManagementObjectSearcher = New ManagementObjectSearcher("SELECT ProcessorId FROM Win32_Processor")

        ' Define a collection for the results
        Using information As ManagementObjectCollection = searcher.Get()
        Dim infos As Management.ManagementObject
        Dim sTempID As String = ""
        ' With several processors, each iteration overwrites sTempID, so the last one's
        ' ProcessorId wins; with none, the empty string is returned.
        For Each infos In information
            sTempID = DirectCast(infos("ProcessorId"), String)
        Next

        ' Return CPU ID
        Return sTempID
        End Using
        End Using
    End Function

    Private Function psDecrypt(ByVal sQueryString As String) As String
        Dim lbtInput() As Byte
        Dim obj3DesCryptProvider As New TripleDESCryptoServiceProvider
        Dim objMD5Hasher As New MD5CryptoServiceProvider
        Try
            ' Non-Base64 input throws FormatException here, and a wrong key or bad padding throws
            ' CryptographicException in TransformFinalBlock; both are rethrown after Finally
            ' clears the providers.
            lbtInput = Convert.FromBase64String(sQueryString)
            obj3DesCryptProvider.Key = objMD5Hasher.ComputeHash(System.Text.ASCIIEncoding.ASCII.GetBytes(lscryptoKey))
            obj3DesCryptProvider.IV = lbtVector
            Return System.Text.ASCIIEncoding.ASCII.GetString(obj3DesCryptProvider.CreateDecryptor().TransformFinalBlock(lbtInput, 0, lbtInput.Length))

        Catch ex As Exception
            Throw ex
        Finally
            obj3DesCryptProvider.Clear()
            objMD5Hasher.Clear()
            obj3DesCryptProvider = Nothing
            objMD5Hasher = Nothing
        End Try
    End Function

    Private Function psEncrypt(ByVal sInputVal As String) As String
        Dim lbtInput() As Byte
        Dim obj3DesCryptProvider As New TripleDESCryptoServiceProvider
        Dim objMD5Hasher As New MD5CryptoServiceProvider
        Try
            ' ASCII encoding turns non-ASCII characters into question marks, so those do not
            ' survive a round trip; a Nothing input throws.
            lbtInput = System.Text.ASCIIEncoding.ASCII.GetBytes(sInputVal)
            obj3DesCryptProvider.Key = objMD5Hasher.ComputeHash(System.Text.ASCIIEncoding.ASCII.GetBytes(lscryptoKey))
            obj3DesCryptProvider.IV = lbtVector
            ' The default CBC mode with PKCS7 padding always adds 1 to 8 bytes, so a 16-character
            ' ID becomes 24 bytes and 32 Base64 characters.
            sInputVal = Convert.ToBase64String(obj3DesCryptProvider.CreateEncryptor().TransformFinalBlock(lbtInput, 0, lbtInput.Length))
            Return sInputVal
        Catch exCryptographic As CryptographicException
            Throw exCryptographic
        Catch exFormat As FormatException
            Throw exFormat
        Catch ex As Exception
            Throw ex
        Finally
            obj3DesCryptProvider.Clear()
            objMD5Hasher.Clear()
            obj3DesCryptProvider = Nothing
            objMD5Hasher = Nothing
        End Try
    End Function

    Protected Sub btnReadMyKad_Click(sender As Object, e As EventArgs) Handles btnReadMyKad.Click
    End Sub
End Class
