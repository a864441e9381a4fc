Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Globalization

Partial Public Class EditHoliday
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' ASP.NET calls this before the controls are built, so localized resources such as String1
    ''' load in the chosen language. CreateSpecificCulture gives number and date formatting a
    ''' specific culture even for a neutral name, and an unknown culture name throws here.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim Cult As String
        ' An unset or empty language falls back to en-US.
        If Session("DL") <> "" Then
            Cult = Session("DL").ToString
        Else
            Cult = "en-US"
        End If
        UICulture = Cult
        Culture = Cult
        Threading.Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture(Cult)
        Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo(Cult)
        MyBase.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Page.IsPostBack Then
            ' The time set list is filled first so that ShowData can select the stored one.
            LoadTimeSet()
            ' The action must be Edit or Add on the first load. Any other value, including the
            ' empty string that the buttons below leave behind, sends the user to Default.aspx.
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

    Protected Sub LoadTimeSet()
        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()
        txtTimeSet.Items.Clear()
        Dim comm As New SqlCommand("Select TSNo,Descr from TimeSet Order By TSNo", conn)
        Dim reader As SqlDataReader = comm.ExecuteReader()
        While reader.Read
            txtTimeSet.Items.Add(New ListItem(reader("TSNo").ToString & " - " & reader("Descr").ToString, reader("TSNo").ToString))
        End While
        reader.Close()
        conn.Close()
    End Sub

    ''' <summary>
    ''' The key comes from Session("HolNo"), not from the box. If no row matches, the fields stay
    ''' empty and the number box stays disabled.
    ''' </summary>
    Protected Sub ShowData()
        ' The holiday number is the key of the row being edited, so it cannot change.
        txtHolidayNo.Enabled = False
        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()
        Dim comm As New SqlCommand("Select * from Holiday Where HolNo=@HolNo", conn)
        comm.Parameters.AddWithValue("@HolNo", Convert.ToString(Session("HolNo")))
        Dim reader As SqlDataReader = comm.ExecuteReader()
        If reader.Read Then
            txtHolidayNo.Text = reader("HolNo").ToString()
            txtDesc.Text = reader("Desc").ToString()
            txtMonth.Text = reader("MM").ToString()
            txtDay.Text = reader("DD").ToString()
            txtTimeSet.SelectedValue = reader("TSNo").ToString()
        End If
        reader.Close()
        conn.Close()
    End Sub

    ''' <summary>
    ''' Val drops leading zeros from the stored text, so a highest number of "07" returns "8".
    ''' BtnEdit_Click pads this to "08" when it saves the row.
    ''' </summary>
    Protected Function GetNextHolNo() As String
        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()
        Dim comm As New SqlCommand("Select Max(HolNo) from Holiday", conn)
        Dim reader As SqlDataReader = comm.ExecuteReader()
        Dim No As String = "1"
        If reader.Read Then
            ' An empty table gives NULL, whose text is "" and Val 0, so the first number is 1.
            No = Val(reader.Item(0).ToString()) + 1
        End If
        reader.Close()
        conn.Close()
        Return No
    End Function

    ''' <summary>
    ''' True when another holiday already has the number typed (compared as it is saved, "07").
    ''' </summary>
    Protected Function CheckHolNo() As Boolean
        ' In edit mode the row already exists and its number cannot be typed, so the duplicate
        ' check is skipped.
        If Session("HolidayAction") = "Edit" Then
            Return False
        End If
        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()
        Dim comm As New SqlCommand("Select HolNo from Holiday WHERE HolNo = @HolNo", conn)
        ' The typed text is padded to at least two digits: "7" becomes "07" and "123" stays "123".
        ' Text that is not a number becomes "00".
        comm.Parameters.AddWithValue("@HolNo", Format(Val(txtHolidayNo.Text), "00"))
        Dim reader As SqlDataReader = comm.ExecuteReader()
        CheckHolNo = reader.Read
        reader.Close()
        conn.Close()
    End Function

    ''' <summary>
    ''' The audit entry is written before the SQL runs, so it is recorded even if the insert or
    ''' update then fails.
    ''' </summary>
    Protected Sub BtnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnEdit.Click
        If CheckHolNo() = True Then
            lblMessage.Text = Me.GetLocalResourceObject("String1").ToString
            SetFocus(txtHolidayNo)
            Exit Sub
        End If
        Dim sSQL As String
        Dim holNo As String
        Dim audit As New Utility
        If Session("HolidayAction") = "Edit" Then
            sSQL = "UPDATE Holiday set TSNo = @TSNo, DD = @DD, MM = @MM, [Desc] = @Desc Where HolNo=@HolNo"
            ' An update keys on the session value, because the disabled box cannot be the source.
            holNo = Convert.ToString(Session("HolNo"))
            audit.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Holiday", "Holiday Management", "Update Holiday No : " & holNo)
        Else
            sSQL = "INSERT INTO Holiday(HolNo,TSNo,MM,DD,[Desc]) VALUES (@HolNo,@TSNo,@MM,@DD,@Desc)"
            holNo = Format(Val(txtHolidayNo.Text), "00")
            audit.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Holiday", "Holiday Management", "Add New Holiday No : " & holNo)
        End If
        audit = Nothing
        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()
        Dim comm As New SqlCommand(sSQL, conn)
        comm.Parameters.AddWithValue("@HolNo", holNo)
        comm.Parameters.AddWithValue("@TSNo", txtTimeSet.SelectedValue)
        ' Month and day are padded the same way, e.g. "3" becomes "03". Their ranges are not
        ' checked here.
        comm.Parameters.AddWithValue("@MM", Format(Val(txtMonth.Text), "00"))
        comm.Parameters.AddWithValue("@DD", Format(Val(txtDay.Text), "00"))
        comm.Parameters.AddWithValue("@Desc", txtDesc.Text)
        Try
            comm.ExecuteNonQuery()
        Finally
            conn.Close()
        End Try
        ' The session is cleared after a successful save, so reloading the page without choosing a
        ' new action redirects to Default.aspx.
        Session("HolidayAction") = ""
        Session("HolNo") = ""
        ' The popup asks whether to send the holidays to the controllers.
        Popup.ShowOnPageLoad = True
    End Sub

    Protected Sub ASPxButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ASPxButton1.Click
        Session("HolidayAction") = ""
        Session("HolNo") = ""
        ' The action and key are cleared before returning to the list, so the next visit must
        ' choose Add or Edit again.
        Response.Redirect("HolidayTableView.aspx")
    End Sub

    Protected Sub ASPxButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ASPxButton2.Click
        ' DA=Holiday goes to the download page in the query string.
        Response.Redirect("~/Download/Download.aspx?DA=Holiday")
    End Sub

    Protected Sub ASPxButton3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ASPxButton3.Click
        ' Unlike ASPxButton1, this leaves HolidayAction and HolNo in the session.
        Response.Redirect("HolidayTableView.aspx")
    End Sub
End Class
