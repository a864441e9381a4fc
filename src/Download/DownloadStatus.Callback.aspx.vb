Imports DevExpress.Web.ASPxGridView
Imports DevExpress.Web.ASPxEditors
Imports DevExpress.Web.ASPxGridView.Export
Imports System.Data.SqlClient
Imports Minono.Performance.NetTimer
Imports System.Configuration


Partial Class DownloadStatus
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Handles one callback of ASPxCallbackPanel1 in three stages keyed by Session("DA"). It first
    ''' checks a permission, then runs the matching download or clear routine between UseSDK and
    ''' ReleaseSDK, then does follow-up work that picks which timer to enable and, for some codes,
    ''' moves or deletes database rows. Outcomes show only through the enabled timers, the label,
    ''' button visibility, progress and Session("Error"); the callback arguments are left untouched.
    ''' </summary>
    Protected Sub ASPxCallbackPanel1_Callback(ByVal source As Object, ByVal e As DevExpress.Web.ASPxClasses.CallbackEventArgsBase) Handles ASPxCallbackPanel1.Callback
        ' Any exception in the check lands in the Catch below and is treated like a denial. One
        ' example is Session("Role") being Nothing, so that ToString fails.
        Try
            Dim clsUtility As Utility
            ' progress is the page member the download routines overwrite with per-controller and
            ' per-card text. It starts empty for each callback and ends as "Complete" after a run
            ' that finishes.
            progress = ""
            clsUtility = New Utility()
            ' Each listed code is checked against one permission name in the "Download" area of
            ' CheckAccess. Codes with no case here pass straight to the dispatch: CITC, CDTC,
            ' CITAC, CDTAC, CRA, DRAC and the IO codes. DHP and DLCD also pass, because their
            ' cases are empty.
            Select Case Session("DA")
                Case "AIFA"
                    ' A denial enables ASPxTimerAccess and leaves before UseSDK. So no routine
                    ' runs, no follow-up happens and Application("FALCODOWNLOAD") is not written.
                    If clsUtility.CheckAccess(Session("Role").ToString, "Download", "FreeAccess") = False Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                Case "AIAL"
                    If clsUtility.CheckAccess(Session("Role").ToString, "Download", "LevelAccess") = False Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                Case "DAP"
                    If clsUtility.CheckAccess(Session("Role").ToString, "Download", "DownloadParameter") = False Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                Case "DDP"
                    If clsUtility.CheckAccess(Session("Role").ToString, "Download", "DoorParameter") = False Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                Case "DateTime"
                    If clsUtility.CheckAccess(Session("Role").ToString, "Download", "DateTime") = False Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                Case "Holiday"
                    If clsUtility.CheckAccess(Session("Role").ToString, "Download", "Holiday") = False Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                Case "TimeSet"
                    If clsUtility.CheckAccess(Session("Role").ToString, "Download", "TimeSet") = False Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                Case "TimeZone"
                    If clsUtility.CheckAccess(Session("Role").ToString, "Download", "TimeZone") = False Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                ' LiftAccess and DLAC below check the same permission, and both dispatch to
                ' DownloadLiftAccess.
                Case "LiftAccess"
                    If clsUtility.CheckAccess(Session("Role").ToString, "Download", "LiftAccess") = False Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                Case "AlarmHoliday"
                    If clsUtility.CheckAccess(Session("Role").ToString, "Download", "AlarmHoliday") = False Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                Case "PD"
                    If clsUtility.CheckAccess(Session("Role").ToString, "Download", "PulseDoorOpen") = False Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                Case "PBEN"
                    If clsUtility.CheckAccess(Session("Role").ToString, "Download", "PulseBarrierEntry") = False Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                Case "PBEX"
                    If clsUtility.CheckAccess(Session("Role").ToString, "Download", "PulseExitEntry") = False Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                Case "SO"
                    If clsUtility.CheckAccess(Session("Role").ToString, "Download", "SecurityOn") = False Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                Case "SOF"
                    If clsUtility.CheckAccess(Session("Role").ToString, "Download", "SecurityOff") = False Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                Case "CAP"
                    If clsUtility.CheckAccess(Session("Role").ToString, "Download", "CAlarmParameter") = False Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                Case "CCD"
                    If clsUtility.CheckAccess(Session("Role").ToString, "Download", "CCard") = False Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                Case "CVD"
                    If clsUtility.CheckAccess(Session("Role").ToString, "Download", "CVisitor") = False Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                Case "CA"
                    If clsUtility.CheckAccess(Session("Role").ToString, "Download", "CAntipassback") = False Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                Case "CLCD"
                    If clsUtility.CheckAccess(Session("Role").ToString, "Download", "CLCD") = False Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                Case "CLA"
                    If clsUtility.CheckAccess(Session("Role").ToString, "Download", "CLiftAccessGroup") = False Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                Case "CACL"
                    If clsUtility.CheckAccess(Session("Role").ToString, "Download", "CAllCardLockout") = False Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                Case "CSCL"
                    If clsUtility.CheckAccess(Session("Role").ToString, "Download", "CSpecialLockout") = False Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                Case "CSVCL"
                    If clsUtility.CheckAccess(Session("Role").ToString, "Download", "CSpecialVisitorLockout") = False Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                Case "CM"
                    If clsUtility.CheckAccess(Session("Role").ToString, "Download", "CClearMemory") = False Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                Case "CIC"
                    If clsUtility.CheckAccess(Session("Role").ToString, "Download", "InstallCard") = False Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                Case "CDC"
                    If clsUtility.CheckAccess(Session("Role").ToString, "Download", "DeleteCard") = False Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If

                ' CDCG reuses the DeleteCard permission. The dispatch below has no CDCG case, so
                ' after a granted check only the shared completion steps and RedirectTimer run.
                Case "CDCG"
                    If clsUtility.CheckAccess(Session("Role").ToString, "Download", "DeleteCard") = False Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                Case "CUC"
                    If clsUtility.CheckAccess(Session("Role").ToString, "Download", "UpdateCard") = False Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                Case "VIC"
                    If clsUtility.CheckAccess(Session("Role").ToString, "Download", "InstallVCard") = False Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                Case "VDC"
                    If clsUtility.CheckAccess(Session("Role").ToString, "Download", "DeleteVCard") = False Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                Case "VUC"
                    If clsUtility.CheckAccess(Session("Role").ToString, "Download", "UpdateVCard") = False Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                ' An empty case lets DHP through with no permission check. A matched empty Case
                ' still ends the Select, so no later case is tried.
                Case "DHP"

                Case "AOAP"
                    If clsUtility.CheckAccess(Session("Role").ToString, "Download", "AlarmParameter") = False Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                Case "AOAA"
                    If clsUtility.CheckAccess(Session("Role").ToString, "Download", "ArmAlarm") = False Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                Case "AODA"
                    If clsUtility.CheckAccess(Session("Role").ToString, "Download", "DisarmAlarm") = False Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                Case "AOAO"
                    If clsUtility.CheckAccess(Session("Role").ToString, "Download", "ActiveOutput") = False Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                Case "AODO"
                    If clsUtility.CheckAccess(Session("Role").ToString, "Download", "DeactiveOutput") = False Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                Case "DLAC"
                    If clsUtility.CheckAccess(Session("Role").ToString, "Download", "LiftAccess") = False Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                ' DLCD is let through unchecked in the same way as DHP.
                Case "DLCD"

            End Select


        Catch ex As Exception
            ' Stops the callback the same way a denied check does, with no error text recorded.
            ASPxTimerAccess.Enabled = True
            Exit Sub
        End Try
        ' Declared outside the Try, so the outer Catch can tell whether UseSDK was reached and
        ' release it.
        Dim util As Utility = Nothing
        Try
            util = New Utility
            ' UseSDK runs before any routine. It is paired with a ReleaseSDK on the normal path
            ' and another on the Catch path.
            util.UseSDK()
            Dim StartTime = Date.Now
            Select Case Session("DA")
                Case "AIFA"
                    DownloadAllInFreeAccess()

                Case "AIAL"
                    DownloadAllInAccessLevel()
                Case "DAP"
                    DownloadAllParameter()
                Case "DDP"
                    ' The flag is compared after UCase, so "yes" and "Yes" both pick the 64-bit
                    ' routine and any other text picks the standard one. A missing key gives
                    ' Nothing from AppSettings, ToString then throws, and the outer Catch reports
                    ' it.
                    If UCase(ConfigurationManager.AppSettings("DoorParameter64bit").ToString) = "YES" Then
                        DownloadDoorParameter64()
                    Else
                        DownloadDoorParameter()
                    End If
                Case "DateTime"
                    DownloadDateTime()
                Case "Holiday"
                    DownloadHoliday()
                Case "TimeSet"
                    DownloadTimeSet()
                Case "TimeZone"
                    DownloadTimeZone()
                Case "LiftAccess"
                    DownloadLiftAccess()
                Case "AlarmHoliday"
                    DownloadAlarmHoliday()
                Case "PD"
                    DownloadPulseDoorOpen()
                Case "PBEN"

                    DownloadPulseBarrierEntry()

                Case "PBEX"

                    DownloadPulseBarrierExit()
                Case "SO"
                    DownloadSecurityOn()
                Case "SOF"
                    DownloadSecurityOff()
                Case "CAP"
                    ' The clear codes pass their own code on to ClearCommand, which picks the
                    ' clear from it.
                    ClearCommand("CAP")
                Case "CCD"
                    ClearCommand("CCD")

                Case "CVD"
                    ClearCommand("CVD")
                Case "CA"
                    ClearCommand("CA")
                Case "CLCD"
                    ClearCommand("CLCD")
                Case "CLA"
                    ClearCommand("CLA")
                Case "CRA"
                    ClearCommand("CRA")
                Case "CACL"
                    ClearCommand("CACL")
                Case "CSCL"
                    ' CSCL and CSVCL pass "CACL", so they run the same clear as CACL.
                    ClearCommand("CACL")
                Case "CSVCL"
                    ClearCommand("CACL")
                Case "CM"
                    ClearCommand("CM")
                Case "CIC"
                    ' NormalCardExpiryDate chooses between CardCommandExt and CardCommand for CIC,
                    ' CDC and CUC, compared the same way as DoorParameter64bit above. The code
                    ' string is passed on unchanged.
                    If UCase(ConfigurationManager.AppSettings("NormalCardExpiryDate").ToString) = "YES" Then
                        CardCommandExt("CIC")
                    Else
                        CardCommand("CIC")
                    End If

                Case "CDC"
                    If UCase(ConfigurationManager.AppSettings("NormalCardExpiryDate").ToString) = "YES" Then
                        CardCommandExt("CDC")
                    Else
                        CardCommand("CDC")
                    End If


                Case "CUC"
                    If UCase(ConfigurationManager.AppSettings("NormalCardExpiryDate").ToString) = "YES" Then
                        CardCommandExt("CUC")
                    Else
                        CardCommand("CUC")
                    End If


                Case "CITC"
                    TempCardCommand("CITC")
                Case "CDTC"
                    TempCardCommand("CDTC")
                Case "CITAC"
                    ' The two access variants pass the CITC or CDTC code to TempCardAccessCommand
                    ' rather than their own code.
                    TempCardAccessCommand("CITC")
                Case "CDTAC"
                    TempCardAccessCommand("CDTC")
                Case "VIC"
                    VCardCommand("VIC")
                Case "VDC"
                    VCardCommand("VDC")
                Case "VUC"
                    VCardCommand("VUC")
                Case "DHP"
                    DownloadHardwareParameter()

                Case "AOAP"
                    DownloadAlarmParameter()
                Case "AOAA"
                    DownloadArmAlarm()
                Case "AODA"
                    DownloadDisArmAlarm()
                Case "AOAO"
                    DownloadActivateOutput()
                Case "AODO"
                    DownloadDeActivateOutput()
                Case "DLAC"
                    DownloadLiftAccess()
                Case "DRAC"
                    DownloadRackAccess()
                Case "DLCD"
                    DownloadLCD()
                Case "IOOutputTriggerGroup"
                    DownloadIOOutputTriggerGroup()
                Case "IOOutputType"
                    DownloadIOOutputType()
                Case "IOInputConfig"
                    DownloadIOInputConfig()
                Case "IOOutputConfig"
                    DownloadIOOutputConfig()
                Case "IOAO"
                    DownloadActivateIOOutput()
                Case "IODO"
                    DownloadDeActivateIOOutput()
            End Select
            ' Release comes before the UI updates. util is set to Nothing so that the outer Catch
            ' does not release a second time if a later step throws.
            util.ReleaseSDK()
            util = Nothing
            ' Application state is shared by every session. The flag is written as "False" on both
            ' exit paths, after the routine has returned.
            Application("FALCODOWNLOAD") = "False"
            ' The completion UI shows String4 in the label, hides ASPxButton1 and shows
            ' ASPxButton3.
            ASPxLabel1.Text = Me.GetLocalResourceObject("String4").ToString
            ASPxButton1.Visible = False
            ASPxButton3.Visible = True
            Dim ss As TimeSpan = Now.Subtract(StartTime)
            progress = "Complete"
            ' Follow-up depends on the code again. The CDC, CDTC, CDTAC and VDC branches enable
            ' their timer only when Session("DA222") holds the same code, and otherwise enable
            ' nothing. The other branches enable their timer unconditionally.
            If Session("DA") = "CIC" Then

                RedirectTimer.Enabled = True
            ElseIf Session("DA") = "CDC" Then
                Try
                    If Session("DA222") = "CDC" Then

                        ' Using disposes the connection even when a delete throws; the exception
                        ' then reaches the Catch below.
                        Using DBConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
                        Dim DeleteCmd As SqlCommand
                        DBConn.Open()
                        DeleteCmd = New SqlCommand()
                        DeleteCmd.Connection = DBConn
                        ' AddInParameters adds its parameters to DeleteCmd while returning their
                        ' names, so it must be given the same command that runs this text. A list
                        ' "'12','34'" gives "In (@p0,@p1)" with the values 12 and 34.
                        DeleteCmd.CommandText = "Delete From CARDDB Where CardNo In (" & AddInParameters(DeleteCmd, CStr(Session("RecordIDDelete")) & "") & ")"
                        DeleteCmd.ExecuteNonQuery()
                        ' The second delete gets a fresh command, with its own @p0.. set built
                        ' from the same list.
                        DeleteCmd = New SqlCommand()
                        DeleteCmd.Connection = DBConn
                        ' The same card numbers are matched against Table47_01.
                        DeleteCmd.CommandText = "Delete From Table47 Where Table47_01 In (" & AddInParameters(DeleteCmd, CStr(Session("RecordIDDelete")) & "") & ")"
                        DeleteCmd.ExecuteNonQuery()
                        DBConn.Close()
                        End Using
                        ' After a CDC delete, the CIC timer is the one enabled.
                        ASPxTimerCIC.Enabled = True
                    End If
                Catch ex As Exception
                    ' Errors in this follow-up are reported through Session("Error") and
                    ' ASPxTimerErr. The label already shows completion, because the routine itself
                    ' finished.
                    Session("Error") = ex.Message.ToString & " <Download>"
                    ASPxTimerErr.Enabled = True
                End Try

            ElseIf Session("DA") = "CITC" Then
                ASPxTimerCITC.Enabled = True
            ElseIf Session("DA") = "CDTC" Then
                Try
                    If Session("DA222") = "CDTC" Then
                        ' insertSql stays empty unless a row is read, and it serves as the found
                        ' flag below.
                        Dim insertSql As String = ""
                        Using DBConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
                        Dim cmd As SqlCommand
                        Dim insCmd As SqlCommand = Nothing
                        DBConn.Open()
                        ' Session("TempCardID") picks the single temporary-card row to archive.
                        cmd = New SqlCommand("Select * from tblTempCard Where ID=@ID", DBConn)
                        cmd.Parameters.AddWithValue("@ID", Session("TempCardID"))
                        Dim dr As SqlDataReader = cmd.ExecuteReader
                        ' Only the first row read is used.
                        If dr.Read Then
                            insertSql = "INSERT INTO tblTempCardHistory(OriCardNo,TempCardNo,RegisterDate,ReturnDate,ExpiryDate,StaffName,StaffNRIC,StaffDepartment,Remark)"
                            insertSql = insertSql & "VALUES (@OriCardNo,@TempCardNo,@RegisterDate,getdate(),@ExpiryDate,@StaffName,@StaffNRIC,@StaffDepartment,@Remark)"
                            insCmd = New SqlCommand(insertSql, DBConn)
                            insCmd.Parameters.AddWithValue("@OriCardNo", CStr(Session("OriCardNo")) & "")
                            insCmd.Parameters.AddWithValue("@TempCardNo", CStr(Session("TempCardNo")) & "")
                            ' Dates are passed as text in yyyyMMdd form with a 12-hour clock and
                            ' an AM/PM marker, so the server converts them. ReturnDate comes from
                            ' getdate() on the server.
                            insCmd.Parameters.AddWithValue("@RegisterDate", Format(dr("RegisterDate"), "yyyyMMdd hh:mm:ss tt"))
                            insCmd.Parameters.AddWithValue("@ExpiryDate", Format(dr("ExpiryDate"), "yyyyMMdd hh:mm:ss tt"))
                            insCmd.Parameters.AddWithValue("@StaffName", dr("StaffName").ToString)
                            insCmd.Parameters.AddWithValue("@StaffNRIC", dr("StaffNRIC").ToString)
                            insCmd.Parameters.AddWithValue("@StaffDepartment", dr("StaffDepartment").ToString)
                            insCmd.Parameters.AddWithValue("@Remark", dr("Remark").ToString)

                        End If
                        ' The reader is closed before the insert and delete run. A connection
                        ' cannot run another command while a reader is open, unless multiple
                        ' active result sets are enabled.
                        dr.Close()
                        ' The archive happens first, then the delete. If the insert throws, the
                        ' row stays in tblTempCard.
                        If insertSql <> "" Then
                            insCmd.ExecuteNonQuery()

                            cmd = New SqlCommand("Delete From tblTempCard Where ID=@ID", DBConn)
                            cmd.Parameters.AddWithValue("@ID", Session("TempCardID"))
                            cmd.ExecuteNonQuery()
                        End If
                        DBConn.Close()
                        End Using
                        ' CDTC ends with the same timer as CITC.
                        ASPxTimerCITC.Enabled = True
                    End If
                Catch ex As Exception
                    Session("Error") = ex.Message.ToString & " <Download>"
                    ASPxTimerErr.Enabled = True
                End Try

            ElseIf Session("DA") = "CITAC" Then
                ASPxTimerCITAC.Enabled = True
            ElseIf Session("DA") = "CDTAC" Then
                Try
                    If Session("DA222") = "CDTAC" Then
                        Dim insertSql As String = ""
                        Using DBConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
                        Dim cmd As SqlCommand
                        Dim insCmd As SqlCommand = Nothing
                        DBConn.Open()
                        ' Same archive-then-delete steps as CDTC, applied to tblTempAccessLevel
                        ' with the same Session("TempCardID") key.
                        cmd = New SqlCommand("Select * from tblTempAccessLevel Where ID=@ID", DBConn)
                        cmd.Parameters.AddWithValue("@ID", Session("TempCardID"))
                        Dim dr As SqlDataReader = cmd.ExecuteReader
                        If dr.Read Then
                            insertSql = "INSERT INTO tblTempAccessLevelHistory(OriCardNo,TempAccessLevel,RegisterDate,ReturnDate,ExpiryDate,StaffName,StaffNRIC,StaffDepartment,Remark)"
                            insertSql = insertSql & "VALUES (@OriCardNo,@TempAccessLevel,@RegisterDate,getdate(),@ExpiryDate,@StaffName,@StaffNRIC,@StaffDepartment,@Remark)"
                            insCmd = New SqlCommand(insertSql, DBConn)
                            insCmd.Parameters.AddWithValue("@OriCardNo", CStr(Session("OriCardNo")) & "")
                            insCmd.Parameters.AddWithValue("@TempAccessLevel", CStr(Session("TempAccessLevel")) & "")
                            insCmd.Parameters.AddWithValue("@RegisterDate", Format(dr("RegisterDate"), "yyyyMMdd hh:mm:ss tt"))
                            insCmd.Parameters.AddWithValue("@ExpiryDate", Format(dr("ExpiryDate"), "yyyyMMdd hh:mm:ss tt"))
                            insCmd.Parameters.AddWithValue("@StaffName", dr("StaffName").ToString)
                            insCmd.Parameters.AddWithValue("@StaffNRIC", dr("StaffNRIC").ToString)
                            insCmd.Parameters.AddWithValue("@StaffDepartment", dr("StaffDepartment").ToString)
                            insCmd.Parameters.AddWithValue("@Remark", dr("Remark").ToString)
                        End If
                        dr.Close()
                        If insertSql <> "" Then
                            insCmd.ExecuteNonQuery()

                            cmd = New SqlCommand("Delete From tblTempAccessLevel Where ID=@ID", DBConn)
                            cmd.Parameters.AddWithValue("@ID", Session("TempCardID"))
                            cmd.ExecuteNonQuery()
                        End If
                        DBConn.Close()
                        End Using
                        ' CDTAC ends with the same timer as CITAC.
                        ASPxTimerCITAC.Enabled = True
                    End If
                Catch ex As Exception
                    Session("Error") = ex.Message.ToString & " <Download>"
                    ASPxTimerErr.Enabled = True
                End Try

            ElseIf Session("DA") = "VDC" Then
                Try
                    If Session("DA222") = "VDC" Then
                        Dim insertSql As String = ""
                        Using DBConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
                        Dim cmd As SqlCommand
                        DBConn.Open()
                        ' The visitor row is found by Session("StartCardNo").
                        cmd = New SqlCommand("Select * from VisitorDetails Where CardNo=@CardNo", DBConn)
                        cmd.Parameters.AddWithValue("@CardNo", CStr(Session("StartCardNo")) & "")
                        Dim dr As SqlDataReader = cmd.ExecuteReader
                        If dr.Read Then
                            insertSql = "INSERT INTO Table12 ([Table12_01], [Table12_02], [Table12_03], [Table12_04], [Table12_05], [Table12_06], [Table12_07], [Table12_08], [Table12_09], [Table12_10], [Table12_11], [Table12_12], [Table12_13], [Table12_14], [Table12_15], [Table12_16], [Table12_50]) VALUES ('" & Session("StartCardNo") & "','" & dr("AccessLevel").ToString & "'," & "N'" & dr("Name").ToString & "','" & dr("ExpiryDate").ToString & "'," & "'" & dr("VisitorDetails_06").ToString & "',N'" & dr("Company").ToString & "'," & "'" & dr("ContactNo").ToString & "','" & dr("IDNo").ToString & "'," & "N'" & dr("Title").ToString & "','" & dr("HostCardNo").ToString & "'," & "'" & dr("VisitorDetails_03").ToString & "','" & dr("VisitorDetails_02").ToString & "','" & dr("VisitorDetails_04").ToString & "'," & "'" & dr("VisitorDetails_05").ToString & "','" & dr("PinCardNo").ToString & "',N'" & dr("HostName").ToString & "','" & dr("VisitorDetails_06").ToString & "')"

                        End If
                        dr.Close()
                        ' Runs only when a visitor row was read above.
                        If insertSql <> "" Then
                            ' The copy uses SELECT *, so VisitorDetailsTmp must have the same
                            ' columns in the same order as VisitorDetails. The delete comes after
                            ' the copy, so the row is kept if the copy fails.
                            cmd = New SqlCommand("INSERT INTO VisitorDetailsTmp SELECT * FROM VisitorDetails where cardno = @CardNo", DBConn)
                            cmd.Parameters.AddWithValue("@CardNo", CStr(Session("StartCardNo")) & "")
                            cmd.ExecuteNonQuery()
                            cmd = New SqlCommand("Delete From VisitorDetails Where CardNo=@CardNo", DBConn)
                            cmd.Parameters.AddWithValue("@CardNo", CStr(Session("StartCardNo")) & "")
                            cmd.ExecuteNonQuery()
                        End If
                        DBConn.Close()
                        End Using
                        ASPxTimerVDC.Enabled = True
                    End If
                Catch ex As Exception
                    Session("Error") = ex.Message.ToString & " <Download>"
                    ASPxTimerErr.Enabled = True
                End Try
            Else
                ' Every other code ends on RedirectTimer, including DHP, the IO codes and codes
                ' with no dispatch case.
                RedirectTimer.Enabled = True
            End If
        Catch ex As Exception
            ' Any throw from the dispatch or the completion steps is reported through
            ' Session("Error") and ASPxTimerErr. The SDK is released only if it was taken and not
            ' yet released, and the application flag is cleared.
            Session("Error") = ex.Message.ToString & " <Download>"
            ASPxTimerErr.Enabled = True
            If util IsNot Nothing Then
                util.ReleaseSDK()
                util = Nothing
            End If
            Application("FALCODOWNLOAD") = "False"
        End Try

    End Sub

    Private Shared Function AddInParameters(ByVal cmd As SqlCommand, ByVal list As String) As String
        Dim names As String = ""
        Dim i As Integer = 0
        For Each item As String In list.Split(","c)
            Dim value As String = item.Trim()
            ' Example: "N'3''4'" becomes "'3''4'" here and "3'4" after the next step.
            If value.StartsWith("N'") OrElse value.StartsWith("n'") Then
                value = value.Substring(1)
            End If
            ' A lone quote has length 1, fails this test and is kept as it is. An empty item is
            ' skipped without using up a number.
            If value.Length >= 2 AndAlso value.StartsWith("'") AndAlso value.EndsWith("'") Then
                value = value.Substring(1, value.Length - 2).Replace("''", "'")
            ElseIf value.Length = 0 Then
                Continue For
            End If
            ' i counts only added values, so names stay consecutive: "12, ,34" gives @p0 and @p1.
            Dim name As String = "@p" & i.ToString()
            cmd.Parameters.AddWithValue(name, value)
            If names.Length > 0 Then
                names = names & ","
            End If
            names = names & name
            i = i + 1
        Next
        ' An empty or all-blank list returns "", which leaves "In ()" in the caller's text. The
        ' server rejects that, and the caller's Catch reports it.
        Return names
    End Function


End Class
