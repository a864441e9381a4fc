' Loads the data behind a monthly shift-editing page. It fills work-time and overtime combo boxes,
' looks up a duty's ID by its name, and copies a duty's stored schedule for one year and month
' into 31 sets of per-day controls. Each database method opens its own connection from the
' "ConnStr" app setting and closes it in a Finally block. ShowData sets values on the cboWT and
' cboOT combo boxes, whose items come from LoadWorkTime and LoadOTTIME, so those fill steps belong
' before it. ShowData also reads the duty ID from session and the period from cboYear and
' cboMonth.
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports DevExpress.Web.ASPxEditors
Imports DevExpress.Web.ASPxGridView
Imports System.Configuration
Imports DevExpress.Web.ASPxScheduler

Partial Public Class ShiftOrganizerEdit
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Builds the list as a placeholder item with value "-1", followed by one item per DutyWorkTime
    ''' row, and then selects the placeholder. Errors are swallowed by the empty Catch, so the
    ''' caller never sees an exception. On a failure the combo keeps whatever items it held at that
    ''' point.
    ''' </summary>
    Public Sub LoadWorkTime(ByRef cbo As DevExpress.Web.ASPxEditors.ASPxComboBox)
        Dim SQLConn As System.Data.SqlClient.SqlConnection
        ' The connection string is read from appSettings under the key "ConnStr", not from the
        ' connectionStrings section.
        SQLConn = New SqlClient.SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))

        Try
            Dim strSQL As String
            SQLConn.Open()
            ' Clearing first keeps repeated calls from piling up duplicate items.
            cbo.Items.Clear()
            ' The placeholder sits at index 0, which is the index selected at the end.
            cbo.Items.Add("---------", "-1")
            ' The query has no ORDER BY, so items appear in whatever order the server returns the
            ' rows.
            strSQL = "Select WorkTimeName,WorkTimeID from DutyWorkTime"
            Dim SQLCmd As New System.Data.SqlClient.SqlCommand(strSQL, SQLConn)
            Dim SQLReader As SqlClient.SqlDataReader = SQLCmd.ExecuteReader()
            While SQLReader.Read()
                ' The ID is stored as a string. ShowData likewise converts DutyWorkTime with
                ' ToString before assigning it as the combo's value.
                cbo.Items.Add(SQLReader("WorkTimeName").ToString, SQLReader("WorkTimeID").ToString)
            End While
            ' The reader is closed before the Finally block closes the connection.
            SQLReader.Close()

            ' If an exception is thrown earlier, this line is skipped and no selection is set
            ' here.
            cbo.SelectedIndex = 0
        Catch ex As System.Exception
        Finally
            ' Runs on success and on failure. Calling Close on a connection whose Open failed does
            ' nothing harmful.
            SQLConn.Close()

        End Try

    End Sub

    ''' <summary>
    ''' Returns the DutyID of the first DutyTable row whose Name equals aName, as a string. It
    ''' returns an empty string when no row matches. If several duties share a name, only the first
    ''' row read is used, and the query does not fix which one that is.
    ''' </summary>
    Public Function GetDutyID(ByVal aName As String) As String
        Dim SQLConn As System.Data.SqlClient.SqlConnection
        SQLConn = New SqlClient.SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        ' Presetting the result means every path that never reaches the assignment still returns
        ' an empty string.
        GetDutyID = ""
        Try
            Dim strSQL As String
            SQLConn.Open()

            strSQL = "Select DutyID from DutyTable Where Name=@Name"
            Dim SQLCmd As New System.Data.SqlClient.SqlCommand(strSQL, SQLConn)
            ' Replacing Nothing with an empty string matters because a parameter added with a null
            ' value is reported by SqlClient as not supplied. An empty name simply matches rows
            ' whose Name is empty.
            SQLCmd.Parameters.AddWithValue("@Name", If(aName, ""))
            Dim SQLReader As SqlClient.SqlDataReader = SQLCmd.ExecuteReader()
            ' Only one row is read, even when more match.
            If SQLReader.Read() Then
                GetDutyID = SQLReader("DutyID").ToString
            End If
            SQLReader.Close()
        Catch ex As System.Exception
            ' Any failure, such as the database being unreachable, returns an empty string, the
            ' same as when no duty has this name.
            GetDutyID = ""
        Finally
            SQLConn.Close()

        End Try

    End Function


    ''' <summary>
    ''' Adds the overtime choices "01" through "04" to each of the 31 day combos cboOT1 to cboOT31.
    ''' There is no "00" item. Nothing is cleared first, so each extra call appends another four
    ''' items to every combo.
    ''' </summary>
    Protected Sub LoadOTTIME()
        For i As Integer = 1 To 4
            ' Format with "00" pads to two digits, so 3 becomes "03". ShowData uses the same form
            ' when it sets cboOT values from the OT column.
            cboOT1.Items.Add(Format(i, "00"))
            cboOT2.Items.Add(Format(i, "00"))
            cboOT3.Items.Add(Format(i, "00"))
            cboOT4.Items.Add(Format(i, "00"))
            cboOT5.Items.Add(Format(i, "00"))
            cboOT6.Items.Add(Format(i, "00"))
            cboOT7.Items.Add(Format(i, "00"))
            cboOT8.Items.Add(Format(i, "00"))
            cboOT9.Items.Add(Format(i, "00"))
            cboOT10.Items.Add(Format(i, "00"))
            cboOT11.Items.Add(Format(i, "00"))
            cboOT12.Items.Add(Format(i, "00"))
            cboOT13.Items.Add(Format(i, "00"))
            cboOT14.Items.Add(Format(i, "00"))
            cboOT15.Items.Add(Format(i, "00"))
            cboOT16.Items.Add(Format(i, "00"))
            cboOT17.Items.Add(Format(i, "00"))
            cboOT18.Items.Add(Format(i, "00"))
            cboOT19.Items.Add(Format(i, "00"))
            cboOT20.Items.Add(Format(i, "00"))
            cboOT21.Items.Add(Format(i, "00"))
            cboOT22.Items.Add(Format(i, "00"))
            cboOT23.Items.Add(Format(i, "00"))
            cboOT24.Items.Add(Format(i, "00"))
            cboOT25.Items.Add(Format(i, "00"))
            cboOT26.Items.Add(Format(i, "00"))
            cboOT27.Items.Add(Format(i, "00"))
            cboOT28.Items.Add(Format(i, "00"))
            cboOT29.Items.Add(Format(i, "00"))
            cboOT30.Items.Add(Format(i, "00"))
            cboOT31.Items.Add(Format(i, "00"))
        Next
    End Sub

  
    ''' <summary>
    ''' Runs two queries on one open connection. The first fills the name and description from
    ''' DutyTable. The second reads DutySchedule rows for the chosen year and month and sends each
    ''' row to the controls of its day. There is no Catch, so any exception reaches the caller after
    ''' the Finally block closes the connection.
    ''' </summary>
    Protected Sub ShowData()
        Dim SQLConn As New System.Data.SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Try
        SQLConn.Open()
        Dim dutyCmd As System.Data.SqlClient.SqlCommand
        Dim strSQL As String
        strSQL = "Select * from DutyTable WHere DutyID=@DutyID"
        dutyCmd = New SqlCommand(strSQL, SQLConn)
        ' The duty is identified by the session value, not by a control on the page.
        dutyCmd.Parameters.AddWithValue("@DutyID", Session("DutyID"))
        Dim SQLReader As SqlClient.SqlDataReader = dutyCmd.ExecuteReader()
        ' When no duty row matches, both text boxes keep their current content.
        If SQLReader.Read() Then
            txtWorkTimeName.Text = SQLReader("Name").ToString
            txtDesc.Text = SQLReader("Description").ToString

        End If
        ' The first reader must be closed before the second command runs on the same connection,
        ' because a SqlConnection without MARS allows only one open reader at a time.
        SQLReader.Close()

        Dim aDate As String
        aDate = cboYear.Text & "/" & cboMonth.Value & "/" & "01"


        strSQL = "Select * from DutySchedule WHere DutyID=@DutyID AND aYear=@aYear AND aMonth=@aMonth"

        Dim scheduleCmd As System.Data.SqlClient.SqlCommand = New SqlCommand(strSQL, SQLConn)
        scheduleCmd.Parameters.AddWithValue("@DutyID", Session("DutyID"))
        ' The year is passed as the combo's text, and Nothing becomes an empty string.
        scheduleCmd.Parameters.AddWithValue("@aYear", If(cboYear.Text, ""))
        ' The month is zero-padded before comparison, so a numeric month value of 3 is matched
        ' against "03" in aMonth.
        scheduleCmd.Parameters.AddWithValue("@aMonth", Format(cboMonth.Value, "00"))
        SQLReader = scheduleCmd.ExecuteReader()

        ' Each row fills the controls of one day. Days with no row keep whatever their controls
        ' already show. If two rows share a day, the one read last wins.
        While SQLReader.Read()
            Dim aDay As Double
            ' Val reads the leading number from the text, so "12" gives 12. Text that does not
            ' start with a number gives 0, which matches no branch, so that row is ignored. Values
            ' above 31 are ignored the same way.
            aDay = Val(SQLReader("aDay").ToString)
            If aDay = 1 Then
                ' Converting to a string lets the value line up with the string WorkTimeID values
                ' that LoadWorkTime stores on its items.
                cboWT1.Value = SQLReader("DutyWorkTime").ToString
                ' The column value reaches Checked through implicit conversion, so WorkDay is
                ' expected to hold a value convertible to Boolean. A NULL here would raise an
                ' exception out of ShowData.
                chkWD1.Checked = SQLReader("WorkDay")
                ' An OT value of 2 becomes "02", the same text LoadOTTIME gives its items. Values
                ' outside 1 to 4 still produce text, but it has no matching item.
                cboOT1.Value = Format(SQLReader("OT"), "00")
                ' NextDay goes through the same implicit Boolean conversion as WorkDay.
                chkND1.Checked = SQLReader("NextDay")
            ElseIf aDay = 2 Then
                cboWT2.Value = SQLReader("DutyWorkTime").ToString
                chkWD2.Checked = SQLReader("WorkDay")
                cboOT2.Value = Format(SQLReader("OT"), "00")
                chkND2.Checked = SQLReader("NextDay")
            ElseIf aDay = 3 Then
                cboWT3.Value = SQLReader("DutyWorkTime").ToString
                chkWD3.Checked = SQLReader("WorkDay")
                cboOT3.Value = Format(SQLReader("OT"), "00")
                chkND3.Checked = SQLReader("NextDay")
            ElseIf aDay = 4 Then
                cboWT4.Value = SQLReader("DutyWorkTime").ToString
                chkWD4.Checked = SQLReader("WorkDay")
                cboOT4.Value = Format(SQLReader("OT"), "00")
                chkND4.Checked = SQLReader("NextDay")
            ElseIf aDay = 5 Then
                cboWT5.Value = SQLReader("DutyWorkTime").ToString
                chkWD5.Checked = SQLReader("WorkDay")
                cboOT5.Value = Format(SQLReader("OT"), "00")
                chkND5.Checked = SQLReader("NextDay")
            ElseIf aDay = 6 Then
                cboWT6.Value = SQLReader("DutyWorkTime").ToString
                chkWD6.Checked = SQLReader("WorkDay")
                cboOT6.Value = Format(SQLReader("OT"), "00")
                chkND6.Checked = SQLReader("NextDay")
            ElseIf aDay = 7 Then
                cboWT7.Value = SQLReader("DutyWorkTime").ToString
                chkWD7.Checked = SQLReader("WorkDay")
                cboOT7.Value = Format(SQLReader("OT"), "00")
                chkND7.Checked = SQLReader("NextDay")
            ElseIf aDay = 8 Then
                cboWT8.Value = SQLReader("DutyWorkTime").ToString
                chkWD8.Checked = SQLReader("WorkDay")
                cboOT8.Value = Format(SQLReader("OT"), "00")
                chkND8.Checked = SQLReader("NextDay")
            ElseIf aDay = 9 Then
                cboWT9.Value = SQLReader("DutyWorkTime").ToString
                chkWD9.Checked = SQLReader("WorkDay")
                cboOT9.Value = Format(SQLReader("OT"), "00")
                chkND9.Checked = SQLReader("NextDay")
            ElseIf aDay = 10 Then
                cboWT10.Value = SQLReader("DutyWorkTime").ToString
                chkWD10.Checked = SQLReader("WorkDay")
                cboOT10.Value = Format(SQLReader("OT"), "00")
                chkND10.Checked = SQLReader("NextDay")
            ElseIf aDay = 11 Then
                cboWT11.Value = SQLReader("DutyWorkTime").ToString
                chkWD11.Checked = SQLReader("WorkDay")
                cboOT11.Value = Format(SQLReader("OT"), "00")
                chkND11.Checked = SQLReader("NextDay")
            ElseIf aDay = 12 Then
                cboWT12.Value = SQLReader("DutyWorkTime").ToString
                chkWD12.Checked = SQLReader("WorkDay")
                cboOT12.Value = Format(SQLReader("OT"), "00")
                chkND12.Checked = SQLReader("NextDay")
            ElseIf aDay = 13 Then
                cboWT13.Value = SQLReader("DutyWorkTime").ToString
                chkWD13.Checked = SQLReader("WorkDay")
                cboOT13.Value = Format(SQLReader("OT"), "00")
                chkND13.Checked = SQLReader("NextDay")
            ElseIf aDay = 14 Then
                cboWT14.Value = SQLReader("DutyWorkTime").ToString
                chkWD14.Checked = SQLReader("WorkDay")
                cboOT14.Value = Format(SQLReader("OT"), "00")
                chkND14.Checked = SQLReader("NextDay")
            ElseIf aDay = 15 Then
                cboWT15.Value = SQLReader("DutyWorkTime").ToString
                chkWD15.Checked = SQLReader("WorkDay")
                cboOT15.Value = Format(SQLReader("OT"), "00")
                chkND15.Checked = SQLReader("NextDay")
            ElseIf aDay = 16 Then
                cboWT16.Value = SQLReader("DutyWorkTime").ToString
                chkWD16.Checked = SQLReader("WorkDay")
                cboOT16.Value = Format(SQLReader("OT"), "00")
                chkND16.Checked = SQLReader("NextDay")
            ElseIf aDay = 17 Then
                cboWT17.Value = SQLReader("DutyWorkTime").ToString
                chkWD17.Checked = SQLReader("WorkDay")
                cboOT17.Value = Format(SQLReader("OT"), "00")
                chkND17.Checked = SQLReader("NextDay")
            ElseIf aDay = 18 Then
                cboWT18.Value = SQLReader("DutyWorkTime").ToString
                chkWD18.Checked = SQLReader("WorkDay")
                cboOT18.Value = Format(SQLReader("OT"), "00")
                chkND18.Checked = SQLReader("NextDay")
            ElseIf aDay = 19 Then
                cboWT19.Value = SQLReader("DutyWorkTime").ToString
                chkWD19.Checked = SQLReader("WorkDay")
                cboOT19.Value = Format(SQLReader("OT"), "00")
                chkND19.Checked = SQLReader("NextDay")
            ElseIf aDay = 20 Then
                cboWT20.Value = SQLReader("DutyWorkTime").ToString
                chkWD20.Checked = SQLReader("WorkDay")
                cboOT20.Value = Format(SQLReader("OT"), "00")
                chkND20.Checked = SQLReader("NextDay")
            ElseIf aDay = 21 Then
                cboWT21.Value = SQLReader("DutyWorkTime").ToString
                chkWD21.Checked = SQLReader("WorkDay")
                cboOT21.Value = Format(SQLReader("OT"), "00")
                chkND21.Checked = SQLReader("NextDay")
            ElseIf aDay = 22 Then
                cboWT22.Value = SQLReader("DutyWorkTime").ToString
                chkWD22.Checked = SQLReader("WorkDay")
                cboOT22.Value = Format(SQLReader("OT"), "00")
                chkND22.Checked = SQLReader("NextDay")
            ElseIf aDay = 23 Then
                cboWT23.Value = SQLReader("DutyWorkTime").ToString
                chkWD23.Checked = SQLReader("WorkDay")
                cboOT23.Value = Format(SQLReader("OT"), "00")
                chkND23.Checked = SQLReader("NextDay")
            ElseIf aDay = 24 Then
                cboWT24.Value = SQLReader("DutyWorkTime").ToString
                chkWD24.Checked = SQLReader("WorkDay")
                cboOT24.Value = Format(SQLReader("OT"), "00")
                chkND24.Checked = SQLReader("NextDay")
            ElseIf aDay = 25 Then
                cboWT25.Value = SQLReader("DutyWorkTime").ToString
                chkWD25.Checked = SQLReader("WorkDay")
                cboOT25.Value = Format(SQLReader("OT"), "00")
                chkND25.Checked = SQLReader("NextDay")
            ElseIf aDay = 26 Then
                cboWT26.Value = SQLReader("DutyWorkTime").ToString
                chkWD26.Checked = SQLReader("WorkDay")
                cboOT26.Value = Format(SQLReader("OT"), "00")
                chkND26.Checked = SQLReader("NextDay")
            ElseIf aDay = 27 Then
                cboWT27.Value = SQLReader("DutyWorkTime").ToString
                chkWD27.Checked = SQLReader("WorkDay")
                cboOT27.Value = Format(SQLReader("OT"), "00")
                chkND27.Checked = SQLReader("NextDay")
            ElseIf aDay = 28 Then
                cboWT28.Value = SQLReader("DutyWorkTime").ToString
                chkWD28.Checked = SQLReader("WorkDay")
                cboOT28.Value = Format(SQLReader("OT"), "00")
                chkND28.Checked = SQLReader("NextDay")
            ElseIf aDay = 29 Then
                cboWT29.Value = SQLReader("DutyWorkTime").ToString
                chkWD29.Checked = SQLReader("WorkDay")
                cboOT29.Value = Format(SQLReader("OT"), "00")
                chkND29.Checked = SQLReader("NextDay")
            ElseIf aDay = 30 Then
                cboWT30.Value = SQLReader("DutyWorkTime").ToString
                chkWD30.Checked = SQLReader("WorkDay")
                cboOT30.Value = Format(SQLReader("OT"), "00")
                chkND30.Checked = SQLReader("NextDay")
            ElseIf aDay = 31 Then
                ' This is the last branch. The chain does not check whether the selected month has
                ' 31 days, so a stored row for day 31 fills these controls in any month.
                cboWT31.Value = SQLReader("DutyWorkTime").ToString
                chkWD31.Checked = SQLReader("WorkDay")
                cboOT31.Value = Format(SQLReader("OT"), "00")
                chkND31.Checked = SQLReader("NextDay")

            End If


        End While
        ' The reader is closed before the connection, which the Finally block closes.
        SQLReader.Close()
        Finally
        ' Runs whether or not a query failed. Because there is no Catch, an exception still
        ' propagates after the connection is closed.
        SQLConn.Close()
        End Try
    End Sub

End Class
