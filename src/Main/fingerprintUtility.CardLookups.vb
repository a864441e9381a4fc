' Reads single columns from the CardDB table by card number. Each function opens its own
' connection from the "ConnStr" app setting, runs a parameterised query, reads only the first
' matching row and returns a default when none matches. No state is shared, so calls can come in
' any order.
Imports System.Data.SqlClient
Imports System.Configuration

Partial Public Class fingerprintUtility
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState
    Protected Function GetCardName(ByVal CardN As String) As String
        Using mConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))

        mConn.Open()
        GetCardName = ""
        Dim mCmd As New SqlCommand("select Name from CardDB Where CardNo=@CardNo", mConn)
        mCmd.Parameters.AddWithValue("@CardNo", If(CardN, ""))
        Dim MR As SqlDataReader
        MR = mCmd.ExecuteReader

        If MR.Read Then
            GetCardName = MR.Item("Name").ToString
        End If
        MR.Close()
        mConn.Close()
        End Using
    End Function
    Protected Function GetCardPin(ByVal CardN As String) As String
        Using mConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))

        mConn.Open()
        Dim mPin As String = ""
        Dim mCmd As New SqlCommand("select PinCardNo from CardDB Where CardNo=@CardNo", mConn)
        mCmd.Parameters.AddWithValue("@CardNo", If(CardN, ""))
        Dim MR As SqlDataReader
        MR = mCmd.ExecuteReader

        ' No row returns "", but a row with an empty PinCardNo returns "0000", so callers can tell
        ' an unknown card from an unset PIN.
        If MR.Read Then
            mPin = MR.Item("PinCardNo").ToString
            'Then DOWN THE CARD AS PIN CODE
            If mPin = "" Then mPin = "0000"
        End If
        MR.Close()
        mConn.Close()
        Return mPin
        End Using
    End Function
    Protected Function GetCardFPMode(ByVal CardN As String) As Integer
        Dim mCmd As SqlCommand
        Dim MR As SqlDataReader

        Using mConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        mConn.Open()

        mCmd = New SqlCommand("select FPMode from CardDB Where CardNo=@CardNo", mConn)
        mCmd.Parameters.AddWithValue("@CardNo", If(CardN, ""))
        Dim mFPMode As Integer
        MR = mCmd.ExecuteReader

        If MR.Read Then
            ' Val takes only the leading numeric part, so "2x" gives 2, and a null or non-numeric
            ' value gives 0, the same as a missing row.
            mFPMode = CInt(Val(MR.Item("FPMode").ToString))
        End If
        MR.Close()
        mConn.Close()

        Return mFPMode
        End Using
    End Function
    Protected Function GetCardFPUserID(ByVal CardN As String) As Int64
        Dim mCmd As SqlCommand
        Dim MR As SqlDataReader

        Using mConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        mConn.Open()

        mCmd = New SqlCommand("select UserID from CardDB Where CardNo=@CardNo", mConn)
        ' Unlike the other lookups, the card number is normalised to ten zero-padded digits: "123"
        ' becomes "0000000123", and non-numeric input becomes "0000000000".
        mCmd.Parameters.AddWithValue("@CardNo", Format(Val(CardN), "0000000000"))
        Dim mUserID As Int64
        MR = mCmd.ExecuteReader

        If MR.Read Then
            ' A missing row leaves the default 0.
            mUserID = CLng(Val(MR.Item("UserID").ToString))
        End If
        MR.Close()
        mConn.Close()

        Return mUserID
        End Using
    End Function

End Class
