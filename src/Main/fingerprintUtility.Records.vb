Imports System.Data
Imports System.Data.SqlClient
Imports System.Configuration

Partial Public Class fingerprintUtility

    Public bEventAddUser As Boolean                     'TerminalUserData.AddUserToTerminal finished

    ''' <summary>
    ''' Shows the templates stored in Table47.
    ''' </summary>
    Sub BindGrid()
        Dim ds As New DataSet
        Dim da As New SqlDataAdapter("Select * from Table47", New SqlConnection(ConfigurationManager.AppSettings("ConnStr")))
        da.Fill(ds, "Table47")
        Session("FingerTemplate") = ds.Tables("Table47")
        DataGrid.DataSource = Session("FingerTemplate")
        DataGrid.DataBind()
    End Sub

    ''' <summary>
    ''' The card's name in CardDB, else the name the device holds for the user.
    ''' </summary>
    Protected Function GetCardName(ByVal CardN As String, ByVal DevName As String) As String
        GetCardName = GetCardName(CardN)
        If GetCardName = "" Then GetCardName = DevName
    End Function

    Function CheckCardDB(ByVal cardno As String) As Boolean
        Return RecordExists("Select CardNo from CardDB Where CardNo=@CardNo", cardno)
    End Function

    Function CheckCardFingerprint(ByVal cardno As String) As Boolean
        Return RecordExists("Select Table47_01 from Table47 Where Table47_01=@CardNo", cardno)
    End Function

    Private Function RecordExists(ByVal sql As String, ByVal cardno As String) As Boolean
        Dim cn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        cn.Open()
        Dim cm As New SqlCommand(sql, cn)
        cm.Parameters.AddWithValue("@CardNo", cardno)
        Dim dr As SqlDataReader = cm.ExecuteReader
        RecordExists = dr.Read
        dr.Close()
        cn.Close()
    End Function

    ''' <summary>
    ''' A card user read from a device but missing from CardDB.
    ''' </summary>
    Sub GenerateCardDBRecord(ByVal cardno As String, ByVal CardName As String)
        ExecuteRecord("INSERT INTO CardDB(CardNo,Name) VALUES (@CardNo,@Name)", cardno, CardName)
    End Sub

    ''' <summary>
    ''' The Table47 row of a card, with the next fingerprint ID, for UpdateTmp to fill.
    ''' </summary>
    Sub GenerateFingerRecord(ByVal cardno As String, ByVal CardName As String)
        ExecuteRecord("INSERT INTO Table47(Table47_01,Table47_02,Table47_03,Table47_04) SELECT @CardNo,@Name,ISNULL(MAX(CAST(Table47_03 AS INT)),0)+1,'1' FROM Table47", cardno, CardName)
    End Sub

    Private Sub ExecuteRecord(ByVal sql As String, ByVal cardno As String, ByVal CardName As String)
        Dim cn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        cn.Open()
        Dim cm As New SqlCommand(sql, cn)
        cm.Parameters.AddWithValue("@CardNo", cardno)
        cm.Parameters.AddWithValue("@Name", CardName & "")
        cm.ExecuteNonQuery()
        cn.Close()
    End Sub
End Class
