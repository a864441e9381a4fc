' Creates or edits one work-time schedule row in Systemtbl, keyed by SystemID, with per-weekday
' start/end, lunch, break, workday, next-day and overtime settings plus grace periods. The page
' language comes from session key DL before the page loads. On first load, InitialField fills
' defaults, and ShowData overwrites them with the stored row when SysAction is "Edit". btnOk_Click
' gathers every control into one parameter set and runs an UPDATE (by SysID) or an INSERT,
' depending on SysAction, after writing an audit entry. It then clears both session keys and
' returns to WorkTimeView.aspx, so SysAction and SysID must be set before this page is opened.
Imports System.Globalization
Imports System.Threading
Imports System.Data.SqlClient
Imports System.Configuration

Partial Public Class WorkTimeEdit
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' ASP.NET calls this early in the page lifecycle, before Load, so the chosen culture already
    ''' applies to formatting and resource lookup when controls are filled. A missing DL compares
    ''' equal to "" under Visual Basic string comparison, so it falls through to en-US as well.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        If Not (Session("DL") = "") Then
            UICulture = Session("DL").ToString
            Culture = Session("DL").ToString
            ' CreateSpecificCulture is used for CurrentCulture because formatting needs a specific
            ' culture; a neutral name such as "pt" becomes a regional one. CurrentUICulture
            ' accepts a neutral culture directly.
            Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture(Session("DL").ToString)
            Thread.CurrentThread.CurrentUICulture = New CultureInfo(Session("DL").ToString)
        Else
            UICulture = "en-US"
            Culture = "en-US"
            Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture("en-US")
            Thread.CurrentThread.CurrentUICulture = New CultureInfo("en-US")
        End If
        ' The base call comes last so it runs with the culture values already assigned above.
        MyBase.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Controls are only filled on the first request. On a postback, view state keeps what the user
    ''' typed, and refilling here would overwrite those edits before btnOk_Click reads them.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not IsPostBack Then
            ' Only pt-BR gets a translated header here; every other language keeps the header text
            ' defined in the page markup.
            If Session("DL") = "pt-BR" Then
                ASPxRoundPanelBody.HeaderText = "Configuracao do Horario Util de Trabalho"
            End If

            ' InitialField must run before ShowData. Add then keeps the defaults, while Edit
            ' overwrites them with stored values; reversing the order would replace loaded data
            ' with defaults.
            InitialField()
            Select Case Session("SysAction")
                Case "Edit"
                    ShowData()
                Case "Add"
                ' Add needs nothing beyond the defaults that InitialField has just set.
                Case Else
                    ' Any other value, including a session cleared by btnOk_Click, sends the user
                    ' away instead of showing an empty form.
                    Response.Redirect("~/Default.aspx")
            End Select
        End If
    End Sub 'Page_Load


    ''' <summary>
    ''' Loads the row whose SystemID equals Session("SysID") into the controls. If no row matches,
    ''' dr.Read() is False and every control keeps its InitialField default. The connection is
    ''' closed in Finally even if reading throws.
    ''' </summary>
    Protected Sub ShowData()
        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))

        conn.Open()
        Try
        Dim myCmd As New SqlCommand("Select * from Systemtbl WHere SystemID=@SysID", conn)
        myCmd.Parameters.AddWithValue("@SysID", Session("SysID"))

        Dim dr As SqlDataReader
        dr = myCmd.ExecuteReader()

        If dr.Read() Then

            txtWorkTimeName.Text = dr("Systemtbl_01").ToString()
            txtDesc.Text = dr("Systemtbl_02").ToString()
            ' These four editors take the raw column values through Value, unlike the text boxes,
            ' which receive ToString results.
            txtGPIn.Value = dr("GracePeriod_In")
            txtGPOut.Value = dr("GracePeriod_Out")
            txtGPMin.Value = dr("Min_Lapse_Hour")
            txtOTMin.Value = dr("MinOT")
            ' btnOk_Click stores OverTime as 1 or 2. Trim tolerates padded character columns. Any
            ' value other than "2", including an empty one, selects the first option, so exactly
            ' one of the two boxes ends up checked.
            If dr("OverTime").ToString.Trim = "2" Then
                chkOverTime1.Checked = False
                chkOverTime2.Checked = True
            Else
                chkOverTime1.Checked = True
                chkOverTime2.Checked = False
            End If
            ' Suffixes 1 to 7 map to Mon through Sun. The same mapping is used in InitialField and
            ' btnOk_Click, so a control renamed in one place must change in all three.
            txtWork1In.Text = dr("TimeIn_Mon").ToString
            txtWork1Out.Text = dr("TimeOut_Mon").ToString
            txtWork2In.Text = dr("TimeIn_Tue").ToString
            txtWork2Out.Text = dr("TimeOut_Tue").ToString
            txtWork3In.Text = dr("TimeIn_Wed").ToString
            txtWork3Out.Text = dr("TimeOut_Wed").ToString
            txtWork4In.Text = dr("TimeIn_Thr").ToString
            txtWork4Out.Text = dr("TimeOut_Thr").ToString
            txtWork5In.Text = dr("TimeIn_Fri").ToString
            txtWork5Out.Text = dr("TimeOut_Fri").ToString
            txtWork6In.Text = dr("TimeIn_Sat").ToString
            txtWork6Out.Text = dr("TimeOut_Sat").ToString
            txtWork7In.Text = dr("TimeIn_Sun").ToString
            txtWork7Out.Text = dr("TimeOut_Sun").ToString

            ' The workday and next-day columns are converted implicitly to Boolean for Checked;
            ' btnOk_Click writes them back as 1 or 0.
            chkWorkDay1.Checked = dr("Workday_Mon")
            chkWorkDay2.Checked = dr("Workday_Tue")
            chkWorkDay3.Checked = dr("Workday_Wed")
            chkWorkDay4.Checked = dr("Workday_Thr")
            chkWorkDay5.Checked = dr("Workday_Fri")
            chkWorkDay6.Checked = dr("Workday_Sat")
            chkWorkDay7.Checked = dr("Workday_Sun")

            chkNextDay1.Checked = dr("NextHour_Mon")
            chkNextDay2.Checked = dr("NextHour_Tue")
            chkNextDay3.Checked = dr("NextHour_Wed")
            chkNextDay4.Checked = dr("NextHour_Thr")
            chkNextDay5.Checked = dr("NextHour_Fri")
            chkNextDay6.Checked = dr("NextHour_Sat")
            chkNextDay7.Checked = dr("NextHour_Sun")

            ' Val takes the leading number of the text and Format pads it to two digits. For
            ' example, 5 becomes "05", and an empty or null column becomes Val("") = 0, which
            ' shows as "00". btnOk_Click reverses this with Val("05") = 5.
            cboOT1.Text = Format(Val(dr("OT_Mon_Sys").ToString), "00")
            cboOT2.Text = Format(Val(dr("OT_Tue_Sys").ToString), "00")
            cboOT3.Text = Format(Val(dr("OT_Wed_Sys").ToString), "00")
            cboOT4.Text = Format(Val(dr("OT_Thr_Sys").ToString), "00")
            cboOT5.Text = Format(Val(dr("OT_Fri_Sys").ToString), "00")
            cboOT6.Text = Format(Val(dr("OT_Sat_Sys").ToString), "00")
            cboOT7.Text = Format(Val(dr("OT_Sun_Sys").ToString), "00")


            ' Lunch and break times are shown as stored text, with no reformatting, and are
            ' written back as text.
            txtLunch1Out.Text = dr("LunchOut_Mon").ToString
            txtLunch2Out.Text = dr("LunchOut_Tue").ToString
            txtLunch3Out.Text = dr("LunchOut_Wed").ToString
            txtLunch4Out.Text = dr("LunchOut_Thr").ToString
            txtLunch5Out.Text = dr("LunchOut_Fri").ToString
            txtLunch6Out.Text = dr("LunchOut_Sat").ToString
            txtLunch7Out.Text = dr("LunchOut_Sun").ToString

            txtLunch1In.Text = dr("LunchIn_Mon").ToString
            txtLunch2In.Text = dr("LunchIn_Tue").ToString
            txtLunch3In.Text = dr("LunchIn_Wed").ToString
            txtLunch4In.Text = dr("LunchIn_Thr").ToString
            txtLunch5In.Text = dr("LunchIn_Fri").ToString
            txtLunch6In.Text = dr("LunchIn_Sat").ToString
            txtLunch7In.Text = dr("LunchIn_Sun").ToString

            txtBT1Out.Text = dr("BreakOut_Mon").ToString
            txtBT2Out.Text = dr("BreakOut_Tue").ToString
            txtBT3Out.Text = dr("BreakOut_Wed").ToString
            txtBT4Out.Text = dr("BreakOut_Thr").ToString
            txtBT5Out.Text = dr("BreakOut_Fri").ToString
            txtBT6Out.Text = dr("BreakOut_Sat").ToString
            txtBT7Out.Text = dr("BreakOut_Sun").ToString

            txtBreak1In.Text = dr("BreakIn_Mon").ToString
            txtBreak2In.Text = dr("BreakIn_Tue").ToString
            txtBreak3In.Text = dr("BreakIn_Wed").ToString
            txtBreak4In.Text = dr("BreakIn_Thr").ToString
            txtBreak5In.Text = dr("BreakIn_Fri").ToString
            txtBreak6In.Text = dr("BreakIn_Sat").ToString
            txtBreak7In.Text = dr("BreakIn_Sun").ToString

        End If
        ' The reader is closed before Finally closes the connection. Both happen before the method
        ' returns, so no reader stays open across the request.
        dr.Close()
        Finally
        conn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Sets the defaults used for Add and as the fallback for Edit. Days 1 to 5 (Mon–Fri) get
    ''' 09:00–17:00 with lunch 13:00–14:00 and a break 17:30–18:00. Days 6 and 7 get 00:00
    ''' everywhere. Checkboxes, overtime combos, grace fields, name and description are not touched
    ''' here, so they keep their markup values.
    ''' </summary>
    Protected Sub InitialField()
        txtWork1In.Text = "09:00"
        txtWork1Out.Text = "17:00"
        txtWork2In.Text = "09:00"
        txtWork2Out.Text = "17:00"
        txtWork3In.Text = "09:00"
        txtWork3Out.Text = "17:00"
        txtWork4In.Text = "09:00"
        txtWork4Out.Text = "17:00"
        txtWork5In.Text = "09:00"
        txtWork5Out.Text = "17:00"
        txtWork6In.Text = "00:00"
        txtWork6Out.Text = "00:00"
        txtWork7In.Text = "00:00"
        txtWork7Out.Text = "00:00"

        txtLunch1Out.Text = "13:00"
        txtLunch1In.Text = "14:00"
        txtLunch2Out.Text = "13:00"
        txtLunch2In.Text = "14:00"
        txtLunch3Out.Text = "13:00"
        txtLunch3In.Text = "14:00"
        txtLunch4Out.Text = "13:00"
        txtLunch4In.Text = "14:00"
        txtLunch5Out.Text = "13:00"
        txtLunch5In.Text = "14:00"
        txtLunch6Out.Text = "00:00"
        txtLunch6In.Text = "00:00"
        txtLunch7Out.Text = "00:00"
        txtLunch7In.Text = "00:00"

        txtBT1Out.Text = "17:30"
        txtBreak1In.Text = "18:00"
        txtBT2Out.Text = "17:30"
        txtBreak2In.Text = "18:00"
        txtBT3Out.Text = "17:30"
        txtBreak3In.Text = "18:00"
        txtBT4Out.Text = "17:30"
        txtBreak4In.Text = "18:00"
        txtBT5Out.Text = "17:30"
        txtBreak5In.Text = "18:00"
        txtBT6Out.Text = "00:00"
        txtBreak6In.Text = "00:00"
        txtBT7Out.Text = "00:00"
        txtBreak7In.Text = "00:00"
    End Sub

    ''' <summary>
    ''' Leaves without saving. Unlike btnOk_Click, it does not clear SysAction or SysID.
    ''' </summary>
    Protected Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Response.Redirect("WorkTimeView.aspx")
    End Sub

    ''' <summary>
    ''' Saves the form. It stops early if the name is empty; otherwise it builds the parameters,
    ''' picks the statement, writes the audit entry, executes and redirects.
    ''' </summary>
    Protected Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click
        ' The name is the only field checked. Returning here happens before any database work, and
        ' the registered script shows an alert when the page comes back to the browser.
        If txtWorkTimeName.Text = "" Then
            Page.RegisterClientScriptBlock("SetVar", "<script>alert('Please specify the name for this Work Time !');</script>")
            Exit Sub
        End If

        Dim SQLStr As String
        Dim ot As Integer
        ' Maps the two overtime checkboxes to the 2 or 1 that ShowData reads back. If both are
        ' checked, 2 wins.
        If chkOverTime2.Checked Then
            ot = 2
        Else
            ot = 1
        End If

        ' The command is created without connection or text so that one parameter set serves both
        ' UPDATE and INSERT. Each of the 70 parameter names must match a placeholder in the
        ' statement chosen below.
        Dim myCmd1 As New SqlCommand()
        myCmd1.Parameters.AddWithValue("@Systemtbl_01", txtWorkTimeName.Text)
        myCmd1.Parameters.AddWithValue("@Systemtbl_02", txtDesc.Text)
        myCmd1.Parameters.AddWithValue("@GracePeriod_In", txtGPIn.Value)
        myCmd1.Parameters.AddWithValue("@GracePeriod_Out", txtGPOut.Value)
        myCmd1.Parameters.AddWithValue("@Min_Lapse_Hour", txtGPMin.Value)
        myCmd1.Parameters.AddWithValue("@MinOT", txtOTMin.Value)
        myCmd1.Parameters.AddWithValue("@OverTime", ot)

        myCmd1.Parameters.AddWithValue("@TimeIn_Mon", txtWork1In.Text)
        myCmd1.Parameters.AddWithValue("@TimeIn_Tue", txtWork2In.Text)
        myCmd1.Parameters.AddWithValue("@TimeIn_Wed", txtWork3In.Text)
        myCmd1.Parameters.AddWithValue("@TimeIn_Thr", txtWork4In.Text)
        myCmd1.Parameters.AddWithValue("@TimeIn_Fri", txtWork5In.Text)
        myCmd1.Parameters.AddWithValue("@TimeIn_Sat", txtWork6In.Text)
        myCmd1.Parameters.AddWithValue("@TimeIn_Sun", txtWork7In.Text)

        myCmd1.Parameters.AddWithValue("@TimeOut_Mon", txtWork1Out.Text)
        myCmd1.Parameters.AddWithValue("@TimeOut_Tue", txtWork2Out.Text)
        myCmd1.Parameters.AddWithValue("@TimeOut_Wed", txtWork3Out.Text)
        myCmd1.Parameters.AddWithValue("@TimeOut_Thr", txtWork4Out.Text)
        myCmd1.Parameters.AddWithValue("@TimeOut_Fri", txtWork5Out.Text)
        myCmd1.Parameters.AddWithValue("@TimeOut_Sat", txtWork6Out.Text)
        myCmd1.Parameters.AddWithValue("@TimeOut_Sun", txtWork7Out.Text)

        ' IIf yields the integers 1 or 0 for the bit-style workday and next-day columns.
        myCmd1.Parameters.AddWithValue("@Workday_Mon", IIf(chkWorkDay1.Checked = True, 1, 0))
        myCmd1.Parameters.AddWithValue("@Workday_Tue", IIf(chkWorkDay2.Checked = True, 1, 0))
        myCmd1.Parameters.AddWithValue("@Workday_Wed", IIf(chkWorkDay3.Checked = True, 1, 0))
        myCmd1.Parameters.AddWithValue("@Workday_Thr", IIf(chkWorkDay4.Checked = True, 1, 0))
        myCmd1.Parameters.AddWithValue("@Workday_Fri", IIf(chkWorkDay5.Checked = True, 1, 0))
        myCmd1.Parameters.AddWithValue("@Workday_Sat", IIf(chkWorkDay6.Checked = True, 1, 0))
        myCmd1.Parameters.AddWithValue("@Workday_Sun", IIf(chkWorkDay7.Checked = True, 1, 0))

        myCmd1.Parameters.AddWithValue("@NextHour_Mon", IIf(chkNextDay1.Checked = True, 1, 0))
        myCmd1.Parameters.AddWithValue("@NextHour_Tue", IIf(chkNextDay2.Checked = True, 1, 0))
        myCmd1.Parameters.AddWithValue("@NextHour_Wed", IIf(chkNextDay3.Checked = True, 1, 0))
        myCmd1.Parameters.AddWithValue("@NextHour_Thr", IIf(chkNextDay4.Checked = True, 1, 0))
        myCmd1.Parameters.AddWithValue("@NextHour_Fri", IIf(chkNextDay5.Checked = True, 1, 0))
        myCmd1.Parameters.AddWithValue("@NextHour_Sat", IIf(chkNextDay6.Checked = True, 1, 0))
        myCmd1.Parameters.AddWithValue("@NextHour_Sun", IIf(chkNextDay7.Checked = True, 1, 0))

        ' Val turns combo text such as "05" into the Double 5, and AddWithValue infers the
        ' parameter type from that Double. Non-numeric text gives 0.
        myCmd1.Parameters.AddWithValue("@OT_Mon_Sys", Val(cboOT1.Text))
        myCmd1.Parameters.AddWithValue("@OT_Tue_Sys", Val(cboOT2.Text))
        myCmd1.Parameters.AddWithValue("@OT_Wed_Sys", Val(cboOT3.Text))
        myCmd1.Parameters.AddWithValue("@OT_Thr_Sys", Val(cboOT4.Text))
        myCmd1.Parameters.AddWithValue("@OT_Fri_Sys", Val(cboOT5.Text))
        myCmd1.Parameters.AddWithValue("@OT_Sat_Sys", Val(cboOT6.Text))
        myCmd1.Parameters.AddWithValue("@OT_Sun_Sys", Val(cboOT7.Text))

        myCmd1.Parameters.AddWithValue("@LunchOut_Mon", txtLunch1Out.Text)
        myCmd1.Parameters.AddWithValue("@LunchOut_Tue", txtLunch2Out.Text)
        myCmd1.Parameters.AddWithValue("@LunchOut_Wed", txtLunch3Out.Text)
        myCmd1.Parameters.AddWithValue("@LunchOut_Thr", txtLunch4Out.Text)
        myCmd1.Parameters.AddWithValue("@LunchOut_Fri", txtLunch5Out.Text)
        myCmd1.Parameters.AddWithValue("@LunchOut_Sat", txtLunch6Out.Text)
        myCmd1.Parameters.AddWithValue("@LunchOut_Sun", txtLunch7Out.Text)

        myCmd1.Parameters.AddWithValue("@LunchIn_Mon", txtLunch1In.Text)
        myCmd1.Parameters.AddWithValue("@LunchIn_Tue", txtLunch2In.Text)
        myCmd1.Parameters.AddWithValue("@LunchIn_Wed", txtLunch3In.Text)
        myCmd1.Parameters.AddWithValue("@LunchIn_Thr", txtLunch4In.Text)
        myCmd1.Parameters.AddWithValue("@LunchIn_Fri", txtLunch5In.Text)
        myCmd1.Parameters.AddWithValue("@LunchIn_Sat", txtLunch6In.Text)
        myCmd1.Parameters.AddWithValue("@LunchIn_Sun", txtLunch7In.Text)

        myCmd1.Parameters.AddWithValue("@BreakOut_Mon", txtBT1Out.Text)
        myCmd1.Parameters.AddWithValue("@BreakOut_Tue", txtBT2Out.Text)
        myCmd1.Parameters.AddWithValue("@BreakOut_Wed", txtBT3Out.Text)
        myCmd1.Parameters.AddWithValue("@BreakOut_Thr", txtBT4Out.Text)
        myCmd1.Parameters.AddWithValue("@BreakOut_Fri", txtBT5Out.Text)
        myCmd1.Parameters.AddWithValue("@BreakOut_Sat", txtBT6Out.Text)
        myCmd1.Parameters.AddWithValue("@BreakOut_Sun", txtBT7Out.Text)

        myCmd1.Parameters.AddWithValue("@BreakIn_Mon", txtBreak1In.Text)
        myCmd1.Parameters.AddWithValue("@BreakIn_Tue", txtBreak2In.Text)
        myCmd1.Parameters.AddWithValue("@BreakIn_Wed", txtBreak3In.Text)
        myCmd1.Parameters.AddWithValue("@BreakIn_Thr", txtBreak4In.Text)
        myCmd1.Parameters.AddWithValue("@BreakIn_Fri", txtBreak5In.Text)
        myCmd1.Parameters.AddWithValue("@BreakIn_Sat", txtBreak6In.Text)
        myCmd1.Parameters.AddWithValue("@BreakIn_Sun", txtBreak7In.Text)

        ' Only "Edit" produces an UPDATE; any other session value, including "Add", produces an
        ' INSERT.
        If Session("SysAction") = "Edit" Then
            SQLStr = "UPDATE Systemtbl set "
            SQLStr &= "Systemtbl_01 = @Systemtbl_01,"
            SQLStr &= "Systemtbl_02 = @Systemtbl_02,"
            SQLStr &= "GracePeriod_In = @GracePeriod_In,"
            SQLStr &= "GracePeriod_Out = @GracePeriod_Out,"
            SQLStr &= "Min_Lapse_Hour = @Min_Lapse_Hour,"
            SQLStr &= "MinOT = @MinOT,"

            SQLStr &= "OverTime = @OverTime,"

            SQLStr &= "TimeIn_Mon = @TimeIn_Mon,"
            SQLStr &= "TimeIn_Tue = @TimeIn_Tue,"
            SQLStr &= "TimeIn_Wed = @TimeIn_Wed,"
            SQLStr &= "TimeIn_Thr = @TimeIn_Thr,"
            SQLStr &= "TimeIn_Fri = @TimeIn_Fri,"
            SQLStr &= "TimeIn_Sat = @TimeIn_Sat,"
            SQLStr &= "TimeIn_Sun = @TimeIn_Sun,"

            SQLStr &= "TimeOut_Mon = @TimeOut_Mon,"
            SQLStr &= "TimeOut_Tue = @TimeOut_Tue,"
            SQLStr &= "TimeOut_Wed = @TimeOut_Wed,"
            SQLStr &= "TimeOut_Thr = @TimeOut_Thr,"
            SQLStr &= "TimeOut_Fri = @TimeOut_Fri,"
            SQLStr &= "TimeOut_Sat = @TimeOut_Sat,"
            SQLStr &= "TimeOut_Sun = @TimeOut_Sun,"

            SQLStr &= "Workday_Mon = @Workday_Mon,"
            SQLStr &= "Workday_Tue = @Workday_Tue,"
            SQLStr &= "Workday_Wed = @Workday_Wed,"
            SQLStr &= "Workday_Thr = @Workday_Thr,"
            SQLStr &= "Workday_Fri = @Workday_Fri,"
            SQLStr &= "Workday_Sat = @Workday_Sat,"
            SQLStr &= "Workday_Sun = @Workday_Sun,"

            SQLStr &= "NextHour_Mon = @NextHour_Mon,"
            SQLStr &= "NextHour_Tue = @NextHour_Tue,"
            SQLStr &= "NextHour_Wed = @NextHour_Wed,"
            SQLStr &= "NextHour_Thr = @NextHour_Thr,"
            SQLStr &= "NextHour_Fri = @NextHour_Fri,"
            SQLStr &= "NextHour_Sat = @NextHour_Sat,"
            SQLStr &= "NextHour_Sun = @NextHour_Sun,"

            SQLStr &= "OT_Mon_Sys = @OT_Mon_Sys,"
            SQLStr &= "OT_Tue_Sys = @OT_Tue_Sys,"
            SQLStr &= "OT_Wed_Sys = @OT_Wed_Sys,"
            SQLStr &= "OT_Thr_Sys = @OT_Thr_Sys,"
            SQLStr &= "OT_Fri_Sys = @OT_Fri_Sys,"
            SQLStr &= "OT_Sat_Sys = @OT_Sat_Sys,"
            SQLStr &= "OT_Sun_Sys = @OT_Sun_Sys,"

            SQLStr &= "LunchOut_Mon = @LunchOut_Mon,"
            SQLStr &= "LunchOut_Tue = @LunchOut_Tue,"
            SQLStr &= "LunchOut_Wed = @LunchOut_Wed,"
            SQLStr &= "LunchOut_Thr = @LunchOut_Thr,"
            SQLStr &= "LunchOut_Fri = @LunchOut_Fri,"
            SQLStr &= "LunchOut_Sat = @LunchOut_Sat,"
            SQLStr &= "LunchOut_Sun = @LunchOut_Sun,"

            SQLStr &= "LunchIn_Mon = @LunchIn_Mon,"
            SQLStr &= "LunchIn_Tue = @LunchIn_Tue,"
            SQLStr &= "LunchIn_Wed = @LunchIn_Wed,"
            SQLStr &= "LunchIn_Thr = @LunchIn_Thr,"
            SQLStr &= "LunchIn_Fri = @LunchIn_Fri,"
            SQLStr &= "LunchIn_Sat = @LunchIn_Sat,"
            SQLStr &= "LunchIn_Sun = @LunchIn_Sun,"

            SQLStr &= "BreakOut_Mon = @BreakOut_Mon,"
            SQLStr &= "BreakOut_Tue = @BreakOut_Tue,"
            SQLStr &= "BreakOut_Wed = @BreakOut_Wed,"
            SQLStr &= "BreakOut_Thr = @BreakOut_Thr,"
            SQLStr &= "BreakOut_Fri = @BreakOut_Fri,"
            SQLStr &= "BreakOut_Sat = @BreakOut_Sat,"
            SQLStr &= "BreakOut_Sun = @BreakOut_Sun,"

            SQLStr &= "BreakIn_Mon = @BreakIn_Mon,"
            SQLStr &= "BreakIn_Tue = @BreakIn_Tue,"
            SQLStr &= "BreakIn_Wed = @BreakIn_Wed,"
            SQLStr &= "BreakIn_Thr = @BreakIn_Thr,"
            SQLStr &= "BreakIn_Fri = @BreakIn_Fri,"
            SQLStr &= "BreakIn_Sat = @BreakIn_Sat,"
            ' The last assignment has no trailing comma, and the WHERE fragment below starts with
            ' a space. The pieces are joined with no separators, so both are needed for valid SQL.
            SQLStr &= "BreakIn_Sun = @BreakIn_Sun"

            SQLStr &= " Where SystemID=@SysID"

            Dim UT As New Utility

            ' The audit entry is written before the statement executes, so it is recorded even if
            ' the UPDATE later fails.
            UT.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Time Attendance", "System Work Time", "Update Work Time : " & txtWorkTimeName.Text)


            ' The Utility instance is used for this single call only.
            UT = Nothing

        Else
            ' The column list and the VALUES list must stay in the same order. There are 7 header
            ' columns plus 9 weekday groups of 7, 70 in total, each matched by a placeholder
            ' below.
            SQLStr = "INSERT INTO Systemtbl(Systemtbl_01,Systemtbl_02,GracePeriod_In,GracePeriod_Out,Min_Lapse_Hour,MinOT,OverTime,"
            SQLStr &= "TimeIn_Mon,TimeIn_Tue,TimeIn_Wed,TimeIn_Thr,TimeIn_Fri,TimeIn_Sat,TimeIn_Sun,"
            SQLStr &= "TimeOut_Mon,TimeOut_Tue,TimeOut_Wed,TimeOut_Thr,TimeOut_Fri,TimeOut_Sat,TimeOut_Sun,"
            SQLStr &= "Workday_Mon,Workday_Tue,Workday_Wed,Workday_Thr,Workday_Fri,Workday_Sat,Workday_Sun,"
            SQLStr &= "NextHour_Mon,NextHour_Tue,NextHour_Wed,NextHour_Thr,NextHour_Fri,NextHour_Sat,NextHour_Sun,"
            SQLStr &= "OT_Mon_Sys,OT_Tue_Sys,OT_Wed_Sys,OT_Thr_Sys,OT_Fri_Sys,OT_Sat_Sys,OT_Sun_Sys,"

            SQLStr &= "LunchOut_Mon,LunchOut_Tue,LunchOut_Wed,LunchOut_Thr,LunchOut_Fri,LunchOut_Sat,LunchOut_Sun,"
            SQLStr &= "LunchIn_Mon,LunchIn_Tue,LunchIn_Wed,LunchIn_Thr,LunchIn_Fri,LunchIn_Sat,LunchIn_Sun,"
            SQLStr &= "BreakOut_Mon,BreakOut_Tue,BreakOut_Wed,BreakOut_Thr,BreakOut_Fri,BreakOut_Sat,BreakOut_Sun,"
            SQLStr &= "BreakIn_Mon,BreakIn_Tue,BreakIn_Wed,BreakIn_Thr,BreakIn_Fri,BreakIn_Sat,BreakIn_Sun)"

            SQLStr &= "VALUES (@Systemtbl_01,@Systemtbl_02,@GracePeriod_In,@GracePeriod_Out,@Min_Lapse_Hour,@MinOT,@OverTime,"

            SQLStr &= "@TimeIn_Mon,@TimeIn_Tue,@TimeIn_Wed,@TimeIn_Thr,@TimeIn_Fri,@TimeIn_Sat,@TimeIn_Sun,"
            SQLStr &= "@TimeOut_Mon,@TimeOut_Tue,@TimeOut_Wed,@TimeOut_Thr,@TimeOut_Fri,@TimeOut_Sat,@TimeOut_Sun,"
            SQLStr &= "@Workday_Mon,@Workday_Tue,@Workday_Wed,@Workday_Thr,@Workday_Fri,@Workday_Sat,@Workday_Sun,"
            SQLStr &= "@NextHour_Mon,@NextHour_Tue,@NextHour_Wed,@NextHour_Thr,@NextHour_Fri,@NextHour_Sat,@NextHour_Sun,"
            SQLStr &= "@OT_Mon_Sys,@OT_Tue_Sys,@OT_Wed_Sys,@OT_Thr_Sys,@OT_Fri_Sys,@OT_Sat_Sys,@OT_Sun_Sys,"

            SQLStr &= "@LunchOut_Mon,@LunchOut_Tue,@LunchOut_Wed,@LunchOut_Thr,@LunchOut_Fri,@LunchOut_Sat,@LunchOut_Sun,"
            SQLStr &= "@LunchIn_Mon,@LunchIn_Tue,@LunchIn_Wed,@LunchIn_Thr,@LunchIn_Fri,@LunchIn_Sat,@LunchIn_Sun,"
            SQLStr &= "@BreakOut_Mon,@BreakOut_Tue,@BreakOut_Wed,@BreakOut_Thr,@BreakOut_Fri,@BreakOut_Sat,@BreakOut_Sun,"
            SQLStr &= "@BreakIn_Mon,@BreakIn_Tue,@BreakIn_Wed,@BreakIn_Thr,@BreakIn_Fri,@BreakIn_Sat,@BreakIn_Sun)"

            Dim UT1 As New Utility

            ' As with the update, the audit entry for a new row is written before the INSERT runs.
            UT1.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Time Attendance", "System Work Time", "Add New Work Time : " & txtWorkTimeName.Text)


            UT1 = Nothing
        End If

        ' A separate connection is opened only after the statement is chosen, and Finally closes
        ' it whether or not the command succeeds.
        Dim conn1 As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))

        conn1.Open()
        Try
        myCmd1.Connection = conn1
        myCmd1.CommandText = SQLStr
        ' @SysID is added only for Edit, because only the UPDATE text references it.
        If Session("SysAction") = "Edit" Then
            myCmd1.Parameters.AddWithValue("@SysID", Session("SysID"))
        End If
        myCmd1.ExecuteNonQuery()
        Finally
        conn1.Close()
        End Try

        ' Clearing both keys means that revisiting this page without a fresh selection hits Case
        ' Else in Page_Load and redirects, instead of re-editing or re-adding.
        Session("SysAction") = ""
        Session("SysID") = ""
        ' Response.Redirect ends the current response, so nothing after it on this request runs.
        Response.Redirect("WorkTimeView.aspx")

    End Sub

End Class
