' Saves a duty definition and its day-by-day schedule for one month when the save button is
' clicked. The handler first inserts or updates the duty row according to Session("DutyAction"),
' leaving Session("DutyID") pointing at the saved duty. It then deletes that duty's schedule rows
' for the chosen year and month. Next it builds one batch of inserts from the 31 per-day control
' sets, one insert for each day whose work-time combo is not "-1". The delete and the batch share
' one transaction, and the outcome is reported to the browser through a registered alert script.
Imports System.Data.SqlClient
Imports System.Configuration

Partial Public Class ShiftOrganizerEdit
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Relies on Session("DutyAction") and Session("DutyID") holding the current mode and duty key
    ''' before the click. The duty row is saved first because every schedule statement after it
    ''' needs the DutyID.
    ''' </summary>
    Protected Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        ' The same variable holds each command in turn: the duty insert or update, then the
        ' delete, then the insert batch.
        Dim Cmd As SqlCommand
        ' The connection string comes from the ConnStr app setting. The connection is opened
        ' inside the Try, so a failure to open lands in the Catch and the Finally still runs.
        Dim Conn As New SqlConnection(ConfigurationManager.AppSettings.Item("ConnStr"))

        Dim Sqlstring As String
        ' Starts as Nothing so the Catch can tell whether the failure came before the transaction
        ' existed. In that case there is nothing to roll back, and any duty insert or update
        ' already done stays saved.
        Dim Tran As SqlTransaction = Nothing


        Try

            ' The duty statements run and commit on their own. The schedule delete and insert batch
            ' share one transaction, so a failing insert leaves the month's old rows in place.
            Conn.Open()
            '' Insert or Update DutyTable
            If Session("DutyAction") = "Add" Then
                ' Only the name and description are supplied. DutyTable's key is not set here, and
                ' the value used as DutyID from then on is read back below.
                Sqlstring = "INSERT INTO DutyTable(Name,Description)"
                Sqlstring = Sqlstring & "VALUES (@Name," & "@Desc)"
                Cmd = New SqlCommand(Sqlstring, Conn)
                ' Both text boxes go in as parameters exactly as typed, with no trimming or empty
                ' check in this handler.
                Cmd.Parameters.AddWithValue("@Name", Me.txtWorkTimeName.Text)
                Cmd.Parameters.AddWithValue("@Desc", Me.txtDesc.Text)
                Cmd.ExecuteNonQuery()
                Cmd.Dispose()
                ' Switching the mode to Edit makes a second click on Save update this same duty
                ' row instead of inserting another one.
                Session("DutyAction") = "Edit"
                ' The key comes from GetDutyID called with the name just saved. Every schedule
                ' statement below uses Session("DutyID"), so this must run before the delete and
                ' inserts.
                Session("DutyID") = GetDutyID(Me.txtWorkTimeName.Text)

            ElseIf Session("DutyAction") = "Edit" Then
                ' The row to change is chosen by the DutyID held in session, not by the name, so a
                ' changed name is written onto the same row.
                Sqlstring = "UPDATE DutyTable set "
                Sqlstring = Sqlstring & "Name = @Name," & "Description = @Desc"
                Sqlstring = Sqlstring & " Where DutyID=@DutyID"
                Cmd = New SqlCommand(Sqlstring, Conn)
                Cmd.Parameters.AddWithValue("@Name", Me.txtWorkTimeName.Text)
                Cmd.Parameters.AddWithValue("@Desc", Me.txtDesc.Text)
                ' If DutyAction is neither Add nor Edit, no duty statement runs, yet the schedule
                ' steps below still use whatever Session("DutyID") holds.
                Cmd.Parameters.AddWithValue("@DutyID", Session("DutyID"))
                Cmd.ExecuteNonQuery()
                Cmd.Dispose()

            End If
            '' Delete Duty Schedule
            Sqlstring = "Delete From DutySchedule WHere DutyID=@DutyID AND aYear=@Year" &
             " AND aMonth=@Month"
            ' The transaction begins only after the duty statements, so it covers just the
            ' schedule replacement.
            Tran = Conn.BeginTransaction()
            ' Passing Tran enlists the delete in the transaction. While a local transaction is
            ' open, SqlClient rejects commands on this connection that are not given it, so the
            ' batch below must be created with Tran as well.
            Cmd = New SqlCommand(Sqlstring, Conn, Tran)
            Cmd.Parameters.AddWithValue("@DutyID", Session("DutyID"))
            Cmd.Parameters.AddWithValue("@Year", cboYear.Text)
            ' The month is formatted to two digits, so month 3 becomes "03". The insert batch
            ' formats it the same way, which keeps deleted and inserted rows under the same aMonth
            ' value. The year is passed as the combo's text unchanged.
            Cmd.Parameters.AddWithValue("@Month", Format(cboMonth.Value, "00"))
            Cmd.ExecuteNonQuery()

            '' Insert DutysCHEDULE

            Sqlstring = ""
            ' Collects the per-day parameters as each day is added to the batch. The three values
            ' shared by all days are added to the command once, later.
            Dim Params As New List(Of SqlParameter)

            ' "-1" in a day's work-time combo means the day is left out. No row is inserted for
            ' it, so after the delete above that day has no schedule entry.
            If Not cboWT1.Value = "-1" Then
                ' Each included day appends one INSERT ending in "; " to the same string. The day
                ' number is written as a quoted literal, and the WorkDay and NextDay flags from
                ' chkWD1 and chkND1 are written in as 1 or 0. Only the work time and OT values
                ' come through parameters.
                Sqlstring = Sqlstring & "INSERT INTO DutySchedule(DutyID,aMonth,aYear,aDay,DutyWorkTime,WorkDay,OT,NextDay) Values (" &
                    "@DutyID,@Month,@Year,'" & "1" & "'," &
                    "@WT1," & IIf(chkWD1.Checked = True, 1, 0) & "," &
                    "@OT1," & IIf(chkND1.Checked = True, 1, 0) & ") ; "
                ' Parameter names carry the day number, here @WT1 and @OT1, so the 31 blocks never
                ' clash inside the single batch.
                Params.Add(New SqlParameter("@WT1", cboWT1.Value))
                Params.Add(New SqlParameter("@OT1", cboOT1.Value))
            End If


            ' Same pattern for day 2. The blocks differ only in the control suffix, the day
            ' literal and the parameter names, and any edited block must keep those three in step.
            If Not cboWT2.Value = "-1" Then
                Sqlstring = Sqlstring & "INSERT INTO DutySchedule(DutyID,aMonth,aYear,aDay,DutyWorkTime,WorkDay,OT,NextDay) Values (" &
                    "@DutyID,@Month,@Year,'" & "2" & "'," &
                    "@WT2," & IIf(chkWD2.Checked = True, 1, 0) & "," &
                    "@OT2," & IIf(chkND2.Checked = True, 1, 0) & ") ; "
                Params.Add(New SqlParameter("@WT2", cboWT2.Value))
                Params.Add(New SqlParameter("@OT2", cboOT2.Value))
            End If


            If Not cboWT3.Value = "-1" Then
                Sqlstring = Sqlstring & "INSERT INTO DutySchedule(DutyID,aMonth,aYear,aDay,DutyWorkTime,WorkDay,OT,NextDay) Values (" &
                    "@DutyID,@Month,@Year,'" & "3" & "'," &
                    "@WT3," & IIf(chkWD3.Checked = True, 1, 0) & "," &
                    "@OT3," & IIf(chkND3.Checked = True, 1, 0) & ") ; "
                Params.Add(New SqlParameter("@WT3", cboWT3.Value))
                Params.Add(New SqlParameter("@OT3", cboOT3.Value))
            End If


            If Not cboWT4.Value = "-1" Then
                Sqlstring = Sqlstring & "INSERT INTO DutySchedule(DutyID,aMonth,aYear,aDay,DutyWorkTime,WorkDay,OT,NextDay) Values (" &
                     "@DutyID,@Month,@Year,'" & "4" & "'," &
                     "@WT4," & IIf(chkWD4.Checked = True, 1, 0) & "," &
                     "@OT4," & IIf(chkND4.Checked = True, 1, 0) & ") ; "
                Params.Add(New SqlParameter("@WT4", cboWT4.Value))
                Params.Add(New SqlParameter("@OT4", cboOT4.Value))
            End If


            If Not cboWT5.Value = "-1" Then
                Sqlstring = Sqlstring & "INSERT INTO DutySchedule(DutyID,aMonth,aYear,aDay,DutyWorkTime,WorkDay,OT,NextDay) Values (" &
                    "@DutyID,@Month,@Year,'" & "5" & "'," &
                    "@WT5," & IIf(chkWD5.Checked = True, 1, 0) & "," &
                    "@OT5," & IIf(chkND5.Checked = True, 1, 0) & ") ; "
                Params.Add(New SqlParameter("@WT5", cboWT5.Value))
                Params.Add(New SqlParameter("@OT5", cboOT5.Value))
            End If


            If Not cboWT6.Value = "-1" Then
                Sqlstring = Sqlstring & "INSERT INTO DutySchedule(DutyID,aMonth,aYear,aDay,DutyWorkTime,WorkDay,OT,NextDay) Values (" &
                    "@DutyID,@Month,@Year,'" & "6" & "'," &
                    "@WT6," & IIf(chkWD6.Checked = True, 1, 0) & "," &
                    "@OT6," & IIf(chkND6.Checked = True, 1, 0) & ") ; "
                Params.Add(New SqlParameter("@WT6", cboWT6.Value))
                Params.Add(New SqlParameter("@OT6", cboOT6.Value))
            End If


            If Not cboWT7.Value = "-1" Then
                Sqlstring = Sqlstring & "INSERT INTO DutySchedule(DutyID,aMonth,aYear,aDay,DutyWorkTime,WorkDay,OT,NextDay) Values (" &
                    "@DutyID,@Month,@Year,'" & "7" & "'," &
                    "@WT7," & IIf(chkWD7.Checked = True, 1, 0) & "," &
                    "@OT7," & IIf(chkND7.Checked = True, 1, 0) & ") ; "
                Params.Add(New SqlParameter("@WT7", cboWT7.Value))
                Params.Add(New SqlParameter("@OT7", cboOT7.Value))
            End If


            If Not cboWT8.Value = "-1" Then
                Sqlstring = Sqlstring & "INSERT INTO DutySchedule(DutyID,aMonth,aYear,aDay,DutyWorkTime,WorkDay,OT,NextDay) Values (" &
                    "@DutyID,@Month,@Year,'" & "8" & "'," &
                    "@WT8," & IIf(chkWD8.Checked = True, 1, 0) & "," &
                    "@OT8," & IIf(chkND8.Checked = True, 1, 0) & ") ; "
                Params.Add(New SqlParameter("@WT8", cboWT8.Value))
                Params.Add(New SqlParameter("@OT8", cboOT8.Value))
            End If


            If Not cboWT9.Value = "-1" Then
                Sqlstring = Sqlstring & "INSERT INTO DutySchedule(DutyID,aMonth,aYear,aDay,DutyWorkTime,WorkDay,OT,NextDay) Values (" &
                    "@DutyID,@Month,@Year,'" & "9" & "'," &
                    "@WT9," & IIf(chkWD9.Checked = True, 1, 0) & "," &
                    "@OT9," & IIf(chkND9.Checked = True, 1, 0) & ") ; "
                Params.Add(New SqlParameter("@WT9", cboWT9.Value))
                Params.Add(New SqlParameter("@OT9", cboOT9.Value))
            End If


            If Not cboWT10.Value = "-1" Then
                Sqlstring = Sqlstring & "INSERT INTO DutySchedule(DutyID,aMonth,aYear,aDay,DutyWorkTime,WorkDay,OT,NextDay) Values (" &
                    "@DutyID,@Month,@Year,'" & "10" & "'," &
                    "@WT10," & IIf(chkWD10.Checked = True, 1, 0) & "," &
                    "@OT10," & IIf(chkND10.Checked = True, 1, 0) & ") ; "
                Params.Add(New SqlParameter("@WT10", cboWT10.Value))
                Params.Add(New SqlParameter("@OT10", cboOT10.Value))
            End If


            If Not cboWT11.Value = "-1" Then
                Sqlstring = Sqlstring & "INSERT INTO DutySchedule(DutyID,aMonth,aYear,aDay,DutyWorkTime,WorkDay,OT,NextDay) Values (" &
                    "@DutyID,@Month,@Year,'" & "11" & "'," &
                    "@WT11," & IIf(chkWD11.Checked = True, 1, 0) & "," &
                    "@OT11," & IIf(chkND11.Checked = True, 1, 0) & ") ; "
                Params.Add(New SqlParameter("@WT11", cboWT11.Value))
                Params.Add(New SqlParameter("@OT11", cboOT11.Value))
            End If


            If Not cboWT12.Value = "-1" Then
                Sqlstring = Sqlstring & "INSERT INTO DutySchedule(DutyID,aMonth,aYear,aDay,DutyWorkTime,WorkDay,OT,NextDay) Values (" &
                    "@DutyID,@Month,@Year,'" & "12" & "'," &
                    "@WT12," & IIf(chkWD12.Checked = True, 1, 0) & "," &
                    "@OT12," & IIf(chkND12.Checked = True, 1, 0) & ") ; "
                Params.Add(New SqlParameter("@WT12", cboWT12.Value))
                Params.Add(New SqlParameter("@OT12", cboOT12.Value))
            End If


            ' Days are appended in ascending order, but each statement is independent, so the
            ' order only affects the text of the batch.
            If Not cboWT13.Value = "-1" Then
                Sqlstring = Sqlstring & "INSERT INTO DutySchedule(DutyID,aMonth,aYear,aDay,DutyWorkTime,WorkDay,OT,NextDay) Values (" &
                    "@DutyID,@Month,@Year,'" & "13" & "'," &
                    "@WT13," & IIf(chkWD13.Checked = True, 1, 0) & "," &
                    "@OT13," & IIf(chkND13.Checked = True, 1, 0) & ") ; "
                Params.Add(New SqlParameter("@WT13", cboWT13.Value))
                Params.Add(New SqlParameter("@OT13", cboOT13.Value))
            End If


            If Not cboWT14.Value = "-1" Then
                Sqlstring = Sqlstring & "INSERT INTO DutySchedule(DutyID,aMonth,aYear,aDay,DutyWorkTime,WorkDay,OT,NextDay) Values (" &
                    "@DutyID,@Month,@Year,'" & "14" & "'," &
                    "@WT14," & IIf(chkWD14.Checked = True, 1, 0) & "," &
                    "@OT14," & IIf(chkND14.Checked = True, 1, 0) & ") ; "
                Params.Add(New SqlParameter("@WT14", cboWT14.Value))
                Params.Add(New SqlParameter("@OT14", cboOT14.Value))
            End If


            If Not cboWT15.Value = "-1" Then
                Sqlstring = Sqlstring & "INSERT INTO DutySchedule(DutyID,aMonth,aYear,aDay,DutyWorkTime,WorkDay,OT,NextDay) Values (" &
                    "@DutyID,@Month,@Year,'" & "15" & "'," &
                    "@WT15," & IIf(chkWD15.Checked = True, 1, 0) & "," &
                    "@OT15," & IIf(chkND15.Checked = True, 1, 0) & ") ; "
                Params.Add(New SqlParameter("@WT15", cboWT15.Value))
                Params.Add(New SqlParameter("@OT15", cboOT15.Value))
            End If


            If Not cboWT16.Value = "-1" Then
                Sqlstring = Sqlstring & "INSERT INTO DutySchedule(DutyID,aMonth,aYear,aDay,DutyWorkTime,WorkDay,OT,NextDay) Values (" &
                    "@DutyID,@Month,@Year,'" & "16" & "'," &
                    "@WT16," & IIf(chkWD16.Checked = True, 1, 0) & "," &
                    "@OT16," & IIf(chkND16.Checked = True, 1, 0) & ") ; "
                Params.Add(New SqlParameter("@WT16", cboWT16.Value))
                Params.Add(New SqlParameter("@OT16", cboOT16.Value))
            End If


            If Not cboWT17.Value = "-1" Then
                Sqlstring = Sqlstring & "INSERT INTO DutySchedule(DutyID,aMonth,aYear,aDay,DutyWorkTime,WorkDay,OT,NextDay) Values (" &
                    "@DutyID,@Month,@Year,'" & "17" & "'," &
                    "@WT17," & IIf(chkWD17.Checked = True, 1, 0) & "," &
                    "@OT17," & IIf(chkND17.Checked = True, 1, 0) & ") ; "
                Params.Add(New SqlParameter("@WT17", cboWT17.Value))
                Params.Add(New SqlParameter("@OT17", cboOT17.Value))
            End If


            If Not cboWT18.Value = "-1" Then
                Sqlstring = Sqlstring & "INSERT INTO DutySchedule(DutyID,aMonth,aYear,aDay,DutyWorkTime,WorkDay,OT,NextDay) Values (" &
                    "@DutyID,@Month,@Year,'" & "18" & "'," &
                    "@WT18," & IIf(chkWD18.Checked = True, 1, 0) & "," &
                    "@OT18," & IIf(chkND18.Checked = True, 1, 0) & ") ; "
                Params.Add(New SqlParameter("@WT18", cboWT18.Value))
                Params.Add(New SqlParameter("@OT18", cboOT18.Value))
            End If


            If Not cboWT19.Value = "-1" Then
                Sqlstring = Sqlstring & "INSERT INTO DutySchedule(DutyID,aMonth,aYear,aDay,DutyWorkTime,WorkDay,OT,NextDay) Values (" &
                    "@DutyID,@Month,@Year,'" & "19" & "'," &
                    "@WT19," & IIf(chkWD19.Checked = True, 1, 0) & "," &
                    "@OT19," & IIf(chkND19.Checked = True, 1, 0) & ") ; "
                Params.Add(New SqlParameter("@WT19", cboWT19.Value))
                Params.Add(New SqlParameter("@OT19", cboOT19.Value))
            End If


            If Not cboWT20.Value = "-1" Then
                Sqlstring = Sqlstring & "INSERT INTO DutySchedule(DutyID,aMonth,aYear,aDay,DutyWorkTime,WorkDay,OT,NextDay) Values (" &
                    "@DutyID,@Month,@Year,'" & "20" & "'," &
                    "@WT20," & IIf(chkWD20.Checked = True, 1, 0) & "," &
                    "@OT20," & IIf(chkND20.Checked = True, 1, 0) & ") ; "
                Params.Add(New SqlParameter("@WT20", cboWT20.Value))
                Params.Add(New SqlParameter("@OT20", cboOT20.Value))
            End If


            If Not cboWT21.Value = "-1" Then
                Sqlstring = Sqlstring & "INSERT INTO DutySchedule(DutyID,aMonth,aYear,aDay,DutyWorkTime,WorkDay,OT,NextDay) Values (" &
                    "@DutyID,@Month,@Year,'" & "21" & "'," &
                    "@WT21," & IIf(chkWD21.Checked = True, 1, 0) & "," &
                    "@OT21," & IIf(chkND21.Checked = True, 1, 0) & ") ; "
                Params.Add(New SqlParameter("@WT21", cboWT21.Value))
                Params.Add(New SqlParameter("@OT21", cboOT21.Value))
            End If


            If Not cboWT22.Value = "-1" Then
                Sqlstring = Sqlstring & "INSERT INTO DutySchedule(DutyID,aMonth,aYear,aDay,DutyWorkTime,WorkDay,OT,NextDay) Values (" &
                    "@DutyID,@Month,@Year,'" & "22" & "'," &
                    "@WT22," & IIf(chkWD22.Checked = True, 1, 0) & "," &
                    "@OT22," & IIf(chkND22.Checked = True, 1, 0) & ") ; "
                Params.Add(New SqlParameter("@WT22", cboWT22.Value))
                Params.Add(New SqlParameter("@OT22", cboOT22.Value))
            End If


            If Not cboWT23.Value = "-1" Then
                Sqlstring = Sqlstring & "INSERT INTO DutySchedule(DutyID,aMonth,aYear,aDay,DutyWorkTime,WorkDay,OT,NextDay) Values (" &
                    "@DutyID,@Month,@Year,'" & "23" & "'," &
                    "@WT23," & IIf(chkWD23.Checked = True, 1, 0) & "," &
                    "@OT23," & IIf(chkND23.Checked = True, 1, 0) & ") ; "
                Params.Add(New SqlParameter("@WT23", cboWT23.Value))
                Params.Add(New SqlParameter("@OT23", cboOT23.Value))
            End If


            If Not cboWT24.Value = "-1" Then
                Sqlstring = Sqlstring & "INSERT INTO DutySchedule(DutyID,aMonth,aYear,aDay,DutyWorkTime,WorkDay,OT,NextDay) Values (" &
                    "@DutyID,@Month,@Year,'" & "24" & "'," &
                    "@WT24," & IIf(chkWD24.Checked = True, 1, 0) & "," &
                    "@OT24," & IIf(chkND24.Checked = True, 1, 0) & ") ; "
                Params.Add(New SqlParameter("@WT24", cboWT24.Value))
                Params.Add(New SqlParameter("@OT24", cboOT24.Value))
            End If


            If Not cboWT25.Value = "-1" Then
                Sqlstring = Sqlstring & "INSERT INTO DutySchedule(DutyID,aMonth,aYear,aDay,DutyWorkTime,WorkDay,OT,NextDay) Values (" &
                    "@DutyID,@Month,@Year,'" & "25" & "'," &
                    "@WT25," & IIf(chkWD25.Checked = True, 1, 0) & "," &
                    "@OT25," & IIf(chkND25.Checked = True, 1, 0) & ") ; "
                Params.Add(New SqlParameter("@WT25", cboWT25.Value))
                Params.Add(New SqlParameter("@OT25", cboOT25.Value))
            End If


            If Not cboWT26.Value = "-1" Then
                Sqlstring = Sqlstring & "INSERT INTO DutySchedule(DutyID,aMonth,aYear,aDay,DutyWorkTime,WorkDay,OT,NextDay) Values (" &
                    "@DutyID,@Month,@Year,'" & "26" & "'," &
                    "@WT26," & IIf(chkWD26.Checked = True, 1, 0) & "," &
                    "@OT26," & IIf(chkND26.Checked = True, 1, 0) & ") ; "
                Params.Add(New SqlParameter("@WT26", cboWT26.Value))
                Params.Add(New SqlParameter("@OT26", cboOT26.Value))
            End If


            If Not cboWT27.Value = "-1" Then
                Sqlstring = Sqlstring & "INSERT INTO DutySchedule(DutyID,aMonth,aYear,aDay,DutyWorkTime,WorkDay,OT,NextDay) Values (" &
                    "@DutyID,@Month,@Year,'" & "27" & "'," &
                    "@WT27," & IIf(chkWD27.Checked = True, 1, 0) & "," &
                    "@OT27," & IIf(chkND27.Checked = True, 1, 0) & ") ; "
                Params.Add(New SqlParameter("@WT27", cboWT27.Value))
                Params.Add(New SqlParameter("@OT27", cboOT27.Value))
            End If


            If Not cboWT28.Value = "-1" Then
                Sqlstring = Sqlstring & "INSERT INTO DutySchedule(DutyID,aMonth,aYear,aDay,DutyWorkTime,WorkDay,OT,NextDay) Values (" &
                    "@DutyID,@Month,@Year,'" & "28" & "'," &
                    "@WT28," & IIf(chkWD28.Checked = True, 1, 0) & "," &
                    "@OT28," & IIf(chkND28.Checked = True, 1, 0) & ") ; "
                Params.Add(New SqlParameter("@WT28", cboWT28.Value))
                Params.Add(New SqlParameter("@OT28", cboOT28.Value))
            End If


            If Not cboWT29.Value = "-1" Then
                Sqlstring = Sqlstring & "INSERT INTO DutySchedule(DutyID,aMonth,aYear,aDay,DutyWorkTime,WorkDay,OT,NextDay) Values (" &
                    "@DutyID,@Month,@Year,'" & "29" & "'," &
                    "@WT29," & IIf(chkWD29.Checked = True, 1, 0) & "," &
                    "@OT29," & IIf(chkND29.Checked = True, 1, 0) & ") ; "
                Params.Add(New SqlParameter("@WT29", cboWT29.Value))
                Params.Add(New SqlParameter("@OT29", cboOT29.Value))
            End If


            If Not cboWT30.Value = "-1" Then
                Sqlstring = Sqlstring & "INSERT INTO DutySchedule(DutyID,aMonth,aYear,aDay,DutyWorkTime,WorkDay,OT,NextDay) Values (" &
                    "@DutyID,@Month,@Year,'" & "30" & "'," &
                    "@WT30," & IIf(chkWD30.Checked = True, 1, 0) & "," &
                    "@OT30," & IIf(chkND30.Checked = True, 1, 0) & ") ; "
                Params.Add(New SqlParameter("@WT30", cboWT30.Value))
                Params.Add(New SqlParameter("@OT30", cboOT30.Value))
            End If


            ' Whether day 31 is inserted depends only on its combo. None of the blocks consult the
            ' selected month, so a day number is written whenever its combo is set.
            If Not cboWT31.Value = "-1" Then
                Sqlstring = Sqlstring & "INSERT INTO DutySchedule(DutyID,aMonth,aYear,aDay,DutyWorkTime,WorkDay,OT,NextDay) Values (" &
                    "@DutyID,@Month,@Year,'" & "31" & "'," &
                    "@WT31," & IIf(chkWD31.Checked = True, 1, 0) & "," &
                    "@OT31," & IIf(chkND31.Checked = True, 1, 0) & ") ; "
                Params.Add(New SqlParameter("@WT31", cboWT31.Value))
                Params.Add(New SqlParameter("@OT31", cboOT31.Value))
            End If

            ' An empty string means no day was selected, so the insert is skipped. The delete
            ' above still commits, so saving with every day at "-1" clears this duty's schedule
            ' for the month.
            If Not Sqlstring = "" Then
                Cmd = New SqlCommand(Sqlstring, Conn, Tran)
                ' @DutyID, @Month and @Year are declared once on this command and referenced by
                ' every INSERT in the batch.
                Cmd.Parameters.AddWithValue("@DutyID", Session("DutyID"))
                Cmd.Parameters.AddWithValue("@Month", Format(cboMonth.Value, "00"))
                Cmd.Parameters.AddWithValue("@Year", cboYear.Text)
                ' With all 31 days set, this adds 62 day parameters to the three shared ones, 65
                ' in total. ExecuteNonQuery then sends the whole batch in one round trip.
                Cmd.Parameters.AddRange(Params.ToArray())
                Cmd.ExecuteNonQuery()
                Cmd.Dispose()
            End If
            ' Committing here makes the delete and all inserts take effect together. Reaching this
            ' line means the batch either succeeded or was empty.
            Tran.Commit()
            ' The error alert uses the same "SetVar" key, and only one of the two paths completes
            ' per click, so the page shows a single message.
            Page.RegisterClientScriptBlock("SetVar", "<script>alert('Record Successfull Updated !');</script>")

        Catch ex As Exception
            ' After a commit or rollback, a transaction's Connection is Nothing. This check
            ' therefore skips Rollback when the failure came after the transaction had completed,
            ' such as an exception thrown while registering the success alert.
            If Tran IsNot Nothing AndAlso Tran.Connection IsNot Nothing Then Tran.Rollback()
            ' Backslashes are doubled first and quotes escaped second, so the backslashes added
            ' for quotes are not doubled again. For example, a message It's bad becomes It\'s bad.
            ' Line breaks become spaces because the text sits inside a single-quoted JavaScript
            ' string on one line.
            Dim ErrText As String = ex.Message.ToString.Replace("\", "\\").Replace("'", "\'").Replace(vbCr, " ").Replace(vbLf, " ")
            ' The escaped text is appended to a fixed prefix inside the alert call.
            Page.RegisterClientScriptBlock("SetVar", "<script>alert('Error occur when updating data ." & ErrText & "');</script>")
        Finally
            ' Runs whether the save succeeded or failed, including when Open itself threw, so the
            ' connection is not left open after the request.
            Conn.Close()
        End Try

    End Sub


End Class
