' Lets a user add or edit one manual time-attendance entry in ManualEntrytbl. On the first request
' Page_Load fills the card, transaction and reason dropdowns through LoadCard and defaults the
' date and time to now. It then reads Session("DeptAction") to choose between loading an existing
' row keyed by Session("aID") through ShowData, starting blank, or leaving for the default page.
' The card-name and card-number dropdowns mirror each other through their change handlers.
' BtnEdit_Click validates the form, writes an UPDATE or INSERT chosen by the same session flag,
' clears both session keys and returns to the view page.
Imports DevExpress.Web
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.DateAndTime
Imports System.Configuration

Partial Public Class ManualEntryEdit
    Inherits System.Web.UI.Page

    Protected Overrides Sub InitializeCulture()
        Dim sLanguage As String
        ' VB compares Nothing as equal to an empty string, so a missing or empty language falls
        ' back to en-US; an unknown culture name would throw here.
        If Session("DL") <> "" Then
            sLanguage = Session("DL").ToString()
        Else
            sLanguage = "en-US"
        End If
        UICulture = sLanguage
        Culture = sLanguage
        System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(sLanguage)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(sLanguage)
        MyBase.InitializeCulture()
    End Sub
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Runs only on the first request, so postbacks keep what the user has typed or
            ' selected.
            If Not Page.IsPostBack Then

                ' LoadCard runs before ShowData, so the dropdowns already hold their items when
                ' the stored values are assigned.
                Call LoadCard()
                ' These defaults stand for "Add"; on "Edit", ShowData overwrites them with the
                ' stored row.
                cboDate.Value = Today.Date
                StartHour.Value = Format(Now(), "HH")
                StartMinute.Value = Format(Now(), "mm")
                Select Case Session("DeptAction")
                    Case "Edit"
                        Call ShowData()
                    Case "Add"
                    Case Else
                        ' Redirect raises ThreadAbortException, which the first Catch swallows so
                        ' a normal redirect is not reported as an error.
                        Response.Redirect("~/Default.aspx")
                End Select
            End If
        Catch ex As System.Threading.ThreadAbortException
        Catch ex As Exception
            ' Any other failure, such as a database error, is reported through the session on the
            ' info page.
            Session("Error") = ex.Message.ToString
            Response.Redirect("~/info.aspx")
        End Try
    End Sub
    Protected Sub ShowData()
        Dim mySQL As String
        Dim cmd As SqlCommand
        Using conn As New System.Data.SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()
        mySQL = "Select * from ManualEntrytbl WHere ManualEntryID=@aID"
        cmd = New SqlCommand(mySQL, conn)
        cmd.Parameters.AddWithValue("@aID", Session("aID"))
        Dim rsH As SqlDataReader = cmd.ExecuteReader
        If rsH.Read Then
            ' Both combos get the card number because the name list uses card numbers as item
            ' values.
            cboCardName.Value = rsH("CardNo").ToString
            cboCardNo.Value = rsH("CardNo").ToString
            cboDate.Text = rsH("TrDate").ToString
            ' TrTime is read as "HH:mm…", e.g. "08:05:00" gives hour 8 from characters 0–1 and
            ' minute 5 from characters 3–4; a shorter value throws and ends on the info page.
            StartHour.Value = Val(rsH("TrTime").ToString.Substring(0, 2))
            StartMinute.Value = Val(rsH("TrTime").ToString.Substring(3, 2))
            cboTransaction.Value = rsH("TrCode").ToString
            cboReason.Value = rsH("Reason").ToString
            txtRemark.Text = rsH("Remarks").ToString
        End If
        rsH.Close()
        conn.Close()
        End Using
    End Sub
    Protected Sub LoadCard()
        Dim myDesc As String
        Dim mySQL As String
        Dim cmd As SqlCommand
        Using conn As New System.Data.SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()
        '-------------------------
        cboCardName.Items.Clear()
        cboCardNo.Items.Clear()
        cboTransaction.Items.Clear()
        '-------------------------
        mySQL = "SELECT CardNo,PinCardNo,AccessLevel,Name,Title,BirthDate,HireDate,Address,City,Region,PostalCode,Country,HomePhone,Extension,Notes,DepartmentID_,EmployeeSystemID,TitleOfCourtesy,AlarmCard,ReportMode,LiftID,GTCard FROM CardDB Order By Name"
        cmd = New SqlCommand(mySQL, conn)
        Dim rs As SqlDataReader = cmd.ExecuteReader
        Do While rs.Read
            cboCardName.Items.Add(rs("Name").ToString, rs("CardNo").ToString)
        Loop
        rs.Close()
        mySQL = "SELECT CardNo,PinCardNo,AccessLevel,Name,Title,BirthDate,HireDate,Address,City,Region,PostalCode,Country,HomePhone,Extension,Notes,DepartmentID_,EmployeeSystemID,TitleOfCourtesy,AlarmCard,ReportMode,LiftID,GTCard FROM CardDB Order By CardNo"
        cmd = New SqlCommand(mySQL, conn)
        rs = cmd.ExecuteReader
        Do While rs.Read
            cboCardNo.Items.Add(rs("CardNo").ToString, rs("CardNo").ToString)
        Loop
        rs.Close()
        myDesc = "Select [TRANSACTIONS], TrCode from TrCode Order By TRANSACTIONS"
        Try
            ' Every branch replaces the first query; the pt-BR table is aliased to TRANSACTIONS
            ' and CODE so the loop below reads the same column names.
            If Session("DL") = "pt-BR" Then
                myDesc = "Select Table05_02 AS TRANSACTIONS , Table05_01 AS CODE from Table05 Order By Table05_02"
            ElseIf Session("DL") = "zh-CN" Then
                myDesc = "Select TRANSACTIONS, CODE from TrCode Order By TRANSACTIONS"
            Else
                myDesc = "Select TRANSACTIONS, CODE from TrCode Order By TRANSACTIONS"
            End If
        Catch ex As Exception
            myDesc = "Select TRANSACTIONS, CODE from TrCode Order By TRANSACTIONS"
        End Try

        cmd = New SqlCommand(myDesc, conn)
        rs = cmd.ExecuteReader
        Do While rs.Read
            cboTransaction.Items.Add(rs("TRANSACTIONS").ToString, rs("CODE").ToString)
        Loop
        rs.Close()
        ' Preselects transaction code "3C" for a new entry; ShowData replaces it when editing.
        cboTransaction.Value = "3C"


        ' Reasons have no ORDER BY, so they appear in whatever order the database returns.
        mySQL = "Select * from LateReasontbl"
        cmd = New SqlCommand(mySQL, conn)
        rs = cmd.ExecuteReader
        Do While rs.Read
            cboReason.Items.Add(rs("LateReasonDescription").ToString, rs("LateReasonID").ToString)
        Loop
        rs.Close()

        conn.Close()
        End Using
    End Sub

    Protected Sub cboCardName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCardName.SelectedIndexChanged
        ' Keeps the two card dropdowns pointing at the same card number.
        cboCardNo.Value = cboCardName.Value
    End Sub

    Protected Sub cboCardNo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCardNo.SelectedIndexChanged
        cboCardName.Value = cboCardNo.Value
    End Sub

    Protected Sub ASPxButton1_Click(sender As Object, e As EventArgs) Handles ASPxButton1.Click
        Response.Redirect("ManualEntryView.aspx")
    End Sub

    Protected Sub BtnEdit_Click(sender As Object, e As EventArgs) Handles BtnEdit.Click
        ' Checks the visible Text, so a typed-over empty box counts as no selection.
        If cboCardName.Text = "" Then
            lblMessage.Text = "Please select the User Card."
            SetFocus(cboCardName)
            Exit Sub
        End If

        If cboTransaction.Text = "" Then
            lblMessage.Text = "Please select the Transaction Type."
            SetFocus(cboTransaction)
            Exit Sub
        End If
        If cboReason.Text = "" Then
            lblMessage.Text = "Please select the Reason for this manual entry."
            SetFocus(cboReason)
            Exit Sub
        End If

        ' Hour 8 and minute 5 give "08:05:00", the same layout ShowData slices apart when reading.
        Dim myTime As String = Format(StartHour.Value, "00") & ":" & Format(StartMinute.Value, "00") & ":" & Format(0, "00")

        Dim mySQL As String
        If Session("DeptAction") = "Edit" Then
            mySQL = "UPDATE ManualEntrytbl set "
            mySQL += "TrDate = @TrDate,"
            mySQL += "TrTime = @TrTime,"
            mySQL += "CardNo = @CardNo,"
            mySQL += "TrCode = @TrCode,"
            mySQL += "Remarks = @Remarks,"
            mySQL += "Reason = @Reason,"
            ' ManualEntry_14 is reset to an empty string and ManualEntry_15 gets today's date on
            ' every save.
            mySQL += "ManualEntry_14 = '',"
            mySQL += "ManualEntry_15 = @ManualEntry15"
            mySQL += " Where ManualEntryID=@aID"
        Else
            mySQL = "INSERT INTO ManualEntrytbl(TrDate,TrTime,CardNo,TrCode,Remarks,Reason,ManualEntry_14,ManualEntry_15)"
            mySQL += "VALUES (@TrDate,"
            mySQL += "@TrTime,"
            mySQL += "@CardNo,"
            mySQL += "@TrCode,"
            mySQL += "@Remarks,"
            mySQL += "@Reason,"
            mySQL += "'',"
            mySQL += "@ManualEntry15)"
        End If

        Using conn As New System.Data.SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()
        Dim cmd As New SqlCommand(mySQL, conn)
        ' The date is sent as the combo's text, so its stored form follows the current culture's
        ' display format.
        cmd.Parameters.AddWithValue("@TrDate", cboDate.Text)
        cmd.Parameters.AddWithValue("@TrTime", myTime)
        cmd.Parameters.AddWithValue("@CardNo", cboCardNo.Text)
        cmd.Parameters.AddWithValue("@TrCode", cboTransaction.Value)
        cmd.Parameters.AddWithValue("@Remarks", txtRemark.Text)
        cmd.Parameters.AddWithValue("@Reason", cboReason.Value)
        ' Today's date is converted with the thread culture set in InitializeCulture.
        cmd.Parameters.AddWithValue("@ManualEntry15", Today.Date.ToString)
        ' Only the UPDATE statement contains @aID, so it is added just for edits.
        If Session("DeptAction") = "Edit" Then
            cmd.Parameters.AddWithValue("@aID", Session("aID"))
        End If
        cmd.ExecuteNonQuery()
        conn.Close()
        End Using

        ' Clearing the flag means reopening this page without a new action redirects to the
        ' default page.
        Session("DeptAction") = ""
        Session("aID") = ""
        Response.Redirect("ManualEntryView.aspx")
    End Sub

End Class
