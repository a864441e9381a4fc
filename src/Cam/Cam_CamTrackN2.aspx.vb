' Checks, on each panel callback, whether the card number stored in session has a newer
' transaction, and redirects the browser when it does. The callback compares the latest row's
' date-time with the one remembered in session. On a change it stores the new value and enables
' the timer. The timer's tick then writes a script that sends the page to CardTrack.aspx.
Imports System.Data.SqlClient

Partial Public Class Cam_CamTrackN2
    Inherits System.Web.UI.Page

    Protected Sub ASPxCallbackPanel1_Callback(source As Object, e As DevExpress.Web.ASPxClasses.CallbackEventArgsBase) Handles ASPxCallbackPanel1.Callback


        Dim tconn As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))

        Dim TrDateTime As String = ""
        Dim TrdateTimeLast As String = ""
        Dim str1 As String

        str1 = ""


        Try

        tconn.Open()

        Dim Tmcmd As SqlCommand
        Dim TmReader As SqlDataReader


        ' Sorting by ID in descending order with TOP 1 returns only the row with the highest ID.
        ' TrDate and TrTime are joined with a space to form TrDateTime.
        str1 = "SELECT TOP 1 ID, TrDate, TrTime,TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, [Transaction], TrCode, TrController, TrName, IsAlarm, IsAcknowledged, Type, TrCamTag, TransacReason,TrCurrentPtr, TrFilename, TrPlateNo FROM tblTransaction Where CardNo=@CardNo ORDER BY ID DESC"

        Tmcmd = New SqlCommand(str1, tconn)
        ' Appending "" turns a missing session entry into an empty string, so the parameter is never
        ' null.
        Tmcmd.Parameters.AddWithValue("@CardNo", Session("ctcardno") & "")

        TmReader = Tmcmd.ExecuteReader


        ' When no row matches, TrDateTime stays empty, so a change is seen only if a non-empty
        ' value was stored before.
        If TmReader.Read() Then

            TrDateTime = TmReader("TrDateTime").ToString

        End If

        TmReader.Close()

        ' A missing LastDateTime entry reads as an empty string.
        TrdateTimeLast = Convert.ToString(Session("LastDateTime"))

        If TrDateTime <> TrdateTimeLast Then

            Session("LastDateTime") = TrDateTime

            timer.Enabled = True

        End If

        Finally
            ' The Finally block releases the connection even when the query throws.
            tconn.Close()
            tconn.Dispose()
        End Try


    End Sub


    Protected Sub timer_Tick(sender As Object, e As EventArgs) Handles timer.Tick
        timer.Enabled = False

        Dim script As String
        script = "<script>"
        script += "window.location = 'CardTrack.aspx';"
        script += "</script>"
        Response.Write(script)


        timer.Enabled = False

    End Sub
End Class
