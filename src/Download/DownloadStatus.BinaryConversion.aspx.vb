' Converts a string of binary digits into its numeric value.
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Data.SqlClient

Partial Public Class DownloadStatus
    Inherits System.Web.UI.Page

    Function Bin_To_Dec(ByVal Bin As String)
        Dim BinLen, i, P, d As Integer, x As Double
        x = 0
        BinLen = Len(Bin)
        d = 0
        P = 0
        i = 1
        For P = i To BinLen
            ' Walks characters right to left, so P is the bit position starting at 1.
            d = Val(Mid(Bin, BinLen, 1)) : BinLen = BinLen - 1
            If d = "0" Then Continue For
            ' Any nonzero digit sets its bit: "101" adds 1 and 4, giving 5.
            x = x + (2 ^ (P - 1))
        Next
        Bin_To_Dec = x
    End Function

End Class
