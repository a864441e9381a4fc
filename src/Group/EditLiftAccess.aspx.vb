' Adds or edits one row of the LiftAccess table: a lift ID, a description and six start/end pairs
' chosen from dropdowns holding 0 to 64. On first load the dropdowns are filled, then the session
' value "TSAction" picks the mode: "Edit" loads the row named by session "TSNo", "Add" proposes
' the next ID, and anything else redirects to the default page. Saving rejects an existing ID in
' add mode, writes an audit entry, runs an UPDATE or INSERT, clears both session keys and emits a
' confirm script. The cancel button clears the same keys and returns to the view page.
Imports DevExpress.Web.ASPxEditors
Imports System.Data.SqlClient
Imports System.Configuration


Partial Public Class EditLiftAccess
    Inherits System.Web.UI.Page
    Protected Overrides Sub InitializeCulture()
        Dim selectedLanguage As String
        ' A missing session value compares equal to an empty string in Visual Basic, so it also
        ' falls back to en-US.
        If Session("DL") <> "" Then
            selectedLanguage = Session("DL").ToString()
        Else
            selectedLanguage = "en-US"
        End If
        UICulture = selectedLanguage
        Culture = selectedLanguage
        ' CreateSpecificCulture turns a neutral name such as "fr" into a specific culture, which
        ' formatting needs; the UI culture can stay neutral.
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.CreateSpecificCulture(selectedLanguage)
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(selectedLanguage)
        MyBase.InitializeCulture()
    End Sub
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Only the first request fills and loads the controls, so values the user picked survive
        ' postbacks.
        If Me.Page.IsPostBack = False Then
            Call Loadcbo()
            Select Case Session("TSAction")
                Case "Edit"
                    Call ShowData()
                Case "Add"
                    txtTimeSetNo.Text = GetNextNo()
                Case Else

                    Response.Redirect("~/Default.aspx")
            End Select

        End If

    End Sub
    Protected Sub Loadcbo()
        ' Gives 65 entries, 0 through 64, in every list; they must be filled before ShowData sets
        ' their Text.
        For i = 0 To 64
            from1.Items.Add(i)
            from2.Items.Add(i)
            from3.Items.Add(i)
            from4.Items.Add(i)
            from5.Items.Add(i)
            from6.Items.Add(i)
            to1.Items.Add(i)
            to2.Items.Add(i)
            to3.Items.Add(i)
            to4.Items.Add(i)
            to5.Items.Add(i)
            to6.Items.Add(i)
        Next
    End Sub
    Protected Sub ASPxButton1_Click(sender As Object, e As EventArgs) Handles ASPxButton1.Click
        ' Clearing both keys means a later visit without a fresh action redirects to the default
        ' page.
        Session("TSAction") = ""
        Session("TSNo") = ""
        Response.Redirect("LiftAccessView.aspx")
    End Sub
    Protected Sub BtnEdit_Click(sender As Object, e As EventArgs) Handles BtnEdit.Click
        ' True only in add mode when the typed ID already exists; edit mode always gets False.
        If CheckTSNo() = True Then
            lblMessage.Text = GetLocalResourceObject("String1").ToString()
            SetFocus(txtTimeSetNo)
        Else
            Dim Str As String
            Dim blEdit As Boolean = False
            If Session("TSAction") = "Edit" Then
                blEdit = True
                Str = "UPDATE LiftAccess set "
                Str = Str & "LiftID = @LiftID,"
                Str = Str & "Start01 = @Start01,"
                Str = Str & "Start02 = @Start02,"
                Str = Str & "Start03 = @Start03,"
                Str = Str & "Start04 = @Start04,"
                Str = Str & "Start05 = @Start05,"
                Str = Str & "Start06 = @Start06,"
                Str = Str & "End01 = @End01,"
                Str = Str & "End02 = @End02,"
                Str = Str & "End03 = @End03,"
                Str = Str & "End04 = @End04,"
                Str = Str & "End05 = @End05,"
                Str = Str & "End06 = @End06,"
                Str = Str & "Descr = @Descr"
                ' The row is found by the session's TSNo, while LiftID itself is rewritten from
                ' the text box.
                Str = Str & " Where LiftID=@TSNo"
                '-------------------------------------------------------
                'AuditTrial -> UPDATED
                '-------------------------------------------------------
                Dim AuditTrial As New Utility
                ' The audit entry is written before the SQL runs, so it is recorded even if the
                ' statement later fails.
                AuditTrial.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString(), "Group\Lift Access Level", "Group Lift Access", "Update Lift Access ID : " & Format(Val(txtTimeSetNo.Text), "00"))
                AuditTrial = Nothing
            Else
                Str = "INSERT INTO LiftAccess(LiftID,Start01,Start02,Start03,Start04,Start05,Start06,End01,End02,End03,End04,End05,End06,Descr)"
                Str = Str & "VALUES (@LiftID,"
                Str = Str & "@Start01,"
                Str = Str & "@Start02,"
                Str = Str & "@Start03,"
                Str = Str & "@Start04,"
                Str = Str & "@Start05,"
                Str = Str & "@Start06,"
                Str = Str & "@End01,"
                Str = Str & "@End02,"
                Str = Str & "@End03,"
                Str = Str & "@End04,"
                Str = Str & "@End05,"
                Str = Str & "@End06,"
                Str = Str & "@Descr)"
                '-------------------------------------------------------
                'AuditTrial -> INSERTED
                '-------------------------------------------------------
                Dim AuditTrial As New Utility
                AuditTrial.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString(), "Group\Lift Access Level", "Group Lift Access", "Add New Lift Access Level : " & Format(Val(txtTimeSetNo.Text), "00"))
                AuditTrial = Nothing
            End If
            Dim cnInsertDay As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            cnInsertDay.Open()
            Dim cmdInsertDay As New SqlCommand(Str, cnInsertDay)
            ' The ID is stored as at least two digits: "7" becomes "07", "123" stays "123", and
            ' non-numeric text becomes "00".
            cmdInsertDay.Parameters.AddWithValue("@LiftID", Format(Val(txtTimeSetNo.Text), "00"))
            cmdInsertDay.Parameters.AddWithValue("@Start01", from1.Text)
            cmdInsertDay.Parameters.AddWithValue("@Start02", from2.Text)
            cmdInsertDay.Parameters.AddWithValue("@Start03", from3.Text)
            cmdInsertDay.Parameters.AddWithValue("@Start04", from4.Text)
            cmdInsertDay.Parameters.AddWithValue("@Start05", from5.Text)
            cmdInsertDay.Parameters.AddWithValue("@Start06", from6.Text)
            cmdInsertDay.Parameters.AddWithValue("@End01", to1.Text)
            cmdInsertDay.Parameters.AddWithValue("@End02", to2.Text)
            cmdInsertDay.Parameters.AddWithValue("@End03", to3.Text)
            cmdInsertDay.Parameters.AddWithValue("@End04", to4.Text)
            cmdInsertDay.Parameters.AddWithValue("@End05", to5.Text)
            cmdInsertDay.Parameters.AddWithValue("@End06", to6.Text)
            cmdInsertDay.Parameters.AddWithValue("@Descr", txtDesc.Text)
            If blEdit Then
                ' Only the UPDATE has a @TSNo placeholder, so the parameter is added just in edit
                ' mode; Val turns "07" into 7.
                cmdInsertDay.Parameters.AddWithValue("@TSNo", Val(Session("TSNo")))
            End If
            cmdInsertDay.ExecuteNonQuery()
            cnInsertDay.Close()
            Session("TSAction") = ""
            Session("TSNo") = ""
            Dim sScript As String = ""
            sScript = "<script>"
            ' The localized text is placed inside single quotes in the script, so its wording
            ' becomes part of the JavaScript.
            sScript = sScript & "var answer = confirm('" & GetLocalResourceObject("String2").ToString() & "');"
            sScript = sScript & " if (answer){"
            ' Confirming sends the browser to the download page with the DLAC action; cancelling
            ' returns to the list.
            sScript = sScript & "   window.location = '../Download/Download.aspx?DA=DLAC';"
            sScript = sScript & " }"
            sScript = sScript & " else{"
            sScript = sScript & "   window.location = 'LiftAccessView.aspx';"
            sScript = sScript & " }"
            sScript = sScript & "</script>"
            ' The script goes into the response body and runs when the browser loads it, doing the
            ' navigation instead of a server redirect.
            Response.Write(sScript)

        End If
    End Sub
    ''' <summary>
    ''' Suggests one more than the highest stored ID, unpadded; padding is applied only when saving.
    ''' </summary>
    Protected Function GetNextNo() As String
        Dim cn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        cn.Open()
        Dim cmd As New SqlCommand("Select Max(LiftID) from LiftAccess", cn)
        Dim dr As SqlDataReader
        dr = cmd.ExecuteReader
        Dim strRunCode As String = "0"

        If dr.Read = True Then
            ' An empty table yields one NULL row, so ToString gives "", Val gives 0 and the result
            ' is "1"; a maximum of "07" gives "8".
            strRunCode = Val(dr(0).ToString) + 1
        End If
        dr.Close()
        cn.Close()

        Return strRunCode
    End Function
    Protected Sub ShowData()
        Dim cn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        cn.Open()
        Dim cmd As New SqlCommand("Select * from LiftAccess WHere LiftID=@TSNo", cn)
        ' TSNo is passed as a number, so a stored "07" matches a session value of "7" or "07".
        cmd.Parameters.AddWithValue("@TSNo", Val(Session("TSNo")))
        Dim dr As SqlDataReader
        dr = cmd.ExecuteReader
        If Session("TSAction") = "Edit" Then
            ' In edit mode the ID is locked so the user cannot change which row is meant.
            txtTimeSetNo.Enabled = False
        End If
        ' If no row matches, the controls keep their empty or default values and saving will
        ' update nothing.
        If dr.Read = True Then

            txtTimeSetNo.Text = dr("LiftID").ToString
            txtDesc.Text = dr("Descr").ToString
            from1.Text = dr("Start01").ToString
            to1.Text = dr("End01").ToString
            from2.Text = dr("Start02").ToString
            to2.Text = dr("End02").ToString
            from3.Text = dr("Start03").ToString
            to3.Text = dr("End03").ToString
            from4.Text = dr("Start04").ToString
            to4.Text = dr("End04").ToString
            from5.Text = dr("Start05").ToString
            to5.Text = dr("End05").ToString
            from6.Text = dr("Start06").ToString
            to6.Text = dr("End06").ToString
        End If
        dr.Close()
        cn.Close()
    End Sub
    Protected Function CheckTSNo() As Boolean
        Dim blChk As Boolean = True
        Dim cn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        cn.Open()
        Dim dr As SqlDataReader

        ' Edit mode skips the lookup and returns False so the update can proceed.
        If Session("TSAction") = "Edit" Then
            blChk = False
        Else
            Dim cmd As New SqlCommand("Select LiftID from LiftAccess WHERE LiftID = @LiftID", cn)
            ' Uses the same padding as the save, so typing "7" finds an existing "07".
            cmd.Parameters.AddWithValue("@LiftID", Format(Val(txtTimeSetNo.Text), "00"))
            dr = cmd.ExecuteReader
            If dr.Read = True Then
                blChk = True
            Else
                blChk = False
            End If
        End If
        ' The reader is only assigned in add mode; in edit mode it is still Nothing here.
        If Not dr Is Nothing Then
            dr.Close()
        End If
        cn.Close()
        Return blChk
    End Function
End Class
