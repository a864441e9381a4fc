' Pushes I/O output settings from the DownloadStatus page to each controller listed in the session
' table "DController", either as per-point output parameters read from tblIOOutput or as an
' internal output control command that sets every status bit on or off. All three methods follow
' the same path: create the FalcoCommandClient COM object, loop over the controller rows, and
' probe each one with FalcoGetDateTime before sending anything. Each controller then gets one
' Log/Status row in a new table, and that table is stored in Session("DResult") once the loop
' finishes. Before each controller the page's progress member is set, and the COM client is
' released in a Finally block.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports TorteRix
Imports System.Configuration
Imports DevExpress.Web.ASPxGridView
Imports DevExpress.Web.ASPxGridView.Export
Imports DevExpress.XtraPrinting
Partial Public Class DownloadStatus
    Inherits System.Web.UI.Page
#Region ""
    ''' <summary>
    ''' For each reachable controller, reads every tblIOOutput row with that controller's TagName
    ''' and sends each one as an output parameter, so the controller's single result row reports
    ''' failure if any one of those sends failed.
    ''' </summary>
    Protected Sub DownloadIOOutputConfig()
        ' All three methods build a Log/Status table with the same schema, so whatever reads
        ' Session("DResult") can show the result of any of them.
        Dim dt As New DataTable("DResult")
        dt.Columns.Add("Log", GetType(String))
        dt.Columns.Add("Status", GetType(String))
        Dim client As FalcoCommandClient
        client = New TorteRix.FalcoCommandClientClass()

        Dim ret As Integer = 0
        Dim bSuccess As Boolean = False
        Dim sErrMessage As String = ""
        Dim thisRow As DataRow
        ' Precondition: the session must hold a DataTable whose rows carry IP, TagName and DOORID
        ' columns, and Session("Username") is read later for the audit trail.
        Dim dTblConfig As DataTable = CType(Session("DController"), DataTable)
        Try
        For intIndex As Integer = 0 To dTblConfig.Rows.Count - 1
            Dim sIP As String = dTblConfig.Rows(intIndex).Item("IP")
            Dim points As String = dTblConfig.Rows(intIndex).Item("TagName")
            Try
                ' The progress text is set before the controller is contacted, and the empty Catch
                ' keeps a missing resource entry or a failed conversion from stopping the
                ' download.
                progress = Me.GetLocalResourceObject("String90").ToString + " : " & dTblConfig.Rows(intIndex).Item("TagName") & "(" & sIP & ")"
            Catch ex As Exception

            End Try

            Dim tDateTime As DateTimeStruct
            ' This call only tests whether the controller is reachable, because tDateTime is never
            ' read afterwards. Val turns the DOORID value into a number, so non-numeric text
            ' becomes 0.
            ret = client.FalcoGetDateTime(sIP, 2003, Val(dTblConfig.Rows(intIndex).Item("DOORID")), tDateTime, sErrMessage)
            If ret <> 0 Then
                bSuccess = False
            Else
                bSuccess = True
            End If
            If bSuccess Then
                ' Using disposes the connection even if a query or COM call throws partway through
                ' the reader loop.
                Using oConnection As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
                oConnection.Open()
                Dim oCmd As New SqlCommand("select * from tblIOOutput Where TagName=@TagName", oConnection)
                ' TagName is passed as a parameter rather than joined into the SQL text, so the
                ' value's content cannot change the query.
                oCmd.Parameters.AddWithValue("@TagName", points)
                Dim oDataReader As SqlDataReader
                oDataReader = oCmd.ExecuteReader()
                Dim bSetFailed As Boolean = False
                While oDataReader.Read()
                    Dim IOoutputParams As IOIndOutputParameterStruct
                    ' OutputPoint is stored one-based and the controller expects a zero-based ID,
                    ' so a stored value of "3" is sent as OutputID 2.
                    IOoutputParams.OutputID = Val(oDataReader.Item("OutputPoint").ToString()) - 1
                    IOoutputParams.OutputTypeID = Val(oDataReader.Item("OutputTypeID").ToString())
                    IOoutputParams.TimeZone = Val(oDataReader.Item("TZNo").ToString())
                    IOoutputParams.aConfig = 0
                    With client
                        ' Each tblIOOutput row is sent on its own call and a failure does not end
                        ' the loop, so the remaining points are still sent. Once bSetFailed is
                        ' True it stays True for this controller.
                        If .FalcoSetIOOutputParameter(sIP, 2003, Val(dTblConfig.Rows(intIndex).Item("DOORID")), IOoutputParams, sErrMessage) <> 0 Then
                            bSetFailed = True
                        End If
                    End With
                End While
                ' One result row is added per reachable controller; one with no matching
                ' tblIOOutput rows counts as a success.
                thisRow = dt.NewRow()
                If bSetFailed Then
                    thisRow.Item("Log") = "Fail to download I/O Output Parameter to " & points
                    thisRow.Item("Status") = Me.GetLocalResourceObject("String6").ToString
                Else
                    thisRow.Item("Log") = "Successfull download I/O Output Parameter to " & points
                    thisRow.Item("Status") = Me.GetLocalResourceObject("String8").ToString
                End If
                dt.Rows.Add(thisRow)
                Dim oAuditTrial As New Utility
                ' An audit entry is written for each reachable controller with the client host
                ' name, user and Log text. In all three methods, unreachable controllers get a
                ' result row but no audit entry.
                oAuditTrial.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Download\IO Output Parameter", "Download Utility", thisRow.Item("Log").ToString)
                oAuditTrial = Nothing
                oDataReader.Close()
                oConnection.Close()
                End Using
            Else
                thisRow = dt.NewRow()
                ' Unreachable controllers are logged with the String9 text, the tag name and the
                ' current time inside << >>, with the String6 status that the failure branches
                ' also use.
                thisRow.Item("Log") = Me.GetLocalResourceObject("String9").ToString + points + " <<" + Date.Now.ToString & ">>"
                thisRow.Item("Status") = Me.GetLocalResourceObject("String6").ToString
                dt.Rows.Add(thisRow)
            End If
        Next
        Finally
        ' Being in Finally, the COM client is released even when the loop throws.
        ' Session("DResult") follows End Try, so it is only replaced when every controller has
        ' been processed without an exception.
        Marshal.ReleaseComObject(client)
        End Try
        Session("DResult") = dt
    End Sub ' DownloadIOOutputConfig
    ''' <summary>
    ''' Uses the same reachability loop as DownloadIOOutputConfig, but each reachable controller
    ''' receives one internal output control command instead of per-point parameters.
    ''' </summary>
    Protected Sub DownloadActivateIOOutput()
        Dim dt As New DataTable("DResult")
        dt.Columns.Add("Log", GetType(String))
        dt.Columns.Add("Status", GetType(String))
        Dim client As FalcoCommandClient
        client = New TorteRix.FalcoCommandClientClass()
        Try

        Dim ret As Integer = 0
        Dim bSuccess As Boolean = False
        Dim sErrMessage As String = ""
        Dim thisRow As DataRow
        Dim dTblConfig As DataTable = CType(Session("DController"), DataTable)
        For intIndex As Integer = 0 To dTblConfig.Rows.Count - 1
            Dim sIP As String = dTblConfig.Rows(intIndex).Item("IP")
            Dim points As String = dTblConfig.Rows(intIndex).Item("TagName")
            Try
                progress = Me.GetLocalResourceObject("String90").ToString + " : " & dTblConfig.Rows(intIndex).Item("TagName") & "(" & sIP & ")"
            Catch ex As Exception

            End Try
            Dim tDateTime As DateTimeStruct
            ret = client.FalcoGetDateTime(sIP, 2003, Val(dTblConfig.Rows(intIndex).Item("DOORID")), tDateTime, sErrMessage)
            If ret <> 0 Then
                bSuccess = False
            Else
                bSuccess = True
            End If

            If bSuccess Then
                With client
                    ' 65535 has all sixteen low bits set, and here it is used for every mask and
                    ' every status. DownloadDeActivateIOOutput sends the same masks with status 0,
                    ' so the two commands differ only in their status words.
                    Dim ctrparameter As InternalOutputControlParameterStruct
                    ctrparameter.ControlID = 0
                    ctrparameter.CtrMask1 = 65535
                    ctrparameter.CtrStatus1 = 65535
                    ctrparameter.CtrMask2 = 65535
                    ctrparameter.CtrStatus2 = 65535
                    ctrparameter.CtrMask3 = 65535
                    ctrparameter.CtrStatus3 = 65535
                    ctrparameter.CtrMask4 = 65535
                    ctrparameter.CtrStatus4 = 65535
                    ctrparameter.Conf1 = 0
                    ctrparameter.Conf2 = 0
                    ctrparameter.Conf3 = 0
                    ctrparameter.Conf4 = 0
                    Dim retactinp As Integer
                    retactinp = 0
                    ' The third argument here is the literal 0, while the reachability probe above
                    ' passed the row's DOORID.
                    retactinp = .FalcoSetInternalOutputControl(sIP, 2003, 0, ctrparameter, sErrMessage)
                    ' A nonzero return is logged with String15 and the String6 status, and a zero
                    ' return with String16 and the String8 status. Both outcomes are audited under
                    ' "Download\Activate Output".
                    If retactinp <> 0 Then
                        thisRow = dt.NewRow()
                        thisRow.Item("Log") = Me.GetLocalResourceObject("String15").ToString + points
                        thisRow.Item("Status") = Me.GetLocalResourceObject("String6").ToString
                        dt.Rows.Add(thisRow)
                        Dim oAuditTrial As New Utility
                        oAuditTrial.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Download\Activate Output", "Download Utility", thisRow.Item("Log").ToString)
                        oAuditTrial = Nothing
                    Else
                        thisRow = dt.NewRow()
                        thisRow.Item("Log") = Me.GetLocalResourceObject("String16").ToString + points
                        thisRow.Item("Status") = Me.GetLocalResourceObject("String8").ToString
                        dt.Rows.Add(thisRow)
                        Dim oAuditTrial As New Utility
                        oAuditTrial.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Download\Activate Output", "Download Utility", thisRow.Item("Log").ToString)
                        oAuditTrial = Nothing

                    End If
                End With
            Else
                thisRow = dt.NewRow()
                thisRow.Item("Log") = Me.GetLocalResourceObject("String9").ToString + points + " <<" + Date.Now.ToString & ">>"
                thisRow.Item("Status") = Me.GetLocalResourceObject("String6").ToString
                dt.Rows.Add(thisRow)
            End If
        Next
        Finally
        Marshal.ReleaseComObject(client)
        End Try
        Session("DResult") = dt
    End Sub ' DownloadActivateIOOutput
    ''' <summary>
    ''' Identical to DownloadActivateIOOutput except for the status words sent, the
    ''' String17/String18 log texts and the "Download\DeActivate Output" audit category.
    ''' </summary>
    Protected Sub DownloadDeActivateIOOutput()
        Dim dt As New DataTable("DResult")
        dt.Columns.Add("Log", GetType(String))
        dt.Columns.Add("Status", GetType(String))
        Dim client As FalcoCommandClient
        client = New TorteRix.FalcoCommandClientClass()
        Try

        Dim ret As Integer = 0
        Dim bSuccess As Boolean = False
        Dim sErrMessage As String = ""
        Dim thisRow As DataRow
        Dim dTblConfig As DataTable = CType(Session("DController"), DataTable)
        For intIndex As Integer = 0 To dTblConfig.Rows.Count - 1
            Dim sIP As String = dTblConfig.Rows(intIndex).Item("IP")
            Dim points As String = dTblConfig.Rows(intIndex).Item("TagName")
            Try
                progress = Me.GetLocalResourceObject("String90").ToString + " : " & dTblConfig.Rows(intIndex).Item("TagName") & "(" & sIP & ")"
            Catch ex As Exception

            End Try
            Dim tDateTime As DateTimeStruct
            ret = client.FalcoGetDateTime(sIP, 2003, Val(dTblConfig.Rows(intIndex).Item("DOORID")), tDateTime, sErrMessage)
            If ret <> 0 Then
                bSuccess = False
            Else
                bSuccess = True
            End If
            If bSuccess Then
                With client
                    Dim ctrparameter As InternalOutputControlParameterStruct
                    ctrparameter.ControlID = 0
                    ctrparameter.CtrMask1 = 65535
                    ' With the mask still at 65535 and the status at 0, every sixteen-bit status
                    ' word is sent cleared, the opposite of the activate command.
                    ctrparameter.CtrStatus1 = 0
                    ctrparameter.CtrMask2 = 65535
                    ctrparameter.CtrStatus2 = 0
                    ctrparameter.CtrMask3 = 65535
                    ctrparameter.CtrStatus3 = 0
                    ctrparameter.CtrMask4 = 65535
                    ctrparameter.CtrStatus4 = 0
                    ctrparameter.Conf1 = 0
                    ctrparameter.Conf2 = 0
                    ctrparameter.Conf3 = 0
                    ctrparameter.Conf4 = 0
                    Dim retactinp As Integer
                    retactinp = 0
                    ' Like the activate command, this sends the literal 0 as the third argument
                    ' rather than the DOORID used by the probe.
                    retactinp = .FalcoSetInternalOutputControl(sIP, 2003, 0, ctrparameter, sErrMessage)
                    If retactinp <> 0 Then
                        thisRow = dt.NewRow()
                        thisRow.Item("Log") = Me.GetLocalResourceObject("String17").ToString + points
                        thisRow.Item("Status") = Me.GetLocalResourceObject("String6").ToString
                        dt.Rows.Add(thisRow)
                        Dim oAuditTrial As New Utility
                        oAuditTrial.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Download\DeActivate Output", "Download Utility", thisRow.Item("Log").ToString)
                        oAuditTrial = Nothing
                    Else
                        thisRow = dt.NewRow()
                        thisRow.Item("Log") = Me.GetLocalResourceObject("String18").ToString + points
                        thisRow.Item("Status") = Me.GetLocalResourceObject("String8").ToString
                        dt.Rows.Add(thisRow)
                        Dim oAuditTrial As New Utility
                        oAuditTrial.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Download\DeActivate Output", "Download Utility", thisRow.Item("Log").ToString)
                        oAuditTrial = Nothing

                    End If
                End With
            Else
                thisRow = dt.NewRow()
                thisRow.Item("Log") = Me.GetLocalResourceObject("String9").ToString + points + " <<" + Date.Now.ToString & ">>"
                thisRow.Item("Status") = Me.GetLocalResourceObject("String6").ToString
                dt.Rows.Add(thisRow)
            End If
        Next
        Finally
        Marshal.ReleaseComObject(client)
        End Try
        ' The result table replaces any earlier Session("DResult") value, so only the most recent
        ' download's results are kept for display.
        Session("DResult") = dt
    End Sub ' DownloadDeActivateIOOutput

#End Region

End Class
