' Pushes card and visitor records to each door controller listed in Session("DController") and
' collects a Log/Status DataTable that ends up in Session("DResult"). For each door,
' FalcoGetDateTime is called first. Only a zero return lets the method read CardDB and
' VisitorDetails and send records through the one shared FalcoCommandClient; any other return logs
' a single failure row for that door. DownloadAllInFreeAccess clears the controller's card and
' visitor stores and then loads every record with fixed values of 1, while
' DownloadAllInAccessLevel works out the zone, lift level and mode for each card.
' DownloadAllParameter runs four other download steps in a fixed order and merges the rows each
' one leaves in Session("DResult").
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports TorteRix

Partial Public Class DownloadStatus
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Loads every card and visitor into every reachable door with access time zone and lift level
    ''' both set to 1, so no card's own AccessLevel value is used here.
    ''' </summary>
    Protected Sub DownloadAllInFreeAccess()
        ' Every outcome, success or failure, becomes one row of localized log text plus a
        ' localized status string, and the page later reads this table from Session("DResult").
        Dim result As DataTable = New DataTable("DResult")
        result.Columns.Add("Log", GetType(System.String))
        result.Columns.Add("Status", GetType(System.String))
        ' One COM client serves all doors and all calls, so its lifetime spans the whole loop and
        ' ends in the Finally block below.
        Dim commandClient As FalcoCommandClient = New FalcoCommandClientClass
        Try
        Dim result_code As Integer = 0
        Dim status As Boolean = False
        Dim newResult As String = ""
        ' Each DController row must supply IP, TagName and DOORID, and doors are handled in the
        ' table's row order.
        Dim DController As DataTable = Session("DController")
        Dim m_Util As Utility = New Utility()
        ' The audit entry is written once, before any controller is contacted, so it is recorded
        ' even when no door answers.
        m_Util.AuditTrial(Request.UserHostName.ToString(), Session("Username").ToString(), "Download\Free Access Level", "Download Utility", "Download all setting in free access level")
        m_Util = Nothing

        For i As Integer = 0 To DController.Rows.Count - 1
            Dim ip As String = DController.Rows(i).Item("IP")
            Dim doorName As String = DController.Rows(i).Item("TagName")
            Dim datetime As DateTimeStruct

            Try
                ' A missing resource string is swallowed, leaving progress at its previous text
                ' without stopping the download.
                progress = GetLocalResourceObject("String90").ToString() + " : " & DController.Rows(i).Item("TagName") & "(" & ip & ")"
            Catch ex As Exception

            End Try

            ' The date/time read acts as a reachability check, and only a zero result counts as
            ' success. DOORID goes through Val, so non-numeric text becomes 0.
            result_code = commandClient.FalcoGetDateTime(ip, 2003, Val(DController.Rows(i).Item("DOORID")), datetime, newResult)

            If result_code <> 0 Then
                status = False
            Else
                status = True
            End If

            If status = True Then

                ' Both tables are re-read for every reachable door, so each door gets the database
                ' contents as they stand when its turn comes.
                Dim conn As SqlConnection = New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
                Dim str As String = "SELECT CardNo,PinCardNo,AccessLevel,Name,Title,BirthDate,HireDate,Address,City,Region,PostalCode,Country,HomePhone,Extension,Notes,DepartmentID_,EmployeeSystemID,TitleOfCourtesy,AlarmCard,ReportMode,LiftID,GTCard,CardDB_01 FROM CardDB"

                Dim dmyProcComm As SqlDataAdapter = New SqlDataAdapter(str, conn)
                Dim custDataSet As DataSet = New DataSet()
                ' Fill opens the closed connection itself and closes it again, so no explicit Open
                ' is needed.
                dmyProcComm.Fill(custDataSet, "Card")

                str = "SELECT * FROM VisitorDetails"

                Dim dmyProcComm2 As SqlDataAdapter = New SqlDataAdapter(str, conn)
                dmyProcComm2.Fill(custDataSet, "Visitor")
                conn.Close()

                ' The clear runs only after both reads have succeeded, so a failing query throws
                ' before the controller's cards are erased.
                result_code = commandClient.FalcoClearAllCardDb(ip, "2003", Val(DController.Rows(i).Item("DOORID")), newResult)

                ' The card clear and the visitor clear below log the same resource pairs
                ' (String21/String6 on failure, String22/String8 on success), so the two rows
                ' differ only in their order.
                If result_code <> 0 Then
                    Dim row As DataRow = result.NewRow
                    row("Log") = Me.GetLocalResourceObject("String21").ToString() + doorName + ""
                    row("Status") = Me.GetLocalResourceObject("String6").ToString()
                    result.Rows.Add(row)
                Else
                    Dim row As DataRow = result.NewRow
                    row("Log") = Me.GetLocalResourceObject("String22").ToString() + doorName + ""
                    row("Status") = Me.GetLocalResourceObject("String8").ToString()
                    result.Rows.Add(row)
                End If

                result_code = commandClient.FalcoClearAllVisitorCardDb(ip, "2003", Val(DController.Rows(i).Item("DOORID")), newResult)

                If result_code <> 0 Then
                    Dim row As DataRow = result.NewRow
                    row("Log") = Me.GetLocalResourceObject("String21").ToString() + doorName + ""
                    row("Status") = Me.GetLocalResourceObject("String6").ToString()
                    result.Rows.Add(row)
                Else
                    Dim row As DataRow = result.NewRow
                    row("Log") = Me.GetLocalResourceObject("String22").ToString() + doorName + ""
                    row("Status") = Me.GetLocalResourceObject("String8").ToString()
                    result.Rows.Add(row)
                End If

                ' A failed clear does not stop the load, and the records are still sent to that
                ' door.
                If custDataSet.Tables("Card").Rows.Count > 0 Then
                    For c As Integer = 0 To custDataSet.Tables("Card").Rows.Count - 1
                        Dim cardNo As Integer
                        ' Card numbers above Int32.MaxValue keep only their low 32 bits as a
                        ' signed value on a little-endian machine, e.g. 3000000000 becomes
                        ' 3000000000 - 4294967296 = -1294967296.
                        If Val(custDataSet.Tables("Card").Rows(c).Item("CardNo").ToString()) > 2147483647 Then
                            Dim temp As Long = Val(custDataSet.Tables("Card").Rows(c).Item("CardNo").ToString())
                            cardNo = BitConverter.ToInt32((BitConverter.GetBytes(temp)), 0)

                        Else
                            ' Val stops at the first non-numeric character, so text like "12A"
                            ' gives 12 and empty text gives 0.
                            cardNo = Val(custDataSet.Tables("Card").Rows(c).Item("CardNo").ToString())
                        End If

                        Dim CardStruct As CardDbStruct
                        CardStruct.CardNo = cardNo
                        CardStruct.PinNo = Val(custDataSet.Tables("Card").Rows(c).Item("PinCardNo").ToString())
                        ' Time zone and lift level are hard-coded to 1 for every employee card in
                        ' this mode.
                        CardStruct.AccessTimeZone = 1
                        CardStruct.LiftAccessLvl = 1

                        result_code = commandClient.FalcoQuickSetCardDb(ip, "2003", Val(DController.Rows(i).Item("DOORID")), CardStruct, newResult)
                        If result_code <> 0 Then
                            Dim row As DataRow = result.NewRow
                            ' The log shows the CardNo text from the database, not the possibly
                            ' wrapped number that was sent.
                            row("Log") = Me.GetLocalResourceObject("String23").ToString() + custDataSet.Tables("Card").Rows(c).Item("CardNo").ToString() + " to controller " + doorName
                            row("Status") = Me.GetLocalResourceObject("String6").ToString()
                            result.Rows.Add(row)
                        Else
                            Dim row As DataRow = result.NewRow
                            row("Log") = Me.GetLocalResourceObject("String24").ToString() + custDataSet.Tables("Card").Rows(c).Item("CardNo").ToString() + " to controller " + doorName
                            row("Status") = Me.GetLocalResourceObject("String8").ToString()
                            result.Rows.Add(row)
                        End If

                    Next
                End If

                If custDataSet.Tables("Visitor").Rows.Count > 0 Then
                    For c As Integer = 0 To custDataSet.Tables("Visitor").Rows.Count - 1
                        Dim cardNo As Integer
                        ' Visitor card numbers wrap past Int32.MaxValue in the same way as
                        ' employee cards.
                        If Val(custDataSet.Tables("Visitor").Rows(c).Item("CardNo").ToString()) > 2147483647 Then
                            Dim temp As Long = Val(custDataSet.Tables("Visitor").Rows(c).Item("CardNo").ToString())
                            cardNo = BitConverter.ToInt32((BitConverter.GetBytes(temp)), 0)

                        Else
                            cardNo = Val(custDataSet.Tables("Visitor").Rows(c).Item("CardNo").ToString())
                        End If

                        Dim CardStruct As VisitorCardDbStruct
                        CardStruct.CardNo = cardNo
                        CardStruct.PinNo = Val(custDataSet.Tables("Visitor").Rows(c).Item("PinCardNo").ToString())
                        CardStruct.AccessTimeZone = 1
                        CardStruct.LiftAccessLvl = 1
                        ' ExpiryDate must convert with CDate. Year is padded to four digits and
                        ' month, day and minute to two, so a month of 3 is sent as "03".
                        CardStruct.Year = Format(CDate(custDataSet.Tables("Visitor").Rows(c).Item("ExpiryDate")).Year, "0000")
                        CardStruct.Mon = Format(CDate(custDataSet.Tables("Visitor").Rows(c).Item("ExpiryDate")).Month, "00")
                        CardStruct.Day = Format(CDate(custDataSet.Tables("Visitor").Rows(c).Item("ExpiryDate")).Day, "00")
                        ' "HH" gives a two-digit 24-hour value, so 2 PM becomes "14".
                        CardStruct.Hour = Format(CDate(custDataSet.Tables("Visitor").Rows(c).Item("ExpiryDate")), "HH")

                        CardStruct.Min = Format(CDate(custDataSet.Tables("Visitor").Rows(c).Item("ExpiryDate")).Minute, "00")

                        result_code = commandClient.FalcoQuickSetVisitorCardDb(ip, "2003", Val(DController.Rows(i).Item("DOORID")), CardStruct, newResult)
                        If result_code <> 0 Then
                            Dim row As DataRow = result.NewRow
                            row("Log") = Me.GetLocalResourceObject("String25").ToString() + custDataSet.Tables("Visitor").Rows(c).Item("CardNo").ToString() + " to controller " + doorName
                            row("Status") = Me.GetLocalResourceObject("String6").ToString()
                            result.Rows.Add(row)
                        Else
                            Dim row As DataRow = result.NewRow
                            row("Log") = Me.GetLocalResourceObject("String26").ToString() + custDataSet.Tables("Visitor").Rows(c).Item("CardNo").ToString() + " to controller " + doorName
                            row("Status") = Me.GetLocalResourceObject("String8").ToString()
                            result.Rows.Add(row)
                        End If

                    Next
                End If

            Else
                ' An unreachable door gets one String9/String6 row, and none of its cards are
                ' touched.
                Dim row As DataRow = result.NewRow
                row("Log") = Me.GetLocalResourceObject("String9").ToString() + doorName + ""
                row("Status") = Me.GetLocalResourceObject("String6").ToString()
                result.Rows.Add(row)
            End If

        Next
        Finally
        ' The COM client is released once, after all doors. An exception inside the loop still
        ' releases it but leaves Session("DResult") without this run's results.
        Marshal.ReleaseComObject(commandClient)
        End Try

        Session("DResult") = result
    End Sub

    ''' <summary>
    ''' Sends employee cards only, each with a time zone, lift level and mode worked out from its
    ''' own CardDB row and the door's name. No clear calls are made before the cards are sent.
    ''' </summary>
    Protected Sub DownloadAllInAccessLevel()
        Dim result As DataTable = New DataTable("DResult")
        result.Columns.Add("Log", GetType(System.String))
        result.Columns.Add("Status", GetType(System.String))
        Dim commandClient As FalcoCommandClient = New FalcoCommandClientClass
        Try
        Dim result_code As Integer = 0
        Dim status As Boolean = False
        Dim newResult As String = ""
        Dim DController As DataTable = Session("DController")
        Dim m_Util As Utility = New Utility()
        m_Util.AuditTrial(Request.UserHostName.ToString(), Session("Username").ToString(), "Download\Access Level", "Download Utility", "Download all setting according access level")
        m_Util = Nothing

        For i As Integer = 0 To DController.Rows.Count - 1
            Dim ip As String = DController.Rows(i).Item("IP")
            Dim doorName As String = DController.Rows(i).Item("TagName")
            Dim datetime As DateTimeStruct

            Try
                progress = GetLocalResourceObject("String90").ToString() + " : " & DController.Rows(i).Item("TagName") & "(" & ip & ")"
            Catch ex As Exception

            End Try

            result_code = commandClient.FalcoGetDateTime(ip, 2003, Val(DController.Rows(i).Item("DOORID")), datetime, newResult)

            If result_code <> 0 Then
                status = False
            Else
                status = True
            End If

            If status = True Then

                Dim conn As SqlConnection = New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
                ' This query adds BypassAP and Status to the free-access column list, and the card
                ' loop below needs both of them.
                Dim str As String = "SELECT CardNo,PinCardNo,AccessLevel,Name,Title,BirthDate,HireDate,Address,City,Region,PostalCode,Country,HomePhone,Extension,Notes,DepartmentID_,EmployeeSystemID,TitleOfCourtesy,AlarmCard,ReportMode,LiftID,GTCard,CardDB_01,BypassAP,Status FROM CardDB"

                Dim dmyProcComm As SqlDataAdapter = New SqlDataAdapter(str, conn)
                Dim custDataSet As DataSet = New DataSet()
                dmyProcComm.Fill(custDataSet, "Card")

                str = "SELECT * FROM VisitorDetails"

                Dim dmyProcComm2 As SqlDataAdapter = New SqlDataAdapter(str, conn)
                dmyProcComm2.Fill(custDataSet, "Visitor")
                conn.Close()

                If custDataSet.Tables("Card").Rows.Count > 0 Then
                    For c As Integer = 0 To custDataSet.Tables("Card").Rows.Count - 1
                        Dim cardNo As Integer
                        ' Card numbers above Int32.MaxValue are wrapped to their low 32 bits as in
                        ' the free-access download.
                        If Val(custDataSet.Tables("Card").Rows(c).Item("CardNo").ToString()) > 2147483647 Then
                            Dim temp As Long = Val(custDataSet.Tables("Card").Rows(c).Item("CardNo").ToString())
                            cardNo = BitConverter.ToInt32((BitConverter.GetBytes(temp)), 0)

                        Else
                            cardNo = Val(custDataSet.Tables("Card").Rows(c).Item("CardNo").ToString())
                        End If

                        Dim CardStruct As CardDbStruct
                        CardStruct.CardNo = cardNo
                        CardStruct.PinNo = Val(custDataSet.Tables("Card").Rows(c).Item("PinCardNo").ToString())

                        ' A card whose Status is not True is sent with time zone 0. Otherwise the
                        ' zone comes from GetAccessLevelTZ for this door and the card's
                        ' AccessLevel, passed through Val.
                        If custDataSet.Tables("Card").Rows(c).Item("Status") = True Then
                            CardStruct.AccessTimeZone = Val(GetAccessLevelTZ(doorName, custDataSet.Tables("Card").Rows(c).Item("AccessLevel").ToString()))
                        Else
                            CardStruct.AccessTimeZone = 0
                        End If
                        ' The lift level is looked up per door from the card's CardDB_01 value and
                        ' is not gated by Status.
                        CardStruct.LiftAccessLvl = GetLiftAccessLevelTZ(doorName, custDataSet.Tables("Card").Rows(c).Item("CardDB_01").ToString())

                        ' Builds an eight-character flag string: a leading 0, the AlarmCard flag,
                        ' the BypassAP flag, then five zeros. An alarm card without bypass gives
                        ' "01000000", which Bin_To_Dec turns into the Mode value.
                        Dim mode As String = "0" & IIf(custDataSet.Tables("Card").Rows(c).Item("AlarmCard").ToString(), "1", "0") & IIf(custDataSet.Tables("Card").Rows(c).Item("BypassAP").ToString(), "1", "0") & "0" & "0" & "0" & "0" & "0"
                        CardStruct.Mode = Bin_To_Dec(mode)


                        ' Each card is sent separately, and a failure only adds a String23/String6
                        ' row before the next card is tried.
                        result_code = commandClient.FalcoQuickSetCardDb(ip, "2003", Val(DController.Rows(i).Item("DOORID")), CardStruct, newResult)
                        If result_code <> 0 Then
                            Dim row As DataRow = result.NewRow
                            row("Log") = Me.GetLocalResourceObject("String23").ToString() + custDataSet.Tables("Card").Rows(c).Item("CardNo").ToString() + " to controller " + doorName
                            row("Status") = Me.GetLocalResourceObject("String6").ToString()
                            result.Rows.Add(row)
                        Else
                            Dim row As DataRow = result.NewRow
                            row("Log") = Me.GetLocalResourceObject("String24").ToString() + custDataSet.Tables("Card").Rows(c).Item("CardNo").ToString() + " to controller " + doorName
                            row("Status") = Me.GetLocalResourceObject("String8").ToString()
                            result.Rows.Add(row)
                        End If

                    Next
                End If

            Else
                ' Same unreachable-door row as in the free-access download.
                Dim row As DataRow = result.NewRow
                row("Log") = Me.GetLocalResourceObject("String9").ToString() + doorName + ""
                row("Status") = Me.GetLocalResourceObject("String6").ToString()
                result.Rows.Add(row)
            End If

        Next
        Finally
        Marshal.ReleaseComObject(commandClient)
        End Try

        Session("DResult") = result
    End Sub

    ''' <summary>
    ''' Runs the date/time, time set, time zone and holiday downloads in that order and gathers
    ''' their rows into one table.
    ''' </summary>
    Protected Sub DownloadAllParameter()
        Dim row As DataRow
        Dim result As DataTable = New DataTable("DResult")
        result.Columns.Add("Log", GetType(System.String))
        result.Columns.Add("Status", GetType(System.String))
        Dim dt As DataTable
        Dim m_Util As Utility = New Utility()
        ' The audit entry is written before any of the four steps runs.
        m_Util.AuditTrial(Request.UserHostName.ToString(), Session("Username").ToString(), "Download\All Parameter", "Download Utility", "Download all setting parameter to controller.")
        m_Util = Nothing

        ' Each step is expected to leave its own result table in Session("DResult"), which is read
        ' right after the call and before the next step can replace it.
        DownloadDateTime()
        dt = Session("DResult")

        ' Rows are copied as text, so the merged table keeps the Log/Status layout whatever the
        ' source table holds.
        If dt.Rows.Count > 0 Then
            For i As Integer = 0 To dt.Rows.Count - 1
                row = result.NewRow
                row("Log") = dt.Rows(i).Item("Log").ToString()
                row("Status") = dt.Rows(i).Item("Status").ToString()
                result.Rows.Add(row)
            Next
        End If

        ' Time sets are downloaded after the date/time step, and their rows follow its rows in the
        ' merged table.
        DownloadTimeSet()
        dt = Session("DResult")

        If dt.Rows.Count > 0 Then
            For i As Integer = 0 To dt.Rows.Count - 1
                row = result.NewRow
                row("Log") = dt.Rows(i).Item("Log").ToString()
                row("Status") = dt.Rows(i).Item("Status").ToString()
                result.Rows.Add(row)
            Next
        End If

        ' Time zones come third, and their rows follow the time set rows in the merged table.
        DownloadTimeZone()
        dt = Session("DResult")

        If dt.Rows.Count > 0 Then
            For i As Integer = 0 To dt.Rows.Count - 1
                row = result.NewRow
                row("Log") = dt.Rows(i).Item("Log").ToString()
                row("Status") = dt.Rows(i).Item("Status").ToString()
                result.Rows.Add(row)
            Next
        End If

        ' Holidays come last, so their rows end the merged table.
        DownloadHoliday()
        dt = Session("DResult")

        If dt.Rows.Count > 0 Then
            For i As Integer = 0 To dt.Rows.Count - 1
                row = result.NewRow
                row("Log") = dt.Rows(i).Item("Log").ToString()
                row("Status") = dt.Rows(i).Item("Status").ToString()
                result.Rows.Add(row)
            Next
        End If

        ' The merged table replaces the last step's table, so callers see all four steps' rows in
        ' run order.
        Session("DResult") = result

    End Sub

End Class
