' Adds or edits one RackAccess row, which holds an ID, a description and six start/end pairs
' picked from lists of 0 to 254. Session("TSAction") sets the mode. On first load "Edit" fills the
' form from the row named by Session("TSNo"), "Add" proposes the next ID, and any other value
' redirects to the home page. On save the same key picks UPDATE or INSERT and decides whether the
' duplicate-ID check applies. After the write both session keys are cleared and a browser prompt
' chooses between the download page and the list.
Imports System.Web
Imports System.Web.UI
Imports System.Data.SqlClient
Imports System.Configuration

Partial Class RackAccessEdit
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Takes the language from Session("DL"). A missing or empty value falls back to en-US, because
    ''' VB compares Nothing as equal to "".
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim lang As String
        If Not Session("DL") = "" Then
            lang = Session("DL").ToString
        Else
            lang = "en-US"
        End If
        UICulture = lang
        Culture = lang
        ' CreateSpecificCulture is used for formatting, so a neutral name such as "en" still
        ' yields a specific culture.
        System.Threading.Thread.CurrentThread.CurrentCulture = _
                System.Globalization.CultureInfo.CreateSpecificCulture(lang)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(lang)
        MyBase.InitializeCulture()
    End Sub
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Loadcbo runs before ShowData, so the twelve lists already hold their items when ShowData
        ' assigns their text.
        If Not Page.IsPostBack Then
            Loadcbo()
            Select Case Session("TSAction")
                Case "Edit"
                    ShowData()
                Case "Add"
                    txtTimeSetNo.Text = GetNextNo()
                Case Else
                    Response.Redirect("~/Default.aspx")
            End Select


        End If


    End Sub
    ''' <summary>
    ''' Every list gets the same 255 entries, 0 through 254, in ascending order.
    ''' </summary>
    Protected Sub Loadcbo()
        Dim i As Integer
        For i = 0 To 254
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
    ''' <summary>
    ''' Cancels by clearing both session keys before returning, so the list page starts with no
    ''' pending mode.
    ''' </summary>
    Protected Sub ASPxButton1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ASPxButton1.Click
        Session("TSAction") = ""
        Session("TSNo") = ""
        Response.Redirect("RackAccess.aspx")
    End Sub
    Protected Sub BtnEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnEdit.Click
        ' CheckTSNo returns True only when an Add would reuse an existing ID. The save then stops
        ' with a localized message.
        If CheckTSNo() Then
            lblMessage.Text = GetLocalResourceObject("String1").ToString
            SetFocus(txtTimeSetNo)
            Exit Sub
        End If
        Dim cmd As SqlCommand
        Dim DBConn As SqlConnection
        Dim str As String
        ' This test is repeated before executing. In Edit the row is found by the session ID
        ' (@TSNo), while @LiftID rewrites the key from the textbox, which ShowData disabled.
        If Session("TSAction") = "Edit" Then
            str = "UPDATE RackAccess set "
            str = str & "LiftID = @LiftID,"
            str = str & "Start01 = @Start01,"
            str = str & "Start02 = @Start02,"
            str = str & "Start03 = @Start03,"
            str = str & "Start04 = @Start04,"
            str = str & "Start05 = @Start05,"
            str = str & "Start06 = @Start06,"
            str = str & "End01 = @End01,"
            str = str & "End02 = @End02,"
            str = str & "End03 = @End03,"
            str = str & "End04 = @End04,"
            str = str & "End05 = @End05,"
            str = str & "End06 = @End06,"
            str = str & "Descr = @Descr"
            str = str & " Where LiftID=@TSNo"

            Dim L As New Utility
            ' The audit entry is written before the SQL statement runs, so it is recorded even if
            ' the statement later fails.
            L.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Group\Rack Access Level", "Group Rack Access", "Update Rack Access ID : " & Format(Val(txtTimeSetNo.Text), "00") & "")
            L = Nothing
        Else
            str = "INSERT INTO RackAccess(LiftID,Start01,Start02,Start03,Start04,Start05,Start06,End01,End02,End03,End04,End05,End06,Descr)"
            str = str & "VALUES (@LiftID,"
            str = str & "@Start01,"
            str = str & "@Start02,"
            str = str & "@Start03,"
            str = str & "@Start04,"
            str = str & "@Start05,"
            str = str & "@Start06,"
            str = str & "@End01,"
            str = str & "@End02,"
            str = str & "@End03,"
            str = str & "@End04,"
            str = str & "@End05,"
            str = str & "@End06,"
            str = str & "@Descr)"

            Dim L As New Utility
            L.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Group\Rack Access Level", "Group Rack Access", "Add New Rack Access Level : " & Format(Val(txtTimeSetNo.Text), "00") & "")
            L = Nothing
        End If

        DBConn = New SqlConnection(ConfigurationManager.AppSettings.Item("ConnStr"))
        DBConn.Open()

        cmd = New SqlCommand(str, DBConn)
        ' The ID is padded to two digits: "7" becomes "07", "123" stays "123", and non-numeric
        ' text gives Val 0, so "00".
        cmd.Parameters.AddWithValue("@LiftID", Format(Val(txtTimeSetNo.Text), "00"))
        cmd.Parameters.AddWithValue("@Start01", from1.Text)
        cmd.Parameters.AddWithValue("@Start02", from2.Text)
        cmd.Parameters.AddWithValue("@Start03", from3.Text)
        cmd.Parameters.AddWithValue("@Start04", from4.Text)
        cmd.Parameters.AddWithValue("@Start05", from5.Text)
        cmd.Parameters.AddWithValue("@Start06", from6.Text)
        cmd.Parameters.AddWithValue("@End01", to1.Text)
        cmd.Parameters.AddWithValue("@End02", to2.Text)
        cmd.Parameters.AddWithValue("@End03", to3.Text)
        cmd.Parameters.AddWithValue("@End04", to4.Text)
        cmd.Parameters.AddWithValue("@End05", to5.Text)
        cmd.Parameters.AddWithValue("@End06", to6.Text)
        cmd.Parameters.AddWithValue("@Descr", txtDesc.Text)
        ' Only the UPDATE text contains @TSNo, so this parameter is added in Edit mode alone.
        If Session("TSAction") = "Edit" Then
            cmd.Parameters.AddWithValue("@TSNo", Val(Session("TSNo")))
        End If
        cmd.ExecuteNonQuery()
        DBConn.Close()
        ' With the mode cleared, a repeated load of this page redirects home instead of reusing
        ' the old action.
        Session("TSAction") = ""
        Session("TSNo") = ""
        Dim Str1 As String = ""

            Str1 = "<script>"
            ' OK sends the browser to the download page with DA=DRAC, and Cancel returns it to
            ' RackAccess.aspx.
            Str1 = Str1 & "var answer = confirm('" & GetLocalResourceObject("String2").ToString & "');"
            Str1 = Str1 & " if (answer){"
            Str1 = Str1 & "   window.location = '../Download/Download.aspx?DA=DRAC';"
            Str1 = Str1 & " }"
            Str1 = Str1 & " else{"
            Str1 = Str1 & "   window.location = 'RackAccess.aspx';"
            Str1 = Str1 & " }"
            Str1 = Str1 & "</script>"
            Response.Write(Str1)



    End Sub
    ''' <summary>
    ''' Proposes the largest existing ID plus one, without padding. If the maximum is "07", the
    ''' result is "8", which the save turns into "08".
    ''' </summary>
    Protected Function GetNextNo() As String
        Dim DBConn As SqlConnection
        Dim cmd As SqlCommand
        Dim newValue As String

        DBConn = New SqlConnection(ConfigurationManager.AppSettings.Item("ConnStr"))
        DBConn.Open()
        Dim rd As SqlDataReader
        cmd = New SqlCommand("Select Max(LiftID) from RackAccess", DBConn)

        rd = cmd.ExecuteReader
        ' MAX always returns one row. On an empty table it is NULL, whose text "" gives Val 0, so
        ' the proposal becomes "1". This "0" remains only if no row is read.
        newValue = "0"
        If rd.Read Then
            newValue = Val(rd(0).ToString) + 1
        End If
        rd.Close()
        DBConn.Close()
        Return newValue
    End Function
    ''' <summary>
    ''' Fills the form from the row whose LiftID matches Session("TSNo"). If nothing matches, the
    ''' fields keep their defaults.
    ''' </summary>
    Protected Sub ShowData()
        Dim cmd As SqlCommand
        Dim DBConn As SqlConnection

        DBConn = New SqlConnection(ConfigurationManager.AppSettings.Item("ConnStr"))
        DBConn.Open()
        Dim rd As SqlDataReader
        cmd = New SqlCommand("Select * from RackAccess WHere LiftID=@TSNo", DBConn)
        cmd.Parameters.AddWithValue("@TSNo", Val(Session("TSNo")))
        rd = cmd.ExecuteReader
        ' In Edit the ID box is locked whether or not a row was found, which keeps the update key
        ' fixed.
        If Session("TSAction") = "Edit" Then
            txtTimeSetNo.Enabled = False

        End If
        If rd.Read Then


            txtTimeSetNo.Text = rd("LiftID").ToString
            txtDesc.Text = rd("Descr").ToString
            from1.Text = rd("Start01").ToString
            to1.Text = rd("End01").ToString
            from2.Text = rd("Start02").ToString
            to2.Text = rd("End02").ToString
            from3.Text = rd("Start03").ToString
            to3.Text = rd("End03").ToString
            from4.Text = rd("Start04").ToString
            to4.Text = rd("End04").ToString
            from5.Text = rd("Start05").ToString
            to5.Text = rd("End05").ToString
            from6.Text = rd("Start06").ToString
            to6.Text = rd("End06").ToString


        End If
        rd.Close()
        DBConn.Close()
    End Sub
    ''' <summary>
    ''' Edit mode always returns False, so updates are never blocked. In Add mode it looks up the
    ''' padded ID and returns True if that ID exists.
    ''' </summary>
    Protected Function CheckTSNo() As Boolean
        Dim result As Boolean = True
        Dim DBConn As SqlConnection


        DBConn = New SqlConnection(ConfigurationManager.AppSettings.Item("ConnStr"))
        DBConn.Open()
        ' The reader starts as Nothing because the Edit branch never opens one, and the check
        ' before closing depends on that.
        Dim rd As SqlDataReader = Nothing

        If Session("TSAction") = "Edit" Then
            result = False
        Else
            Dim cmd As New SqlCommand("Select LiftID from RackAccess WHERE LiftID = @LiftID", DBConn)
            cmd.Parameters.AddWithValue("@LiftID", Format(Val(txtTimeSetNo.Text), "00"))
            rd = cmd.ExecuteReader
            If rd.Read Then
                result = True
            Else
                result = False
            End If

        End If
        If rd IsNot Nothing Then
            rd.Close()
        End If
        ' The connection is opened in both modes even though only the Add branch queries it.
        DBConn.Close()

        Return result
    End Function
End Class
