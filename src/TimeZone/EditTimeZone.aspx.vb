' Adds or edits one row of the TimeZone table, which links each weekday and a holiday slot to a
' TimeSet number. On the first request, Page_Load fills eight dropdowns from TimeSet through
' LoadTz. It then reads session key "TZAction": "Edit" loads the row named by session "TZNo"
' through ShowData, "Add" proposes a number through GetNextNo, and any other value redirects home.
' Saving runs CheckTZNo, then an UPDATE or INSERT with an audit entry, clears both session keys
' and shows a popup. Culture comes from session "DL", and all numbers are stored as two-digit
' zero-padded text.
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Threading
Imports System.Configuration
Imports DevExpress.Web.ASPxGridView
Imports DevExpress.Web.Data
Imports DevExpress.Web.ASPxEditors

Public Class EditTimeZone
    Inherits System.Web.UI.Page


    ''' <summary>
    ''' Session "DL" is the culture name, with en-US as the fallback. In VB a missing session value
    ''' compares equal to "", so it also falls back. Setting both the page and thread cultures makes
    ''' GetLocalResourceObject in BtnEdit_Click resolve for that language.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim str As String
        If Not (Session("DL") = "") Then
            str = Session("DL").ToString
        Else
            str = "en-US"
        End If
        UICulture = str
        Culture = str
        Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture(str)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(str)
        MyBase.InitializeCulture()
    End Sub
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Runs only on the first request. On postbacks the dropdown items and selections come back
        ' from view state, and reloading them would discard the user's choices.
        If Not Page.IsPostBack Then
            ' This must come before ShowData, because setting SelectedValue needs the items to
            ' exist already.
            LoadTz()

            If Session("DL") = "pt-BR" Then
                Label12.Text = "Feriado"
            End If
            ' Convert.ToString turns a missing session value into "", which falls through to the
            ' redirect.
            Dim tzaction As String = Convert.ToString(Session("TZAction"))
            If tzaction = "Edit" Then
                ShowData()
            ElseIf tzaction = "Add" Then
                txtTimeZOne.Text = GetNextNo()
            Else
                Response.Redirect("~/Default.aspx")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Each TimeSet row is added to all eight lists. The item value is always TSNO. The text is
    ''' TSNO alone for pt-BR and es-ES, and "TSNO - Descr" otherwise. Clearing first keeps a
    ''' repeated call from duplicating items.
    ''' </summary>
    Protected Sub LoadTz()
        Dim mycmd As SqlCommand
        Dim objConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        objConn.Open()
        Try
        txtMonday.Items.Clear()
        txtTuesday.Items.Clear()
        txtWednesday.Items.Clear()
        txtThursday.Items.Clear()
        txtFriday.Items.Clear()
        txtSaturday.Items.Clear()
        txtSunday.Items.Clear()
        txtHoliday.Items.Clear()
        ' DISTINCT applies to the TSNO and Descr pair, so a TSNO with two descriptions would
        ' appear twice.
        mycmd = New SqlCommand("Select Distinct TSNO,Descr from TimeSet", objConn)
        Dim myData As SqlDataReader = mycmd.ExecuteReader()
        While myData.Read()
            If Session("DL") = "pt-BR" Or Session("DL") = "es-ES" Then
                txtMonday.Items.Add(New ListItem(myData("TSNO").ToString, myData("TSNO").ToString))
                txtTuesday.Items.Add(New ListItem(myData("TSNO").ToString, myData("TSNO").ToString))
                txtWednesday.Items.Add(New ListItem(myData("TSNO").ToString, myData("TSNO").ToString))
                txtThursday.Items.Add(New ListItem(myData("TSNO").ToString, myData("TSNO").ToString))
                txtFriday.Items.Add(New ListItem(myData("TSNO").ToString, myData("TSNO").ToString))
                txtSaturday.Items.Add(New ListItem(myData("TSNO").ToString, myData("TSNO").ToString))
                txtSunday.Items.Add(New ListItem(myData("TSNO").ToString, myData("TSNO").ToString))
                txtHoliday.Items.Add(New ListItem(myData("TSNO").ToString, myData("TSNO").ToString))
            Else
                txtMonday.Items.Add(New ListItem(myData("TSNO").ToString & " - " & myData("Descr").ToString, myData("TSNO").ToString))
                txtTuesday.Items.Add(New ListItem(myData("TSNO").ToString & " - " & myData("Descr").ToString, myData("TSNO").ToString))
                txtWednesday.Items.Add(New ListItem(myData("TSNO").ToString & " - " & myData("Descr").ToString, myData("TSNO").ToString))
                txtThursday.Items.Add(New ListItem(myData("TSNO").ToString & " - " & myData("Descr").ToString, myData("TSNO").ToString))
                txtFriday.Items.Add(New ListItem(myData("TSNO").ToString & " - " & myData("Descr").ToString, myData("TSNO").ToString))
                txtSaturday.Items.Add(New ListItem(myData("TSNO").ToString & " - " & myData("Descr").ToString, myData("TSNO").ToString))
                txtSunday.Items.Add(New ListItem(myData("TSNO").ToString & " - " & myData("Descr").ToString, myData("TSNO").ToString))
                txtHoliday.Items.Add(New ListItem(myData("TSNO").ToString & " - " & myData("Descr").ToString, myData("TSNO").ToString))
            End If
        End While
        myData.Close()
        Finally
        objConn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Returns MAX(TZNo)+1 as unpadded text. For example, a stored maximum of "07" gives Val 7, so
    ''' the result is "8". An empty table yields NULL, which becomes "", then Val 0, so the result
    ''' is "1".
    ''' </summary>
    Protected Function GetNextNo() As String
        Dim mycmd As SqlCommand
        Dim objConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        objConn.Open()
        Dim ret As String = "0"
        Try
        mycmd = New SqlCommand("Select Max(TZNo) from TimeZone", objConn)
        Dim myData As SqlDataReader = mycmd.ExecuteReader()
        If myData.Read Then
            ret = Val(myData.Item(0).ToString) + 1
        End If
        myData.Close()
        Finally
        objConn.Close()
        End Try
        Return ret
    End Function
    ''' <summary>
    ''' Fills the form from the row whose TZNo equals session "TZNo". If no row matches, the fields
    ''' keep their defaults.
    ''' </summary>
    Protected Sub ShowData()
        Dim mycmd As SqlCommand
        Dim objConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        objConn.Open()
        Try
        mycmd = New SqlCommand("Select * from TimeZone WHere TZNo=@TZNo", objConn)
        mycmd.Parameters.AddWithValue("@TZNo", Convert.ToString(Session("TZNo")))
        Dim myData As SqlDataReader = mycmd.ExecuteReader()
        ' The number field is locked when editing. BtnEdit_Click finds the row to update by the
        ' session value, not by this field.
        If Session("TZAction") = "Edit" Then
            txtTimeZOne.Enabled = False
        End If
        If myData.Read() Then
            txtTimeZOne.Text = myData("TZNo").ToString
            txtDesc.Text = myData("Descr").ToString
            txtMonday.SelectedValue = myData("MON").ToString
            txtTuesday.SelectedValue = myData("TUE").ToString
            txtWednesday.SelectedValue = myData("WED").ToString
            txtThursday.SelectedValue = myData("THU").ToString
            txtFriday.SelectedValue = myData("FRI").ToString
            txtSaturday.SelectedValue = myData("SAT").ToString
            txtSunday.SelectedValue = myData("SUN").ToString
            ' An empty holiday column falls back to the "00" item.
            If myData("TimeZone_01").ToString = "" Then
                txtHoliday.SelectedValue = "00"
            Else
                txtHoliday.SelectedValue = myData("TimeZone_01").ToString
            End If
        End If
        myData.Close()
        Finally
        objConn.Close()
        End Try
    End Sub

    Protected Sub BtnEdit_Click(sender As Object, e As EventArgs) Handles BtnEdit.Click
        ' True means the number is already taken while adding. In edit mode CheckTZNo always
        ' returns False.
        If CheckTZNo() Then
            lblMessage.Text = GetLocalResourceObject("String1").ToString
            SetFocus(Me.txtTimeZOne)
            Exit Sub
        End If
        Dim mycmd As SqlCommand
        Dim myqry As String

        ' The UPDATE targets @OldTZNo, the session key that ShowData loaded, while also rewriting
        ' TZNo from the form.
        If Session("TZAction") = "Edit" Then
            myqry = "UPDATE TimeZone set "
            myqry = myqry & "TZNo = @TZNo,"
            myqry = myqry & "MON = @MON,"
            myqry = myqry & "TUE = @TUE,"
            myqry = myqry & "WED = @WED,"
            myqry = myqry & "THU = @THU,"
            myqry = myqry & "FRI = @FRI,"
            myqry = myqry & "SAT = @SAT,"
            myqry = myqry & "SUN = @SUN,"
            myqry = myqry & "TimeZone_01 = @TimeZone_01,"
            myqry = myqry & "Descr = @Descr"
            myqry = myqry & " Where TZNo=@OldTZNo"
            ' The audit entry is written before the command runs, so it is recorded even if the
            ' save then fails.
            Dim audit As New Utility
            audit.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Time Zone", "Controller Time Zone", "Update Time Zone : " & Format(Val(txtTimeZOne.Text), "00"))
            audit = Nothing
        Else
            myqry = "INSERT INTO TimeZone(TZNo,MON,TUE,WED,THU,FRI,SAT,SUN,TimeZone_01,Descr)"
            myqry = myqry & "VALUES (@TZNo,"
            myqry = myqry & "@MON,"
            myqry = myqry & "@TUE,"
            myqry = myqry & "@WED,"
            myqry = myqry & "@THU,"
            myqry = myqry & "@FRI,"
            myqry = myqry & "@SAT,"
            myqry = myqry & "@SUN,"
            myqry = myqry & "@TimeZone_01,"
            myqry = myqry & "@Descr)"
            Dim audit As New Utility
            audit.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Time Zone", "Controller Time Zone", "Add New Time Zone : " & Format(Val(txtTimeZOne.Text), "00"))
            audit = Nothing
        End If
        Dim objConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        objConn.Open()
        mycmd = New SqlCommand(myqry, objConn)
        ' Format(Val(x), "00") pads the value to two digits. "5" becomes "05", "12" stays "12",
        ' and text that is not numeric becomes "00". Values above 99 keep all their digits. These
        ' padded strings must match the stored TZNo and TSNO text for the lookups in ShowData and
        ' CheckTZNo to succeed.
        mycmd.Parameters.AddWithValue("@TZNo", Format(Val(txtTimeZOne.Text), "00"))
        mycmd.Parameters.AddWithValue("@MON", Format(Val(txtMonday.SelectedValue), "00"))
        mycmd.Parameters.AddWithValue("@TUE", Format(Val(txtTuesday.SelectedValue), "00"))
        mycmd.Parameters.AddWithValue("@WED", Format(Val(txtWednesday.SelectedValue), "00"))
        mycmd.Parameters.AddWithValue("@THU", Format(Val(txtThursday.SelectedValue), "00"))
        mycmd.Parameters.AddWithValue("@FRI", Format(Val(txtFriday.SelectedValue), "00"))
        mycmd.Parameters.AddWithValue("@SAT", Format(Val(txtSaturday.SelectedValue), "00"))
        mycmd.Parameters.AddWithValue("@SUN", Format(Val(txtSunday.SelectedValue), "00"))
        mycmd.Parameters.AddWithValue("@TimeZone_01", Format(Val(txtHoliday.SelectedValue), "00"))
        mycmd.Parameters.AddWithValue("@Descr", "" & txtDesc.Text)
        ' This parameter is also added for the INSERT, whose text never references it.
        mycmd.Parameters.AddWithValue("@OldTZNo", Convert.ToString(Session("TZNo")))
        Try
            mycmd.ExecuteNonQuery()
        Finally
            objConn.Close()
        End Try
        ' Clearing these keys means a later direct visit to this page redirects to Default.aspx
        ' until the list page sets them again.
        Session("TZAction") = ""
        Session("TZNo") = ""
        ' The popup is shown only after ExecuteNonQuery returns without throwing.
        Popup.ShowOnPageLoad = True

    End Sub
    ''' <summary>
    ''' Looks up the padded form number in TimeZone, using the same padding as the insert.
    ''' </summary>
    Protected Function CheckTZNo() As Boolean
        Dim ret As Boolean = True
        Dim mycmd As SqlCommand
        Dim objConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        objConn.Open()
        Try
        ' This stays Nothing in edit mode, which is why the close at 220 is guarded.
        Dim myData As SqlDataReader = Nothing

        If Session("TZAction") = "Edit" Then
            ret = False
        Else
            mycmd = New SqlCommand("Select TZNo from TimeZone WHERE TZNo = @TZNo", objConn)
            mycmd.Parameters.AddWithValue("@TZNo", Format(Val(txtTimeZOne.Text), "00"))
            myData = mycmd.ExecuteReader()
            If myData.Read Then
                ret = True
            Else
                ret = False
            End If
        End If
        If Not (myData Is Nothing) Then
            myData.Close()
        End If
        Finally
        objConn.Close()
        End Try
        Return ret
    End Function

    ''' <summary>
    ''' Leaves for the list page after clearing the action and number, so this page cannot be
    ''' re-entered with stale state.
    ''' </summary>
    Protected Sub ASPxButton1_Click(sender As Object, e As EventArgs) Handles ASPxButton1.Click
        Session("TZAction") = ""
        Session("TZNo") = ""
        Response.Redirect("TimeZoneView.aspx")
    End Sub

    ''' <summary>
    ''' Returns to the list page but leaves TZAction and TZNo in session.
    ''' </summary>
    Protected Sub ASPxButton3_Click(sender As Object, e As EventArgs) Handles ASPxButton3.Click
        Response.Redirect("TimeZoneView.aspx")
    End Sub

    ''' <summary>
    ''' Opens the shared download page, with DA=TimeZone selecting the time zone data.
    ''' </summary>
    Protected Sub ASPxButton2_Click(sender As Object, e As EventArgs) Handles ASPxButton2.Click
        Response.Redirect("~/Download/Download.aspx?DA=TimeZone")
    End Sub
End Class
