' Runs a progress bar task whose RunTask handler reports a percentage and message each half second
' until it reaches 100 or the client stops it, while Page_Load sets the EO.Web runtime debug
' level.
Imports System.Threading

Partial Class TESTFOLDER_Default
    Inherits System.Web.UI.Page

    Protected Sub ProgressBar1_RunTask(ByVal sender As Object, ByVal e As EO.Web.ProgressTaskEventArgs)
        '/////////////// Initialize Progress Bar Here /////////////////////////
        e.UpdateProgress(0, "Running...")
        Dim percentDone As Integer = 0

        ' Each pass sleeps 500 ms and advances one percent, so an uninterrupted run takes about
        ' 100 passes, roughly 50 seconds.
        While (True)
            If e.IsStopped Then
                ' The task is stopped. 
                e.UpdateProgress(0)

                ' Exit immediately without updating the progress status.
                Return
            End If

            '//////////////////////// Progressbar Status  ///////////////////////////
            Thread.Sleep(500)           ' Wait half second...        
            ' The timestamp is shown for 0 through 50 percent; from 51 on the message becomes
            ' "Half done...".
            If percentDone > 50 Then
                e.UpdateProgress(percentDone, "Half done...")
            Else
                e.UpdateProgress(percentDone, Format(Now, "dd-MM-yyyy HH:mm:ss"))
            End If
            '////////////////////////////// End /////////////////////////////////

            ' Update the progress.
            '///////////////////////// Increment Progressbar ///////////////////////////
            percentDone += 1

            If percentDone > 99 Then
                Exit While
            End If
        End While

        e.UpdateProgress(100, "The task is done!")

    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' DebugLevel is set on the runtime rather than on this page, so the write is made while
        ' holding the application lock.
        Application.Lock()
        EO.Web.Runtime.DebugLevel = 1
        Application.UnLock()
    End Sub

End Class
