' Adds or edits one TimeSet row, which holds three start/end time pairs and a description, keyed
' by a two-digit number. Session values "TSAction" and "TSNo" must be set before navigating here.
' On first load, "Edit" fills the form through ShowData, "Add" proposes a number through
' GetNextNo, and anything else redirects home. On save, BtnEdit_Click calls CheckTSNo, builds an
' UPDATE or INSERT, writes an audit entry, runs the statement, clears both session keys and shows
' the popup.
Imports System
Imports System.Data.SqlClient
Imports System.Configuration

Partial Public Class EditTimeSet
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Session "DL" drives page, resource and thread culture. A missing session value compares
    ''' equal to "" in VB, so it also falls back to en-US.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        If Not Session.Item("DL") = "" Then
            UICulture = Session.Item("DL").ToString
            Culture = Session.Item("DL").ToString
            System.Threading.Thread.CurrentThread.CurrentCulture = _
                System.Globalization.CultureInfo.CreateSpecificCulture(Session.Item("DL").ToString)
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(Session.Item("DL").ToString)
        Else
            UICulture = "en-US"
            Culture = "en-US"
            System.Threading.Thread.CurrentThread.CurrentCulture = _
                System.Globalization.CultureInfo.CreateSpecificCulture("en-US")
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("en-US")
        End If
        MyBase.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Page.IsPostBack Then
            ' Runs only on the first request, so postbacks keep whatever the user typed into the
            ' controls.
            Select Case Session.Item("TSAction")
                Case "Edit"
                    ShowData()
                Case "Add"
                    txtTimeSetNo.Text = GetNextNo()
                Case Else
                    Response.Redirect("~/Default.aspx")
            End Select
        End If
    End Sub
    Protected Sub ASPxButton1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ASPxButton1.Click
        ' Clearing both keys means a later visit that has not set them again is sent back to
        ' Default.aspx.
        Session.Item("TSAction") = ""
        Session.Item("TSNo") = ""
        Response.Redirect("TimeSet.aspx")
    End Sub
    Protected Sub BtnEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnEdit.Click
        Dim mySQL As String
        ' A True result only happens in Add mode and means the number already exists. The
        ' localized message is shown and nothing is saved.
        If CheckTSNo() Then
            lblMessage.Text = Me.GetLocalResourceObject("String2").ToString
            Call SetFocus(txtTimeSetNo)
        Else
            If Session.Item("TSAction") = "Edit" Then
                ' Save Data
                mySQL = "UPDATE TimeSet set "
                ' Val reads the leading digits and "00" pads them: "7" becomes "07", "abc" becomes
                ' "00" and "123" stays "123". Hour "8" with minute "5" becomes "08:05", the fixed
                ' layout ShowData later splits by position.
                mySQL += "TSNo = '" & Format(Val(txtTimeSetNo.Text), "00") & "',"
                mySQL += "Start01 = '" & Format(Val(IHF1.Text), "00") & ":" & Format(Val(IMF1.Text), "00") & "',"
                mySQL += "Start02 = '" & Format(Val(IHF2.Text), "00") & ":" & Format(Val(IMF2.Text), "00") & "',"
                mySQL += "Start03 = '" & Format(Val(IHF3.Text), "00") & ":" & Format(Val(IMF3.Text), "00") & "',"
                mySQL += "End01 = '" & Format(Val(ITH1.Text), "00") & ":" & Format(Val(ITM1.Text), "00") & "',"
                mySQL += "End02 = '" & Format(Val(ITH2.Text), "00") & ":" & Format(Val(ITM2.Text), "00") & "',"
                mySQL += "End03 = '" & Format(Val(ITH3.Text), "00") & ":" & Format(Val(ITM3.Text), "00") & "',"
                ' The description is the only bound value. Its @Descr parameter is added once,
                ' before execution, and serves both UPDATE and INSERT.
                mySQL += "Descr = @Descr"
                ' Matches the row by the number stored in session. The number box is disabled in
                ' Edit mode, so TSNo is normally rewritten with the same value.
                mySQL += " Where TSNo=" & Session.Item("TSNo") & ""
                Dim audit As New Utility
                ' The audit entry is written before the statement runs.
                audit.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Time Set", "Controller Time Set", "Update Time Set : " & Format(Val(txtTimeSetNo.Text), "00"))
                audit = Nothing
            Else
                ' Insert Data
                mySQL = "INSERT INTO TimeSet(TSNo,Start01,Start02,Start03,End01,End02,End03,Descr)"
                mySQL += "VALUES ('" & Format(Val(txtTimeSetNo.Text), "00") & "',"
                mySQL += "'" & Format(Val(IHF1.Text), "00") & ":" & Format(Val(IMF1.Text), "00") & "',"
                mySQL += "'" & Format(Val(IHF2.Text), "00") & ":" & Format(Val(IMF2.Text), "00") & "',"
                mySQL += "'" & Format(Val(IHF3.Text), "00") & ":" & Format(Val(IMF3.Text), "00") & "',"
                mySQL += "'" & Format(Val(ITH1.Text), "00") & ":" & Format(Val(ITM1.Text), "00") & "',"
                mySQL += "'" & Format(Val(ITH2.Text), "00") & ":" & Format(Val(ITM2.Text), "00") & "',"
                mySQL += "'" & Format(Val(ITH3.Text), "00") & ":" & Format(Val(ITM3.Text), "00") & "',"
                mySQL += "@Descr)"

                Dim audit As New Utility
                audit.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Time Set", "Controller Time Set", "Add New Time Set : " & Format(Val(txtTimeSetNo.Text), "00"))
                audit = Nothing

            End If
            ' Finally closes the connection whether Open or ExecuteNonQuery throws. The session
            ' keys are cleared and the popup shown only after a successful execute.
            Dim myConn As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
            Try
                myConn.Open()
                Dim myCmd As New SqlCommand(mySQL, myConn)
                myCmd.Parameters.AddWithValue("@Descr", txtDesc.Text)
                myCmd.ExecuteNonQuery()
            Finally
                myConn.Close()
            End Try
            Session.Item("TSAction") = ""
            Session.Item("TSNo") = ""
            Popup.ShowOnPageLoad = True
        End If
    End Sub
    ''' <summary>
    ''' Max always returns one row. On an empty table it is DBNull, whose ToString is "", so Val
    ''' gives 0 and the result is "1". A maximum of "07" yields "8", unpadded; padding is applied on
    ''' save.
    ''' </summary>
    Protected Function GetNextNo() As String
        Dim myConn As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        myConn.Open()
        Dim myCmd As New SqlCommand("Select Max(TSNo) from TimeSet", myConn)
        Dim dr As SqlDataReader = myCmd.ExecuteReader
        Dim nextNo As String = "0"
        If dr.Read Then
            ' The Double sum is implicitly converted to String here.
            nextNo = Val(dr(0).ToString) + 1
        End If
        dr.Close()
        myConn.Close()
        GetNextNo = nextNo
    End Function
    Protected Sub ShowData()
        Dim myConn As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        myConn.Open()
        ' Substring(0, 2) and Substring(3, 2) below assume the "HH:MM" layout written on save. A
        ' shorter stored value throws.
        Dim myCmd As New SqlCommand("Select * from TimeSet WHere TSNo=" & Session.Item("TSNo") & "", myConn)
        Dim dr As SqlDataReader = myCmd.ExecuteReader
        ' Keeps the key fixed while editing, which matches CheckTSNo skipping its duplicate test
        ' in Edit mode.
        If Session.Item("TSAction") = "Edit" Then
            txtTimeSetNo.Enabled = False
        End If
        If dr.Read Then
            txtTimeSetNo.Text = dr("TSNo").ToString
            txtDesc.Text = dr("Descr").ToString
            IHF1.Text = dr("Start01").ToString.Substring(0, 2)
            IMF1.Text = dr("Start01").ToString.Substring(3, 2)
            ITH1.Text = dr("End01").ToString.Substring(0, 2)
            ITM1.Text = dr("End01").ToString.Substring(3, 2)

            IHF2.Text = dr("Start02").ToString.Substring(0, 2)
            IMF2.Text = dr("Start02").ToString.Substring(3, 2)
            ITH2.Text = dr("End02").ToString.Substring(0, 2)
            ITM2.Text = dr("End02").ToString.Substring(3, 2)

            IHF3.Text = dr("Start03").ToString.Substring(0, 2)
            IMF3.Text = dr("Start03").ToString.Substring(3, 2)
            ITH3.Text = dr("End03").ToString.Substring(0, 2)
            ITM3.Text = dr("End03").ToString.Substring(3, 2)

        End If
        dr.Close()
        myConn.Close()

    End Sub
    ''' <summary>
    ''' In Edit mode this returns False without querying. In Add mode it looks up the padded number
    ''' and returns True when a row exists.
    ''' </summary>
    Protected Function CheckTSNo() As Boolean
        Dim Result As Boolean = True
        Dim myConn As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        myConn.Open()
        Dim dr As SqlDataReader = Nothing
        If Session.Item("TSAction") = "Edit" Then
            Result = False
        Else
            Dim myCmd As New SqlCommand("Select TSNo from TimeSet WHERE TSNo = @TSNo", myConn)
            myCmd.Parameters.AddWithValue("@TSNo", Format(Val(txtTimeSetNo.Text), "00"))
            dr = myCmd.ExecuteReader
            If dr.Read Then
                Result = True
            Else
                Result = False
            End If
        End If
        ' The reader stays Nothing in Edit mode, so it is closed only when a query ran.
        If Not dr Is Nothing Then
            dr.Close()
        End If

        myConn.Close()
        Return Result

    End Function

    Protected Sub ASPxButton3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ASPxButton3.Click
        ' Unlike ASPxButton1, this leaves TSAction and TSNo in session.
        Response.Redirect("TimeSet.aspx")
    End Sub

    Protected Sub ASPxButton2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ASPxButton2.Click
        ' The DA query value tells the download page which data to export.
        Response.Redirect("~/Download/Download.aspx?DA=TimeSet")
    End Sub
End Class
