' Code-behind for a page that adds or edits one alarm holiday (number, description, month, day,
' time zone) in the AlarmHoliday table. The mode comes from Session("HolidayAction"), and for
' edits the record key comes from Session("HolNo"). The first load fills the time zone list and
' then either loads the existing row or proposes the next free number. Saving first checks for a
' duplicate number on add, then runs an UPDATE or INSERT and clears both session keys.
Imports System
Imports System.Data.OleDb
Imports System.Configuration
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports DevExpress.Web.ASPxGridView
Imports DevExpress.Web.ASPxEditors
Imports DevExpress.Web.ASPxClasses
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Globalization
Imports System.Threading

Partial Class EditAlarmHoliday
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Falls back to "en-US" when Session("DL") is empty or unset. Setting the thread cultures
    ''' here, before Load, makes the localized resources read later, such as "String1", resolve in
    ''' that language.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim langString As String
        If Not Session("DL") = "" Then
            langString = Session("DL").ToString()
        Else
            langString = "en-US"
        End If
        UICulture = langString
        Culture = langString
        Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture(langString)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(langString)
        MyBase.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Runs only on the first request. Any HolidayAction other than "Edit" or "Add" sends the
        ' user to the site root.
        If Not Page.IsPostBack Then
            ' Fills the list before ShowData sets txtTimeZone.Text, so the stored TSNo can match
            ' an item.
            LoadTz()
            Select Case Session("HolidayAction")
                Case "Edit"
                    ShowData()
                Case "Add"
                    txtHolidayNo.Text = GetNextHolNo()
                Case Else
                    Response.Redirect("~/Default.aspx")
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Clears both session keys before going back to the list, so the page cannot be reopened in
    ''' the old mode.
    ''' </summary>
    Protected Sub ASPxButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ASPxButton1.Click
        Session("HolidayAction") = ""
        Session("HolNo") = ""
        Response.Redirect("AlarmHolidayView.aspx")
    End Sub

    Protected Sub LoadTz()
        Dim conn As SqlConnection
        Dim comm As SqlCommand
        Dim reader As SqlDataReader

        conn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()
        txtTimeZone.Items.Clear()
        comm = New SqlCommand("Select Distinct TZNO from TimeZone", conn)
        reader = comm.ExecuteReader()
        While reader.Read
            txtTimeZone.Items.Add(reader("TZNO").ToString())
        End While
        reader.Close()
        conn.Close()
    End Sub

    Protected Sub ShowData()
        If Session("HolidayAction") = "Edit" Then
            txtHolidayNo.Enabled = False
        End If
        Dim conn As SqlConnection
        Dim comm As SqlCommand
        Dim reader As SqlDataReader

        conn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()
        comm = New SqlCommand("Select * from AlarmHoliday WHere HolNo=@HolNo", conn)
        comm.Parameters.AddWithValue("@HolNo", Session("HolNo"))
        reader = comm.ExecuteReader()
        ' HolNo is the key, so at most the first row is used. If nothing is found, the fields stay
        ' blank.
        If reader.Read Then
            txtHolidayNo.Text = reader("HolNo").ToString()
            txtDesc.Text = reader("Desc").ToString()
            txtMonth.Text = reader("MM").ToString()
            txtDay.Text = reader("DD").ToString()
            ' The TSNo column feeds the control that LoadTz fills from TimeZone.TZNO.
            txtTimeZone.Text = reader("TSNo").ToString()
        End If
        reader.Close()
        conn.Close()
    End Sub

    Protected Function GetNextHolNo() As String
        Dim conn As SqlConnection
        Dim comm As SqlCommand
        Dim reader As SqlDataReader
        Dim No As String

        conn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()
        ' An aggregate query always returns one row. Its value is NULL when the table is empty.
        comm = New SqlCommand("Select Max(HolNo) from AlarmHoliday", conn)

        reader = comm.ExecuteReader()
        No = "0"
        If reader.Read Then
            ' An empty table gives "" and Val("") = 0, so the result is "1". A maximum of "07"
            ' gives 7 + 1, returned as "8". It becomes "08" when saved.
            No = Val(reader.Item(0).ToString()) + 1
        End If
        reader.Close()
        conn.Close()
        Return No
    End Function

    Protected Sub BtnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnEdit.Click
        ' A True result means the number is already taken in Add mode. The page then shows the
        ' localized message and does not save.
        If CheckHolNo() = True Then
            lblMessage.Text = Me.GetLocalResourceObject("String1").ToString
            SetFocus(txtHolidayNo)
            Exit Sub
        End If
        Dim sSQL As String
        Dim holNo As Object
        If Session("HolidayAction") = "Edit" Then
            sSQL = "UPDATE AlarmHoliday set "
            sSQL = sSQL & "TSNo = @TSNo,"
            sSQL = sSQL & "DD = @DD,"
            sSQL = sSQL & "MM = @MM,"
            sSQL = sSQL & "[Desc] = @Desc"
            sSQL = sSQL & " Where HolNo=@HolNo"
            ' Edit keys on the session value, not the text box, which ShowData disabled.
            holNo = Session("HolNo")
        Else
            sSQL = "INSERT INTO AlarmHoliday(HolNo,TSNo,MM,DD,[Desc])"
            sSQL = sSQL & "VALUES (@HolNo,"
            sSQL = sSQL & "@TSNo,"
            sSQL = sSQL & "@MM,"
            sSQL = sSQL & "@DD,"
            sSQL = sSQL & "@Desc)"
            ' Pads the typed number to two digits, the same way CheckHolNo does. Both "3" and "03"
            ' therefore map to "03".
            holNo = Format(Val(txtHolidayNo.Text), "00")
        End If
        Dim conn As SqlConnection
        Dim comm As SqlCommand
        conn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()
        comm = New SqlCommand(sSQL, conn)
        comm.Parameters.AddWithValue("@HolNo", holNo)
        comm.Parameters.AddWithValue("@TSNo", txtTimeZone.Text)
        comm.Parameters.AddWithValue("@MM", txtMonth.Text)
        comm.Parameters.AddWithValue("@DD", txtDay.Text)
        comm.Parameters.AddWithValue("@Desc", txtDesc.Text)
        Try
            comm.ExecuteNonQuery()
        Finally
            conn.Close()
        End Try
        ' Runs only when ExecuteNonQuery does not throw. On success, the session is reset and the
        ' confirmation popup opens.
        Session("HolidayAction") = ""
        Session("HolNo") = ""
        Popup.ShowOnPageLoad = True
    End Sub

    Protected Function CheckHolNo() As Boolean
        CheckHolNo = True
        Dim conn As SqlConnection
        conn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()
        Dim reader As SqlDataReader = Nothing
        ' Edit mode skips the duplicate check, because the key cannot change.
        If Session("HolidayAction") = "Edit" Then
            CheckHolNo = False
        Else
            Dim comm As SqlCommand = New SqlCommand("Select HolNo from AlarmHoliday WHERE HolNo = @HolNo", conn)
            comm.Parameters.AddWithValue("@HolNo", Format(Val(txtHolidayNo.Text), "00"))
            reader = comm.ExecuteReader()
            If reader.Read Then
                CheckHolNo = True
            Else
                CheckHolNo = False
            End If
        End If
        ' The reader exists only in Add mode, so it is closed only when it was opened.
        If Not reader Is Nothing Then
            reader.Close()
        End If
        conn.Close()
    End Function

    Public Function RepStr(ByVal text As String) As String
        RepStr = text.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Returns to the list without clearing the session keys, unlike ASPxButton1.
    ''' </summary>
    Protected Sub ASPxButton3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ASPxButton3.Click
        Response.Redirect("AlarmHolidayView.aspx")
    End Sub

    Protected Sub ASPxButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ASPxButton2.Click
        ' The DA query value tells the download page which table to export.
        Response.Redirect("~/Download/Download.aspx?DA=AlarmHoliday")
    End Sub
End Class
