' This page creates or edits one row of the DutyWorkTime table, which holds a work-time profile:
' its name, description, grace periods, minimum lapse, minimum overtime, overtime option, and in,
' out, lunch and break times. Session("DutyAction") chooses the mode. "Edit" loads the row whose
' WorkTimeID is in Session("DutyID"), "Add" keeps the default times, and any other value sends the
' browser to Default.aspx. On save, the same session keys decide between a parameterised UPDATE
' and INSERT filled from the form controls. The keys are then cleared and the browser returns to
' ShiftWorkTime.aspx. The request culture comes from Session("DL").
Imports System
Imports System.Data.SqlClient
Imports System.Web
Imports System.Web.UI
Imports System.Configuration


Partial Public Class ShiftWorkTimeEdit

    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Runs before the controls are processed, so formatting on the page follows the session
    ''' language. If Session("DL") is Nothing, VB's comparison treats it as an empty string and
    ''' en-US is used.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim DL As String
        If Session("DL") = "" Then
            DL = "en-US"
        Else
            DL = Session("DL").ToString
        End If
        Me.UICulture = DL
        Me.Culture = DL
        ' CreateSpecificCulture turns a neutral name such as "en" into a specific culture, which
        ' the thread's formatting culture requires.
        Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(DL)
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(DL)
        MyBase.InitializeCulture()
    End Sub


    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Runs on the first request only, so that on postback the user's edits are not overwritten
        ' by defaults or database values.
        If Not Me.Page.IsPostBack Then
            ' Defaults are set first. ShowData then overwrites them in Edit mode, and they remain
            ' in Add mode or when no row matches.
            Call InitialField()

            Select Case Session("DutyAction")
                Case "Edit"
                    Call ShowData()

                ' Add mode needs nothing beyond the defaults already set.
                Case "Add"

                Case Else
                    Response.Redirect("~/Default.aspx")
            End Select
        End If
    End Sub

    Protected Sub InitialField()
        txtTimeIn.Text = "09:00"
        txtTimeOut.Text = "17:00"
        txtBreakOut.Text = "17:30"
        txtBreakIn.Text = "18:00"
        txtLunchOut.Text = "13:00"
        txtLunchIn.Text = "14:00"
    End Sub

    ''' <summary>
    ''' Copies the row matching Session("DutyID") into the controls. If no row matches, the controls
    ''' keep their defaults and the name and description stay empty.
    ''' </summary>
    Protected Sub ShowData()
        Dim oSQLConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim cmd As Data.SqlClient.SqlCommand
        Dim rd As SqlDataReader

        oSQLConn.Open()
        cmd = New SqlCommand("Select * from DutyWorkTime WHere WorkTimeID=@WorkTimeID", oSQLConn)
        cmd.Parameters.AddWithValue("@WorkTimeID", Session("DutyID"))
        rd = cmd.ExecuteReader

        If rd.Read Then
            txtWorkTimeName.Text = rd("WorkTimeName").ToString
            txtDesc.Text = rd("WorkTimeDesc").ToString

            txtGPIn.Value = rd("GracePeriod_In")
            txtGPOut.Value = rd("GracePeriod_Out")
            txtGPMin.Value = rd("Min_Lapse_Hour")
            txtOTMin.Value = rd("MinOT")

            ' OverTime is written as 1 or 2 by BtnEdit_Click. Only "2" after trimming selects the
            ' second option; any other value, including NULL, selects the first.
            If rd("OverTime").ToString.Trim = "2" Then
                chkOverTime1.Checked = False
                chkOverTime2.Checked = True
            Else
                chkOverTime1.Checked = True
                chkOverTime2.Checked = False
            End If

            txtTimeIn.Text = rd("TimeIn").ToString
            txtTimeOut.Text = rd("TimeOut").ToString
            txtLunchIn.Text = rd("LunchIn").ToString
            txtLunchOut.Text = rd("LunchOut").ToString
            txtBreakIn.Text = rd("BreakIn").ToString
            txtBreakOut.Text = rd("BreakOut").ToString

        End If

        rd.Close()
        oSQLConn.Close()

    End Sub

    ''' <summary>
    ''' Validates the form, builds the SQL for the current mode, runs it, and returns to the list
    ''' page.
    ''' </summary>
    Protected Sub BtnEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnEdit.Click
        Dim oSQLConn As SqlConnection
        Dim cmd As Data.SqlClient.SqlCommand
        Dim OTVal As Integer
        Dim strSQLStatement As String = Nothing

        If txtWorkTimeName.Text = "" Then
            Me.Page.RegisterClientScriptBlock("SetVar", "<script>alert('Please specify the name for this Work Time !');</script>")
            Call SetFocus(txtWorkTimeName)
            Exit Sub
        End If

        ' The duplicate-name check runs only in Add mode, so renaming a profile in Edit mode is
        ' not compared with other rows.
        If Session("DutyAction") = "Add" Then
            If CheckWorkTime(txtWorkTimeName.Text) = True Then
                Me.Page.RegisterClientScriptBlock("SetVar", "<script>alert('This work time profile already exist ! Please try other name. ');</script>")
                Call SetFocus(txtWorkTimeName)
                Exit Sub
            End If
        End If
        ' Maps the option boxes to the stored code: 2 when the second is checked, otherwise 1.
        ' This matches how ShowData reads the code back.
        If chkOverTime2.Checked Then
            OTVal = 2
        Else
            OTVal = 1

        End If
        ' The mode is checked again at save time. If it is neither Edit nor Add, for example after
        ' the session has been emptied, the browser is redirected and nothing is written.
        If Session("DutyAction") = "Edit" Then
            strSQLStatement = "UPDATE DutyWorkTime set "
            strSQLStatement = strSQLStatement & "WorkTimeName = @WorkTimeName,"
            strSQLStatement = strSQLStatement & "WorkTimeDesc = @WorkTimeDesc,"
            strSQLStatement = strSQLStatement & "GracePeriod_In = @GracePeriod_In,"
            strSQLStatement = strSQLStatement & "GracePeriod_Out = @GracePeriod_Out,"
            strSQLStatement = strSQLStatement & "Min_Lapse_Hour = @Min_Lapse_Hour,"
            strSQLStatement = strSQLStatement & "MinOT = @MinOT,"
            strSQLStatement = strSQLStatement & "OverTime = @OverTime,"
            strSQLStatement = strSQLStatement & "TimeIn = @TimeIn,"
            strSQLStatement = strSQLStatement & "TimeOut = @TimeOut,"
            strSQLStatement = strSQLStatement & "LunchIn = @LunchIn,"
            strSQLStatement = strSQLStatement & "LunchOut = @LunchOut,"
            strSQLStatement = strSQLStatement & "BreakIn = @BreakIn,"
            strSQLStatement = strSQLStatement & "BreakOut = @BreakOut"
            strSQLStatement = strSQLStatement & " Where WorkTimeID=@WorkTimeID"
        ElseIf Session("DutyAction") = "Add" Then
            strSQLStatement = "INSERT INTO DutyWorkTime(WorkTimeName,WorkTimeDesc,GracePeriod_In,GracePeriod_Out,Min_Lapse_Hour,MinOT,OverTime,"
            strSQLStatement = strSQLStatement & "TimeIn,TimeOut,LunchIn,LunchOut,BreakIn,BreakOut)"
            strSQLStatement = strSQLStatement & "VALUES (@WorkTimeName,@WorkTimeDesc,@GracePeriod_In,@GracePeriod_Out,@Min_Lapse_Hour,@MinOT,@OverTime,"
            strSQLStatement = strSQLStatement & "@TimeIn,@TimeOut,@LunchIn,@LunchOut,@BreakIn,@BreakOut)"
        Else
            Response.Redirect("~/Default.aspx")
            Exit Sub
        End If

        oSQLConn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        oSQLConn.Open()
        Try
        cmd = New SqlCommand(strSQLStatement, oSQLConn)
        cmd.Parameters.AddWithValue("@WorkTimeName", txtWorkTimeName.Text)
        cmd.Parameters.AddWithValue("@WorkTimeDesc", txtDesc.Text)
        cmd.Parameters.AddWithValue("@GracePeriod_In", txtGPIn.Value)
        cmd.Parameters.AddWithValue("@GracePeriod_Out", txtGPOut.Value)
        cmd.Parameters.AddWithValue("@Min_Lapse_Hour", txtGPMin.Value)
        cmd.Parameters.AddWithValue("@MinOT", txtOTMin.Value)
        cmd.Parameters.AddWithValue("@OverTime", OTVal)
        cmd.Parameters.AddWithValue("@TimeIn", txtTimeIn.Text)
        cmd.Parameters.AddWithValue("@TimeOut", txtTimeOut.Text)
        cmd.Parameters.AddWithValue("@LunchIn", txtLunchIn.Text)
        cmd.Parameters.AddWithValue("@LunchOut", txtLunchOut.Text)
        cmd.Parameters.AddWithValue("@BreakIn", txtBreakIn.Text)
        cmd.Parameters.AddWithValue("@BreakOut", txtBreakOut.Text)
        ' Only the UPDATE text has a WHERE clause on @WorkTimeID; the INSERT needs no ID
        ' parameter.
        If Session("DutyAction") = "Edit" Then
            cmd.Parameters.AddWithValue("@WorkTimeID", Session("DutyID"))
        End If
        cmd.ExecuteNonQuery()
        Finally
            oSQLConn.Close()
        End Try

        ' Clears the keys so that returning to this page without picking a row again leads to
        ' Default.aspx.
        Session("DutyAction") = ""
        Session("DutyID") = ""
        Response.Redirect("ShiftWorkTime.aspx")

    End Sub


    ''' <summary>
    ''' Leaves without saving and leaves the session keys unchanged.
    ''' </summary>
    Protected Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Response.Redirect("ShiftWorkTime.aspx")
    End Sub

    ''' <summary>
    ''' Returns True when at least one DutyWorkTime row has this exact name, as compared by the
    ''' database. The initial True is always replaced by the read result.
    ''' </summary>
    Function CheckWorkTime(ByVal aName As String) As Boolean
        Dim oSQLConn As SqlConnection
        Dim cmd As SqlCommand
        Dim rd As SqlDataReader
        Dim Result As Boolean = True

        oSQLConn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        oSQLConn.Open()

        cmd = New SqlCommand("Select * from DutyWorkTime WHERE WorkTimeName=@WorkTimeName", oSQLConn)
        cmd.Parameters.AddWithValue("@WorkTimeName", aName)
        rd = cmd.ExecuteReader

        If rd.Read Then
            Result = True
        Else
            Result = False
        End If

        rd.Close()
        oSQLConn.Close()

        Return Result

    End Function

End Class
