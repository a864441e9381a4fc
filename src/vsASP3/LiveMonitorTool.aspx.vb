' Polls the newest row of tblTransactionLive and, for new unacknowledged events whose code is
' marked for popup, opens alert, floor-plan and card-user browser windows. On first load
' LoadLastEvent stores the newest event's code, date-time and acknowledgement flag in session, so
' the event already present when the page opens never pops up. Each callback of ASPxCallbackPanel2
' then calls GetLastCode2, which also resolves a floor-plan tag, and compares the result with that
' stored pair. A new event that CheckPopup approves enables TimerPro, and its tick writes the
' window-opening scripts from the session values the callback left. Session keys POPTrCode,
' POPTrDateTime, IsAcknowledged and LastMap carry the state between these steps.
Imports System.Data.SqlClient
Imports System.Configuration
Imports DevExpress.Web.ASPxEditors
Imports DevExpress.XtraReports.Web
Imports DevExpress.Web.ASPxGridView
Imports System.Web.UI.WebControls
Imports System.Web.UI
Imports DevExpress.Web.ASPxClasses
Imports DevExpress.Web.ASPxObjectContainer
Imports DevExpress.Web.ASPxCallbackPanel
Imports DevExpress.Web.ASPxTimer

Partial Public Class LiveMonitorTool
    Inherits System.Web.UI.Page


    Protected Sub TimerPro_Tick(sender As Object, e As EventArgs) Handles TimerPro.Tick
        ' The timer is switched off first, so each enable from the callback produces one round of
        ' windows.
        TimerPro.Enabled = False
        If Session("Username") = "" Then
            ' Without a logged-in user, the label renders a script that closes the browser window,
            ' and no popups open.
            Label1.Text = "<script>window.close();</script>"
        Else
            If chkSound.Checked = True Then
                Response.Write("<script>var mywindowa; mywindowa=window.open('SystemAlert.aspx?J78789=0978','properties3','width=300px,height=360px,toolbar=no,menubar=no,location=no,scrollbars =no');mywindowa.focus();</script>")

            End If
            ' LastMap is the plan tag that GetLastCode2 resolved for the newest event. When it is
            ' empty the floor plan opens without an emap argument. The window name is always
            ' properties2, so the browser reloads one window rather than stacking new ones.
            If Session("LastMap").ToString <> "" Then
                Response.Write("<script>var mywindow; mywindow=window.open('FloorPlanOnline.aspx?emap=" & Session("LastMap").ToString & "','properties2');mywindow.focus();</script>")
            Else
                Response.Write("<script>var mywindow; mywindow=window.open('FloorPlanOnline.aspx','properties2');mywindow.focus();</script>")
            End If

            Dim sql As String
            ' Only these transaction codes also open the card user window. For any other code the
            ' tick ends after the floor plan.
            Select Case Session("POPTrCode").ToString
                Case "C!", "CI", "CO", "C1", "C2", "C3", "CJ", "Cm", "Cn", "24"
                    ' This is the same newest-row query that GetLastCode2 runs, but with all the
                    ' detail columns. It is stored in session under TGSQL2, not run here.
                    sql = "SELECT TOP 1 ID, TrDate, TrTime,TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, [Transaction], TrCode, TrController, TrName, IsAlarm, IsAcknowledged, Type, TrCamTag, TransacReason,TrCurrentPtr, TrFilename, TrPlateNo FROM tblTransactionLive  ORDER BY ID DESC"
                    Session("TGSQL2") = sql
                    Response.Write("<script>var mywindow; mywindow=window.open('Group/CardUserInfo.aspx?J78789=0978','properties','width=300px,height=360px,toolbar=no,menubar=no,location=no,scrollbars =no');mywindow.focus();</script>")

            End Select
        End If
        TimerPro.Enabled = False
    End Sub

    Protected Sub ASPxCallbackPanel2_Callback(source As Object, e As DevExpress.Web.ASPxClasses.CallbackEventArgsBase) Handles ASPxCallbackPanel2.Callback
        Dim CheckDuplicate As Boolean = False
        Dim TrCode As String = ""
        Dim TrDateTime As String = ""
        Dim IsAcknowledged = ""
        Dim LastMapName As String = ""
        ' If no row exists or the query fails, the outputs keep their empty defaults.
        ' IsAcknowledged is then not "N", so the only change below is LastMap being cleared.
        GetLastCode2(TrCode, TrDateTime, IsAcknowledged, LastMapName)
        Session("LastMap") = LastMapName
        If IsAcknowledged = "N" Then
            ' This runs before the duplicate check, so a missing user arms the timer (which closes
            ' the window) even for an event already seen.
            If Session("Username") Is Nothing Or Session("Username") = "" Then
                TimerPro.Enabled = True
            End If

            ' This check needs LoadLastEvent to have set both keys. The ID is not compared, so two
            ' rows with the same code and the same date-time text count as one event. For example,
            ' a second CO row stamped with the identical date and time is skipped.
            If Session("POPTrCode").ToString = TrCode And Session("POPTrDateTime").ToString = TrDateTime Then
                Exit Sub
            End If
            ' Both branches record the event as seen, so an event not marked for popup is not
            ' reconsidered on later callbacks. Only the popup branch arms the timer.
            If CheckPopup(TrCode) = True Then
                Session("POPTrCode") = TrCode
                Session("POPTrDateTime") = TrDateTime
                Session("IsAcknowledged") = IsAcknowledged
                TimerPro.Enabled = True
                ' Disabling the panel stops it from processing further callbacks, so the session
                ' values stay as set while the popup round is pending.
                ASPxCallbackPanel2.Enabled = False
            Else
                Session("POPTrCode") = TrCode
                Session("POPTrDateTime") = TrDateTime
                Session("IsAcknowledged") = IsAcknowledged
            End If
        Else

        End If
    End Sub
    ''' <summary>
    ''' Reads only the code, date-time and acknowledgement of the newest row. It returns them
    ''' through ByRef arguments instead of writing session, and leaves them untouched on an empty
    ''' table or an error.
    ''' </summary>
    Public Sub GetLastCode(ByRef TrCode As String, ByRef TrDateTime As String, ByRef IsAcknowledged As String)
        Dim Conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Try
            Conn.Open()
            Dim sql As String = "SELECT TOP 1 ID, TrDate+' '+TrTime as TrDateTime,TrCode ,IsAcknowledged FROM tblTransactionLive ORDER BY ID DESC"
            Dim cmd As New SqlCommand(sql, Conn)
            Dim RdrUsr As SqlDataReader = cmd.ExecuteReader

            If RdrUsr.Read Then
                TrCode = RdrUsr("TrCode").ToString
                IsAcknowledged = RdrUsr("IsAcknowledged").ToString
                TrDateTime = RdrUsr("TrDateTime").ToString
            End If
            RdrUsr.Close()

        Catch ex As Exception

        Finally
            Conn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Besides the newest row's fields, this finds the floor plan the row belongs to. It tries
    ''' ZonePlan, OutputPlan, InputPlan and then FloorPlan, stopping at the first non-empty PlanTag.
    ''' Errors are swallowed, so callers get whatever had been assigned before the failure.
    ''' </summary>
    Public Sub GetLastCode2(ByRef TrCode As String, ByRef TrDateTime As String, ByRef IsAcknowledged As String, ByRef LastMapName As String)
        Dim Conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim LastAssignController As String = ""
        Dim LastAssignPointNo As String = ""
        Dim LastTriggerName As String = ""

        Try
            Conn.Open()
            Dim sql As String = "SELECT TOP 1 ID, TrDate+' '+TrTime as TrDateTime,TrCode ,IsAcknowledged,CardNo,TrController,TrName FROM tblTransactionLive ORDER BY ID DESC"
            Dim cmd As New SqlCommand(sql, Conn)
            Dim RdrUsr As SqlDataReader = cmd.ExecuteReader

            If RdrUsr.Read Then
                ' A DBNull controller or card number reads as an empty string.
                LastAssignController = RdrUsr("TrController").ToString
                LastAssignPointNo = RdrUsr("CardNo").ToString
                LastTriggerName = RdrUsr("TrName").ToString
                TrCode = RdrUsr("TrCode").ToString
                IsAcknowledged = RdrUsr("IsAcknowledged").ToString
                TrDateTime = RdrUsr("TrDateTime").ToString
            End If
            RdrUsr.Close()
            ' When the newest row has no controller, no lookup runs and LastMapName stays empty.
            If LastAssignController <> "" Then
                sql = "SELECT * from ZonePlan where Controller =@Controller AND PointNo=@PointNo"
                cmd = New SqlCommand(sql, Conn)
                cmd.Parameters.AddWithValue("@Controller", LastAssignController)
                ' Val keeps only the leading number, so "0012" becomes "12", "7B" becomes "7", and
                ' an empty or non-numeric card number becomes "0".
                cmd.Parameters.AddWithValue("@PointNo", CStr(Val(LastAssignPointNo)))
                RdrUsr = cmd.ExecuteReader

                If RdrUsr.Read Then
                    LastMapName = RdrUsr("PlanTag").ToString
                End If
                RdrUsr.Close()

                If LastMapName = "" Then
                    ' The output and input plans must also match the point's name; only ZonePlan
                    ' matches on controller and point number alone.
                    sql = "SELECT * from OutputPlan where Controller =@Controller AND PointNo=@PointNo AND OutputName=@TriggerName"
                    cmd = New SqlCommand(sql, Conn)
                    cmd.Parameters.AddWithValue("@Controller", LastAssignController)
                    cmd.Parameters.AddWithValue("@PointNo", CStr(Val(LastAssignPointNo)))
                    cmd.Parameters.AddWithValue("@TriggerName", LastTriggerName)
                    RdrUsr = cmd.ExecuteReader

                    If RdrUsr.Read Then
                        LastMapName = RdrUsr("PlanTag").ToString
                    End If
                    RdrUsr.Close()
                End If
                If LastMapName = "" Then
                    sql = "SELECT * from InputPlan where Controller =@Controller AND PointNo=@PointNo AND InputName=@TriggerName"
                    cmd = New SqlCommand(sql, Conn)
                    cmd.Parameters.AddWithValue("@Controller", LastAssignController)
                    cmd.Parameters.AddWithValue("@PointNo", CStr(Val(LastAssignPointNo)))
                    cmd.Parameters.AddWithValue("@TriggerName", LastTriggerName)
                    RdrUsr = cmd.ExecuteReader

                    If RdrUsr.Read Then
                        LastMapName = RdrUsr("PlanTag").ToString
                    End If
                    RdrUsr.Close()
                End If
                If LastMapName = "" Then
                    ' The last resort matches the controller alone against TagName. This gives the
                    ' controller's own plan when no point-level entry exists.
                    sql = "SELECT * from FloorPlan where TagName =@Controller"
                    cmd = New SqlCommand(sql, Conn)
                    cmd.Parameters.AddWithValue("@Controller", LastAssignController)
                    RdrUsr = cmd.ExecuteReader

                    If RdrUsr.Read Then
                        LastMapName = RdrUsr("PlanTag").ToString
                    End If
                    RdrUsr.Close()
                End If

            End If


        Catch ex As Exception

        Finally
            Conn.Close()
        End Try
    End Sub
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Seeding only on the first request makes the event that is newest when the page opens
        ' count as already seen.
        If Page.IsPostBack = False Then

            LoadLastEvent()
        End If
    End Sub
    Public Sub LoadLastEvent()

        Dim TrCode As String = ""
        Dim IsAcknowledged = ""
        Dim TrDateTime As String = ""

        Dim Conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Try
            Conn.Open()

            Dim sql As String = "SELECT TOP 1 ID, TrDate+' '+TrTime as TrDateTime,TrCode ,IsAcknowledged FROM tblTransactionLive ORDER BY ID DESC"
            Dim cmd As New SqlCommand(sql, Conn)
            Dim RdrUsr As SqlDataReader = cmd.ExecuteReader

            If RdrUsr.Read Then
                TrCode = RdrUsr("TrCode").ToString
                IsAcknowledged = RdrUsr("IsAcknowledged").ToString
                TrDateTime = RdrUsr("TrDateTime").ToString
            End If
            RdrUsr.Close()
            Session("POPTrCode") = TrCode
            Session("POPTrDateTime") = TrDateTime
            Session("IsAcknowledged") = IsAcknowledged
            ' LastMap is cleared so it holds a value for the tick's ToString before any callback
            ' sets it.
            Session("LastMap") = ""
        Catch ex As Exception

        Finally
            Conn.Close()
        End Try
    End Sub
    Public Function CheckPopup(ByVal TrCode As String) As Boolean
        Dim isPopup As Boolean = False
        Dim Conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim sql As String = ""
        Try
            Conn.Open()


            sql = "Select TrCode_03 from TrCode Where Code=@Code"
            Dim cmd As New SqlCommand(sql, Conn)
            cmd.Parameters.AddWithValue("@Code", TrCode)
            Dim RdrTrCode As SqlDataReader = cmd.ExecuteReader
            If RdrTrCode.Read Then

                ' Only the exact text "True" enables the popup. An empty value, any other text, a
                ' missing code row or a query error all give False. If the column is a bit, a set
                ' bit converts to "True" and qualifies.
                If RdrTrCode(0).ToString = "" Then
                    isPopup = False

                ElseIf RdrTrCode(0).ToString = "True" Then
                    isPopup = True
                Else
                    isPopup = False
                End If

            End If
            RdrTrCode.Close()

            ' Returning inside Try still runs Finally, so the connection is closed on both the
            ' normal path and the error path.
            Return isPopup

        Catch ex As Exception
            Return False
        Finally
            Conn.Close()
        End Try

    End Function

End Class
