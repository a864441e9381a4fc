' Lists every access card in a grid and lets the operator link a set of cards to a system user
' through the CardDB_08 column, then open live-transaction popups for chosen cards. The session
' language key DL sets the culture and picks which lookup table supplies transaction text. The
' grid is rebound on every request, and rows whose CardDB_08 matches the current user are
' pre-selected. Click handlers run before LoadComplete rebinds the grid, so Edit and View read the
' operator's selection before it is reset. Edit replaces all links in one transaction. View builds
' SQL into session and opens two windows.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Configuration

Partial Public Class GroupCardTrack
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState
    ''' <summary>
    ''' Row count from the last BindGrid, used only as that method's loop bound.
    ''' </summary>
    Dim Record As Integer = 0

    Protected Overrides Sub InitializeCulture()
        Dim Lang As String
        ' An unset DL compares equal to "" under VB late-bound comparison, so a missing or empty
        ' value falls back to en-US.
        If Not Session("DL") = "" Then
            Lang = Session("DL").ToString
        Else
            Lang = "en-US"
        End If

        UICulture = Lang
        Culture = Lang
        ' CreateSpecificCulture turns a neutral name such as "pt" into a specific culture, which
        ' CurrentCulture needs for number and date formatting.
        System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(Lang)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(Lang)

        MyBase.InitializeCulture()
    End Sub

    ''' <summary>
    ''' The client passes the chosen user ID as the callback parameter, so the grid's selection is
    ''' redrawn without a full postback.
    ''' </summary>
    Protected Sub ASPxCallbackPanel1_Callback(ByVal source As Object, ByVal e As DevExpress.Web.ASPxClasses.CallbackEventArgsBase) Handles ASPxCallbackPanel1.Callback
        BindGrid(e.Parameter)
    End Sub

    ''' <summary>
    ''' Runs after button handlers on every request, so the grid is rebuilt with the combo's current
    ''' user and any saved change shows as the new selection.
    ''' </summary>
    Protected Sub Page_LoadComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LoadComplete
        BindGrid(cboSystemUser.Text)
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Page.IsPostBack = False Then
            LoadUser()
            BindGrid(cboSystemUser.Text)
        End If
    End Sub

    Protected Sub LoadUser()
        Try
            Dim mycm As SqlCommand
            Dim myrd As SqlDataReader
            Dim i As Integer
            ' The list is cleared before filling, so repeated calls never duplicate users.
            cboSystemUser.Items.Clear()
            Dim myConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            myConn.Open()
            mycm = New SqlCommand("Select UserID from SystemUser Order By UserID", myConn)
            myrd = mycm.ExecuteReader()
            cboSystemUser.Items.Clear()
            Do While myrd.Read = True
                cboSystemUser.Items.Add(myrd("UserID").ToString())
                i = i + 1
            Loop
            myrd.Close()
            myConn.Close()
            ' i counts the rows read; with no users the combo stays unselected and BindGrid
            ' matches cards against empty text.
            If Not i = 0 Then cboSystemUser.SelectedIndex = 0
            Exit Sub
        Catch ex As Exception
        End Try
    End Sub

    Sub BindGrid(ByVal UserID As String)
        Dim myConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        ' Loads every card, not only those linked to the user, so the operator can select any of
        ' them.
        Dim myDa As New SqlDataAdapter("SELECT CardNo,PinCardNo,AccessLevel,Name,Title,BirthDate,HireDate,Address,City,Region,PostalCode,Country,HomePhone,Extension,Notes,DepartmentID_,EmployeeSystemID,TitleOfCourtesy,AlarmCard,ReportMode,LiftID,GTCard,CardDB_08 FROM CardDB Order By CardNo", myConn)
        Dim myDs As New DataSet
        myDa.Fill(myDs, "Data")
        DataGrid.DataSource = myDs
        DataGrid.DataBind()
        ' Clears earlier selection so only the matching rows end up selected.
        DataGrid.Selection.UnselectAll()
        Record = myDs.Tables("Data").Rows.Count
        For i As Integer = 0 To Record - 1
            Try
                ' Selects row i when its CardDB_08 text equals UserID, e.g. "admin" with UserID
                ' "admin"; a row whose value gives no text raises an error that the Catch skips.
                If DataGrid.GetRowValues(i, "CardDB_08").ToString = UserID Then
                    DataGrid.Selection.SelectRow(i)
                End If
            Catch ex As Exception

            End Try
        Next
    End Sub

    Protected Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Response.Redirect("~/main.aspx")
    End Sub

    Protected Sub BtnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnEdit.Click
        Try
            Dim myUtility As New Utility
            If myUtility.CheckAccess(Session("Role").ToString, "GroupCardTrack", "Edit") = False Then

                Response.Redirect("~/SystemAccessInfo.aspx")
            End If
        Catch ex As Exception
            Response.Redirect("~/SystemAccessInfo.aspx")
        End Try
        ' Clears the link on every card, for all users, before the selected ones are set. After
        ' commit, only the selected cards carry a CardDB_08 value, and it is the current combo
        ' user.
        Dim MySQL As String = "UPDATE CardDB set CardDB_08=NULL"
        Dim myConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        myConn.Open()
        Dim myTrans As SqlTransaction = myConn.BeginTransaction()
        Try
        Dim myCM As New SqlCommand(MySQL, myConn, myTrans)
        myCM.ExecuteNonQuery()
        Dim SelectedCardNo As List(Of Object) = DataGrid.GetSelectedFieldValues("CardNo")
        If SelectedCardNo.Count > 0 Then
            For iCount As Integer = 0 To SelectedCardNo.Count - 1
                MySQL = "UPDATE CardDB set CardDB_08=@UserID Where CardNo=@CardNo"
                Dim myCM1 As New SqlCommand(MySQL, myConn, myTrans)
                ' Appending "" turns a Nothing combo text into an empty string.
                myCM1.Parameters.AddWithValue("@UserID", cboSystemUser.Text & "")
                myCM1.Parameters.AddWithValue("@CardNo", SelectedCardNo(iCount).ToString)
                myCM1.ExecuteNonQuery()
            Next
        End If
        myTrans.Commit()
        Catch ex As Exception
            ' On any error, the blanking and every partial update are undone together, then the
            ' error is rethrown after the connection closes.
            myTrans.Rollback()
            myConn.Close()
            Throw
        End Try
        myConn.Close()

    End Sub

    Protected Sub btnView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnView.Click
        Try
            Dim myUtility As New Utility
            If myUtility.CheckAccess(Session("Role").ToString, "GroupCardTrack", "View") = False Then
                Response.Redirect("~/SystemAccessInfo.aspx")
            End If
        Catch ex As Exception
            Response.Redirect("~/SystemAccessInfo.aspx")
        End Try

        Dim strSelect As String = ""
        Try
            ' Each language joins its own lookup table on TrCode to show a localized Transaction
            ' label; other languages use the raw column.
            If Session("DL") = "pt-BR" Then
                strSelect = "SELECT TOP 20 ID, TrDate, TrTime,TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, Table05.Table05_02 AS [Transaction], TrCode, TrController, TrName, IsAlarm, IsAcknowledged, Type, TrCamTag, TransacReason,TrCurrentPtr, TrFilename, TrPlateNo FROM tblTransactionLive INNER JOIN Table05 ON tblTransactionLive.TrCode = Table05.Table05_01 "
            Else
                If Session("DL") = "es-ES" Then
                    strSelect = "SELECT TOP 20 ID, TrDate, TrTime,TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, Table02.Table02_02 AS [Transaction], TrCode, TrController, TrName, IsAlarm, IsAcknowledged, Type, TrCamTag, TransacReason,TrCurrentPtr, TrFilename, TrPlateNo FROM tblTransactionLive INNER JOIN Table02 ON tblTransactionLive.TrCode = Table02.Table02_01 "
                Else
                    If Session("DL") = "zh-CN" Then
                        strSelect = "SELECT TOP 20 ID, TrDate, TrTime,TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, Table04.Table04_02 AS [Transaction], TrCode, TrController, TrName, IsAlarm, IsAcknowledged, Type, TrCamTag, TransacReason,TrCurrentPtr, TrFilename, TrPlateNo FROM tblTransactionLive INNER JOIN Table04 ON tblTransactionLive.TrCode = Table04.Table04_01 "
                    Else
                        strSelect = "SELECT TOP 20 ID, TrDate, TrTime,TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, [Transaction], TrCode, TrController, TrName, IsAlarm, IsAcknowledged, Type, TrCamTag, TransacReason,TrCurrentPtr, TrFilename, TrPlateNo FROM tblTransactionLive"
                    End If
                End If
            End If
        Catch ex As Exception
            ' Used if the DL comparison itself fails.
            strSelect = "SELECT TOP 20 ID, TrDate, TrTime,TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, [Transaction], TrCode, TrController, TrName, IsAlarm, IsAcknowledged, Type, TrCamTag, TransacReason,TrCurrentPtr, TrFilename, TrPlateNo FROM tblTransactionLive"
        End Try


        Dim MySQL As String
        Dim SelectedCardNo As List(Of Object) = DataGrid.GetSelectedFieldValues("CardNo")
        Dim ACardNo As String = ""
        Dim WhereClause As String = ""
        If SelectedCardNo.Count > 0 Then
            Dim FullCardNo As New System.Text.StringBuilder(SelectedCardNo(0).ToString)
            For i As Integer = 0 To SelectedCardNo.Count - 1
                ' Single quotes are doubled so card numbers can sit inside SQL literals.
                ACardNo = SelectedCardNo(i).ToString.Replace("'", "''")
                If i = 0 Then
                    WhereClause = WhereClause + "CardNo='" & ACardNo & "'"
                Else
                    WhereClause = WhereClause + " OR CardNo='" & ACardNo & "'"
                End If
            Next
            ' Two cards "A1" and "B'2" give " Where (CardNo='A1' OR CardNo='B''2')"; with no
            ' selection there is no filter, and the query returns the newest 20 rows of all cards.
            WhereClause = " Where (" & WhereClause & ")"
        End If

        MySQL = strSelect & WhereClause & " ORDER BY ID DESC"


        Session("TGSQL") = MySQL
        ' A second query for only the newest matching row is stored alongside the top-20 query.
        Session("TGSQL2") = MySQL.Replace("TOP 20", "TOP 1")
        ' The queries reach the popups through session rather than the URL, so the session values
        ' must be set before these scripts open the windows.
        Response.Write("<script>")
        Response.Write("window.open('TransactionLive.aspx','_blank','width=800,toolbar=no,menubar=no,location=no,scrollbars =yes')")
        Response.Write("</script>")
        Response.Write("<script>")
        Response.Write("window.open('CardUserInfo.aspx','_blank','width=300px,height=360px,toolbar=no,menubar=no,location=no,scrollbars =no')")
        Response.Write("</script>")
    End Sub
End Class
