' Turns minute counts from the report's data into hours:minutes text, both for each row's short
' time and for the group footer's short, work and overtime sums, each of which is formatted once
' and written to two labels.
Imports System.Drawing.Printing
Imports DevExpress.XtraReports.UI

Partial Public Class MonthlyTimeAttendanceReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    Function ConvertMinToHour(ByVal aMin As Long) As String

        ' Minutes beyond a day roll over into Days, so 1500 minutes becomes 1 day, 1 hour, 0
        ' minutes.
        Dim spanTime As New TimeSpan(0, aMin, 0)

        If spanTime.Days >= 1 Then
            ' Folds the days back into hours so totals can exceed 24; 1500 minutes gives 25:00,
            ' since "00" pads but never truncates.
            Dim hour As Long = (spanTime.Days * 24) + spanTime.Hours
            Return Format(hour, "00") & ":" & Format(spanTime.Minutes, "00")
        Else
            Return Format(spanTime.Hours, "00") & ":" & Format(spanTime.Minutes, "00")
        End If


    End Function

    Private Sub GroupFooter1_BeforePrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles GroupFooter1.BeforePrint
        ' Val reads the leading number of the summary result and gives 0 when there is none, so an
        ' empty group shows 00:00.
        Dim sMin As String = ConvertMinToHour(Val(xrTableCell19.Summary.GetResult()))
        SumShort.Text = sMin
        SumShort2.Text = sMin

        Dim sMinW As String = ConvertMinToHour(Val(xrTableCell38.Summary.GetResult()))
        SumWork.Text = sMinW
        SumWork2.Text = sMinW

        Dim sMinO As String = ConvertMinToHour(Val(xrTableCell47.Summary.GetResult()))
        SumOT.Text = sMinO
        SumOT2.Text = sMinO
    End Sub

    Private Sub dfShort_BeforePrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles dfShort.BeforePrint
        Dim cell As XRTableCell
        cell = CType(sender, XRTableCell)
        Try

            ' Any exception here is swallowed, leaving the cell's previous text.
            cell.Text = ConvertMinToHour(Val(Me.GetCurrentColumnValue("ShortMin")))
        Catch ex As Exception

        End Try
    End Sub

End Class
