' ResetField prepares a month's worth of day rows for the year chosen in cboYear and the month
' chosen in cboMonth. It first writes each day's number and weekday name into its label. It then
' shows or hides rows 28 through 31 to match the month's length. Finally it clears each of the 31
' rows' two dropdowns and two checkboxes, hidden rows included. Anything put into these row
' controls before the call is lost, so values for the month must be loaded after ResetField
' returns.
Imports System.Web.UI

Partial Public Class ShiftOrganizerEdit
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Reads the year from cboYear.Text and the month from cboMonth.Value at every use and converts
    ''' them implicitly to integers. Both must hold numeric text, with the month from 1 to 12.
    ''' Otherwise the first DaysInMonth call throws, and no label or row has been changed yet.
    ''' </summary>
    Public Sub ResetField()
        Dim sdate As String = cboYear.Text & "/" & cboMonth.Value & "/" & "01"

        ' The loop runs only up to the real length of the chosen month, so only lblDay1 through
        ' lblDayN get new text. In a 30-day month lblDay31 keeps the text from an earlier call,
        ' but the visibility block below hides that row.
        For i As Integer = 1 To DateTime.DaysInMonth(cboYear.Text, cboMonth.Value)
            Dim unitDate As Date


            ' Each day has its own named label field rather than an array entry, so the loop index
            ' is mapped to its label one case at a time. All 31 branches build the date the same
            ' way and differ only in which label they write.
            Select Case i
                Case 1
                    ' Builds the full date for day i from the chosen year, the month padded to two
                    ' digits and the day padded to two digits. Format can then turn the date into
                    ' a weekday name. Because i never exceeds DaysInMonth, the day part is always
                    ' a real day of that month.
                    unitDate = CDate("#" & cboYear.Text & "/" & Format(cboMonth.Value, "00") & "/" & Format(i, "00") & "#")

                    ' The label gets a leading space, the two-digit day, then the full weekday
                    ' name in parentheses. For i = 5 that is " 05 (" plus the weekday name plus
                    ' ")". The "dddd" pattern gives the weekday in the server's current culture,
                    ' so the language of the name follows that culture.
                    lblDay1.Text = " " + Format(i, "00") + " (" + Format(unitDate, "dddd") + ")"
                Case 2
                    unitDate = CDate("#" & cboYear.Text & "/" & Format(cboMonth.Value, "00") & "/" & Format(i, "00") & "#")

                    lblDay2.Text = " " + Format(i, "00") + " (" + Format(unitDate, "dddd") + ")"
                Case 3
                    unitDate = CDate("#" & cboYear.Text & "/" & Format(cboMonth.Value, "00") & "/" & Format(i, "00") & "#")

                    lblDay3.Text = " " + Format(i, "00") + " (" + Format(unitDate, "dddd") + ")"
                Case 4
                    unitDate = CDate("#" & cboYear.Text & "/" & Format(cboMonth.Value, "00") & "/" & Format(i, "00") & "#")

                    lblDay4.Text = " " + Format(i, "00") + " (" + Format(unitDate, "dddd") + ")"
                Case 5
                    unitDate = CDate("#" & cboYear.Text & "/" & Format(cboMonth.Value, "00") & "/" & Format(i, "00") & "#")

                    lblDay5.Text = " " + Format(i, "00") + " (" + Format(unitDate, "dddd") + ")"
                Case 6
                    unitDate = CDate("#" & cboYear.Text & "/" & Format(cboMonth.Value, "00") & "/" & Format(i, "00") & "#")

                    lblDay6.Text = " " + Format(i, "00") + " (" + Format(unitDate, "dddd") + ")"
                Case 7
                    unitDate = CDate("#" & cboYear.Text & "/" & Format(cboMonth.Value, "00") & "/" & Format(i, "00") & "#")

                    lblDay7.Text = " " + Format(i, "00") + " (" + Format(unitDate, "dddd") + ")"
                Case 8
                    unitDate = CDate("#" & cboYear.Text & "/" & Format(cboMonth.Value, "00") & "/" & Format(i, "00") & "#")

                    lblDay8.Text = " " + Format(i, "00") + " (" + Format(unitDate, "dddd") + ")"
                Case 9
                    unitDate = CDate("#" & cboYear.Text & "/" & Format(cboMonth.Value, "00") & "/" & Format(i, "00") & "#")

                    lblDay9.Text = " " + Format(i, "00") + " (" + Format(unitDate, "dddd") + ")"
                Case 10
                    unitDate = CDate("#" & cboYear.Text & "/" & Format(cboMonth.Value, "00") & "/" & Format(i, "00") & "#")

                    lblDay10.Text = " " + Format(i, "00") + " (" + Format(unitDate, "dddd") + ")"
                Case 11
                    unitDate = CDate("#" & cboYear.Text & "/" & Format(cboMonth.Value, "00") & "/" & Format(i, "00") & "#")

                    lblDay11.Text = " " + Format(i, "00") + " (" + Format(unitDate, "dddd") + ")"
                Case 12
                    unitDate = CDate("#" & cboYear.Text & "/" & Format(cboMonth.Value, "00") & "/" & Format(i, "00") & "#")

                    lblDay12.Text = " " + Format(i, "00") + " (" + Format(unitDate, "dddd") + ")"
                Case 13
                    unitDate = CDate("#" & cboYear.Text & "/" & Format(cboMonth.Value, "00") & "/" & Format(i, "00") & "#")

                    lblDay13.Text = " " + Format(i, "00") + " (" + Format(unitDate, "dddd") + ")"
                Case 14
                    unitDate = CDate("#" & cboYear.Text & "/" & Format(cboMonth.Value, "00") & "/" & Format(i, "00") & "#")

                    lblDay14.Text = " " + Format(i, "00") + " (" + Format(unitDate, "dddd") + ")"
                Case 15
                    unitDate = CDate("#" & cboYear.Text & "/" & Format(cboMonth.Value, "00") & "/" & Format(i, "00") & "#")

                    lblDay15.Text = " " + Format(i, "00") + " (" + Format(unitDate, "dddd") + ")"
                Case 16
                    unitDate = CDate("#" & cboYear.Text & "/" & Format(cboMonth.Value, "00") & "/" & Format(i, "00") & "#")

                    lblDay16.Text = " " + Format(i, "00") + " (" + Format(unitDate, "dddd") + ")"
                Case 17
                    unitDate = CDate("#" & cboYear.Text & "/" & Format(cboMonth.Value, "00") & "/" & Format(i, "00") & "#")

                    lblDay17.Text = " " + Format(i, "00") + " (" + Format(unitDate, "dddd") + ")"
                Case 18
                    unitDate = CDate("#" & cboYear.Text & "/" & Format(cboMonth.Value, "00") & "/" & Format(i, "00") & "#")

                    lblDay18.Text = " " + Format(i, "00") + " (" + Format(unitDate, "dddd") + ")"
                Case 19
                    unitDate = CDate("#" & cboYear.Text & "/" & Format(cboMonth.Value, "00") & "/" & Format(i, "00") & "#")

                    lblDay19.Text = " " + Format(i, "00") + " (" + Format(unitDate, "dddd") + ")"
                Case 20
                    unitDate = CDate("#" & cboYear.Text & "/" & Format(cboMonth.Value, "00") & "/" & Format(i, "00") & "#")

                    lblDay20.Text = " " + Format(i, "00") + " (" + Format(unitDate, "dddd") + ")"
                Case 21
                    unitDate = CDate("#" & cboYear.Text & "/" & Format(cboMonth.Value, "00") & "/" & Format(i, "00") & "#")

                    lblDay21.Text = " " + Format(i, "00") + " (" + Format(unitDate, "dddd") + ")"
                Case 22
                    unitDate = CDate("#" & cboYear.Text & "/" & Format(cboMonth.Value, "00") & "/" & Format(i, "00") & "#")

                    lblDay22.Text = " " + Format(i, "00") + " (" + Format(unitDate, "dddd") + ")"
                Case 23
                    unitDate = CDate("#" & cboYear.Text & "/" & Format(cboMonth.Value, "00") & "/" & Format(i, "00") & "#")

                    lblDay23.Text = " " + Format(i, "00") + " (" + Format(unitDate, "dddd") + ")"
                Case 24
                    unitDate = CDate("#" & cboYear.Text & "/" & Format(cboMonth.Value, "00") & "/" & Format(i, "00") & "#")

                    lblDay24.Text = " " + Format(i, "00") + " (" + Format(unitDate, "dddd") + ")"
                Case 25
                    unitDate = CDate("#" & cboYear.Text & "/" & Format(cboMonth.Value, "00") & "/" & Format(i, "00") & "#")

                    lblDay25.Text = " " + Format(i, "00") + " (" + Format(unitDate, "dddd") + ")"
                Case 26
                    unitDate = CDate("#" & cboYear.Text & "/" & Format(cboMonth.Value, "00") & "/" & Format(i, "00") & "#")

                    lblDay26.Text = " " + Format(i, "00") + " (" + Format(unitDate, "dddd") + ")"
                Case 27
                    unitDate = CDate("#" & cboYear.Text & "/" & Format(cboMonth.Value, "00") & "/" & Format(i, "00") & "#")

                    lblDay27.Text = " " + Format(i, "00") + " (" + Format(unitDate, "dddd") + ")"
                Case 28
                    unitDate = CDate("#" & cboYear.Text & "/" & Format(cboMonth.Value, "00") & "/" & Format(i, "00") & "#")

                    lblDay28.Text = " " + Format(i, "00") + " (" + Format(unitDate, "dddd") + ")"
                Case 29
                    unitDate = CDate("#" & cboYear.Text & "/" & Format(cboMonth.Value, "00") & "/" & Format(i, "00") & "#")

                    lblDay29.Text = " " + Format(i, "00") + " (" + Format(unitDate, "dddd") + ")"
                Case 30
                    unitDate = CDate("#" & cboYear.Text & "/" & Format(cboMonth.Value, "00") & "/" & Format(i, "00") & "#")

                    lblDay30.Text = " " + Format(i, "00") + " (" + Format(unitDate, "dddd") + ")"
                ' This case runs only in 31-day months; in shorter months the loop stops before
                ' reaching it.
                Case 31
                    unitDate = CDate("#" & cboYear.Text & "/" & Format(cboMonth.Value, "00") & "/" & Format(i, "00") & "#")

                    ' Same pattern as the other days. This is the only place lblDay31 gets its
                    ' text, so in a 31-day month it shows the last day with its weekday.
                    lblDay31.Text = " " + Format(i, "00") + " (" + Format(unitDate, "dddd") + ")"
            End Select

        Next

        ' Each of these four blocks controls one day row: its label, its two dropdowns and its two
        ' checkboxes. A row is shown only when the month has at least that many days. Both
        ' branches set Visible, because a row hidden for a short month has to come back when a
        ' longer month is picked later. Example: a 30-day month gives 30 < 31, so row 31 is hidden
        ' and row 30 stays shown.
        If DateTime.DaysInMonth(cboYear.Text, cboMonth.Value) < 31 Then
            lblDay31.Visible = False

            cboWT31.Visible = False
            cboOT31.Visible = False

            chkWD31.Visible = False
            chkND31.Visible = False

        Else
            lblDay31.Visible = True

            cboWT31.Visible = True
            cboOT31.Visible = True

            chkWD31.Visible = True
            chkND31.Visible = True

        End If

        ' Row 30 is hidden only for February. With 28 or 29 days the test is true, while 30- and
        ' 31-day months take the Else branch and show the row.
        If DateTime.DaysInMonth(cboYear.Text, cboMonth.Value) < 30 Then
            lblDay30.Visible = False

            cboWT30.Visible = False
            cboOT30.Visible = False

            chkWD30.Visible = False
            chkND30.Visible = False
        Else
            lblDay30.Visible = True

            cboWT30.Visible = True
            cboOT30.Visible = True

            chkWD30.Visible = True
            chkND30.Visible = True

        End If

        ' Row 29 is hidden only in a 28-day February. A 29-day February gives 29 < 29 false, so
        ' row 29 appears, while rows 30 and 31 stay hidden from the blocks above.
        If DateTime.DaysInMonth(cboYear.Text, cboMonth.Value) < 29 Then
            lblDay29.Visible = False

            cboWT29.Visible = False
            cboOT29.Visible = False

            chkWD29.Visible = False
            chkND29.Visible = False
        Else
            lblDay29.Visible = True

            cboWT29.Visible = True
            cboOT29.Visible = True

            chkWD29.Visible = True
            chkND29.Visible = True

        End If

        ' Row 28 follows the same rule as the rows above. It is hidden only when the month has
        ' fewer than 28 days.
        If DateTime.DaysInMonth(cboYear.Text, cboMonth.Value) < 28 Then
            lblDay28.Visible = False

            cboWT28.Visible = False
            cboOT28.Visible = False

            chkWD28.Visible = False
            chkND28.Visible = False
        Else
            lblDay28.Visible = True

            cboWT28.Visible = True
            cboOT28.Visible = True

            chkWD28.Visible = True
            chkND28.Visible = True

        End If


        ' Puts each day's first dropdown back to its first entry. All 31 are reset, including rows
        ' just hidden, so a hidden day keeps no leftover choice from the previous month. If that
        ' hidden row is shown again later, it starts blank.
        cboWT1.SelectedIndex = 0
        cboWT2.SelectedIndex = 0
        cboWT3.SelectedIndex = 0
        cboWT4.SelectedIndex = 0
        cboWT5.SelectedIndex = 0
        cboWT6.SelectedIndex = 0
        cboWT7.SelectedIndex = 0
        cboWT8.SelectedIndex = 0
        cboWT9.SelectedIndex = 0
        cboWT10.SelectedIndex = 0
        cboWT11.SelectedIndex = 0
        cboWT12.SelectedIndex = 0
        cboWT13.SelectedIndex = 0
        cboWT14.SelectedIndex = 0
        cboWT15.SelectedIndex = 0
        cboWT16.SelectedIndex = 0
        cboWT17.SelectedIndex = 0
        cboWT18.SelectedIndex = 0
        cboWT19.SelectedIndex = 0
        cboWT20.SelectedIndex = 0
        cboWT21.SelectedIndex = 0
        cboWT22.SelectedIndex = 0
        cboWT23.SelectedIndex = 0
        cboWT24.SelectedIndex = 0
        cboWT25.SelectedIndex = 0
        cboWT26.SelectedIndex = 0
        cboWT27.SelectedIndex = 0
        cboWT28.SelectedIndex = 0
        cboWT29.SelectedIndex = 0
        cboWT30.SelectedIndex = 0
        cboWT31.SelectedIndex = 0

        ' The second dropdown of each day row is reset the same way, to index 0, for all 31 days.
        ' This is independent of the month length worked out above.
        cboOT1.SelectedIndex = 0
        cboOT2.SelectedIndex = 0
        cboOT3.SelectedIndex = 0
        cboOT4.SelectedIndex = 0
        cboOT5.SelectedIndex = 0
        cboOT6.SelectedIndex = 0
        cboOT7.SelectedIndex = 0
        cboOT8.SelectedIndex = 0
        cboOT9.SelectedIndex = 0
        cboOT10.SelectedIndex = 0
        cboOT11.SelectedIndex = 0
        cboOT12.SelectedIndex = 0
        cboOT13.SelectedIndex = 0
        cboOT14.SelectedIndex = 0
        cboOT15.SelectedIndex = 0
        cboOT16.SelectedIndex = 0
        cboOT17.SelectedIndex = 0
        cboOT18.SelectedIndex = 0
        cboOT19.SelectedIndex = 0
        cboOT20.SelectedIndex = 0
        cboOT21.SelectedIndex = 0
        cboOT22.SelectedIndex = 0
        cboOT23.SelectedIndex = 0
        cboOT24.SelectedIndex = 0
        cboOT25.SelectedIndex = 0
        cboOT26.SelectedIndex = 0
        cboOT27.SelectedIndex = 0
        cboOT28.SelectedIndex = 0
        cboOT29.SelectedIndex = 0
        cboOT30.SelectedIndex = 0
        cboOT31.SelectedIndex = 0

        ' Clears the first checkbox of every day row, so no day starts the month marked from an
        ' earlier selection.
        chkWD1.Checked = False
        chkWD2.Checked = False
        chkWD3.Checked = False
        chkWD4.Checked = False
        chkWD5.Checked = False
        chkWD6.Checked = False
        chkWD7.Checked = False
        chkWD8.Checked = False
        chkWD9.Checked = False
        chkWD10.Checked = False
        chkWD11.Checked = False
        chkWD12.Checked = False
        chkWD13.Checked = False
        chkWD14.Checked = False
        chkWD15.Checked = False
        chkWD16.Checked = False
        chkWD17.Checked = False
        chkWD18.Checked = False
        chkWD19.Checked = False
        chkWD20.Checked = False
        chkWD21.Checked = False
        chkWD22.Checked = False
        chkWD23.Checked = False
        chkWD24.Checked = False
        chkWD25.Checked = False
        chkWD26.Checked = False
        chkWD27.Checked = False
        chkWD28.Checked = False
        chkWD29.Checked = False
        chkWD30.Checked = False
        chkWD31.Checked = False

        ' Clears the second checkbox of every day row, the last reset step. After this, every
        ' row's four input controls are in their starting state, whatever was shown before.
        chkND1.Checked = False
        chkND2.Checked = False
        chkND3.Checked = False
        chkND4.Checked = False
        chkND5.Checked = False
        chkND6.Checked = False
        chkND7.Checked = False
        chkND8.Checked = False
        chkND9.Checked = False
        chkND10.Checked = False
        chkND11.Checked = False
        chkND12.Checked = False
        chkND13.Checked = False
        chkND14.Checked = False
        chkND15.Checked = False
        chkND16.Checked = False
        chkND17.Checked = False
        chkND18.Checked = False
        chkND19.Checked = False
        chkND20.Checked = False
        chkND21.Checked = False
        chkND22.Checked = False
        chkND23.Checked = False
        chkND24.Checked = False
        chkND25.Checked = False
        chkND26.Checked = False
        chkND27.Checked = False
        chkND28.Checked = False
        chkND29.Checked = False
        chkND30.Checked = False
        chkND31.Checked = False
    End Sub

End Class
