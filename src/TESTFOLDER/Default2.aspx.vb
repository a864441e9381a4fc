' Runs a progress bar task that sleeps half a second per step, reporting the current time up to 50
' percent and "Half done..." after that, then 100 percent with a done message unless the task is
' stopped first.
Imports System.Threading

Partial Class TESTFOLDER_Default2
    Inherits System.Web.UI.Page

    Protected Sub ProgressBar1_RunTask(ByVal sender As Object, ByVal e As EO.Web.ProgressTaskEventArgs)
        '/////////////// Initialize Progress Bar Here /////////////////////////
        e.UpdateProgress(0, "Running...")
        Dim percentDone As Integer = 0

        While (True)
            ' Checked before each sleep, so a stop is noticed within one step; progress resets to
            ' 0 and the final 100 update is skipped.
            If e.IsStopped Then
                ' The task is stopped. 
                e.UpdateProgress(0)

                ' Exit immediately without updating the progress status.
                Exit Sub
            End If

            '//////////////////////// Progressbar Status  ///////////////////////////
            Thread.Sleep(500)           ' Wait half second...        
            If percentDone > 50 Then
                e.UpdateProgress(percentDone, "Half done...")
            Else
                e.UpdateProgress(percentDone, Format(Now, "dd-MM-yyyy HH:mm:ss"))
            End If
            '////////////////////////////// End /////////////////////////////////

            ' Update the progress.
            '///////////////////////// Increment Progressbar ///////////////////////////
            percentDone += 1

            ' The counter reaches 100 right after the pass that reports 99, ending the loop so
            ' that the final update supplies 100.
            If percentDone > 99 Then
                Exit While
            End If
        End While

        e.UpdateProgress(100, "The task is done!")

    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

End Class
