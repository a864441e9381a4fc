Imports System.Data.SqlClient
Imports System.Configuration

Partial Public Class Report
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Runs before Page_Load, so the culture is already in place for every Format and CDate call
    ''' and for the reports. Session("DL") holds a culture name; en-US is used when it is empty or
    ''' missing.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim szLang As String = "en-US"

        ' Reads as (Session("DL") = "") = False. A missing session value also compares equal to an
        ' empty string, so it keeps en-US.
        If Session("DL") = "" = False Then
            szLang = Session("DL").ToString
        End If

        UICulture = szLang
        Culture = szLang
        ' The formatting culture must be specific, so CreateSpecificCulture maps a neutral name
        ' such as en to a full culture. The UI culture may stay neutral.
        System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(szLang)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(szLang)
        MyBase.InitializeCulture()
    End Sub

    ''' <summary>
    ''' On the first request, runs the procedure chosen by Session("rReportType") and
    ''' Session("rReportNo"), filtered by the session dates, cards, doors and department. It caches
    ''' the rows in session and binds the report. On postbacks it rebuilds the report from the
    ''' cached rows without querying the database.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Only the first request queries the database. Postbacks, such as viewer callbacks, take
        ' the Else branch further down and rebuild the report from the rows cached in session, so
        ' a change to a report's data must be made in both branches.
        If Not Page.IsPostBack Then
            ' One connection object serves every adapter in the chosen case. It is never opened
            ' here. Each Fill opens it for its own call, and the string comes from the ConnStr
            ' entry in appSettings. Reports 20, 21 and AUDIT ignore it and make their own
            ' connections.
            Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            Try

                ' A missing or unrecognised rReportType falls through to the final Else, which
                ' handles the break and lunch reports.
                If Session("rReportType") = "DAILY" Then
                    ' The report numbers here must match the Select in the postback branch, which
                    ' rebuilds the same report from session.
                    Select Case Session("rReportNo")
                        ' Reports 1 to 6 share one pattern. Each picks an sp_mix_ or sp_rpt_
                        ' procedure by the FILO flag, passes the six session filters, fills table
                        ' aData, caches the DataSet and binds the report class for that number.
                        Case 1 '"Daily Complete"
                            ' Declared without a value. The FILO test below decides which
                            ' procedure name the adapter wraps, and either way the same parameter
                            ' block follows.
                            Dim odasrpt As SqlDataAdapter

                            ' A missing FILO flag compares as False, which selects the sp_rpt_
                            ' procedures.
                            If Session("FILO") = True Then
                                ' With FILO set, most daily cases read from sp_mix_ procedures.
                                ' The absentee report and the summary inside report 7 keep their
                                ' sp_rpt_ procedures, and the break reports ignore the flag.
                                odasrpt = New SqlDataAdapter("sp_mix_rpt_complete", conn)
                            Else
                                odasrpt = New SqlDataAdapter("sp_rpt_daily_complete", conn)
                            End If
                            ' A timeout of 0 removes the command time limit, so a long date range
                            ' waits as long as the database takes.
                            odasrpt.SelectCommand.CommandTimeout = 0
                            ' With StoredProcedure set, the adapter's command text is taken as a
                            ' procedure name and the parameters are sent by name. The names must
                            ' therefore match the procedure's own parameter names.
                            odasrpt.SelectCommand.CommandType = Data.CommandType.StoredProcedure
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@date_from", SqlDbType.DateTime))
                            ' Dates go in as year-first text and become DateTime when the command
                            ' runs. The report header gets the same dates as dd/MM/yyyy.
                            odasrpt.SelectCommand.Parameters("@date_from").Value = Format(Session("rDateFrom"), "yyyy/MM/dd")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@date_to", SqlDbType.DateTime))
                            odasrpt.SelectCommand.Parameters("@date_to").Value = Format(Session("rDateTo"), "yyyy/MM/dd")

                            ' Card bounds are passed as whatever the session holds, with no
                            ' padding or Val applied, so their format must already be what the
                            ' procedure expects. The 20-character size caps the text that is sent.
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@card_from", SqlDbType.VarChar, 20))
                            odasrpt.SelectCommand.Parameters("@card_from").Value = Session("rCardFrom")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@card_to", SqlDbType.VarChar, 20))
                            odasrpt.SelectCommand.Parameters("@card_to").Value = Session("rCardTo")
                            ' The door parameter is declared far wider than the card and
                            ' department parameters: 2000 characters against 20.
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@door", SqlDbType.VarChar, 2000))
                            ' A missing session value leaves Value as Nothing, and ADO.NET then
                            ' sends no @door at all. The procedure's own default, or its
                            ' missing-parameter error, applies.
                            odasrpt.SelectCommand.Parameters("@door").Value = Session("rDoor")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@department", SqlDbType.VarChar, 20))
                            ' A missing department behaves like a missing door. Value stays
                            ' Nothing, and the parameter is left out of the call.
                            odasrpt.SelectCommand.Parameters("@department").Value = Session("rDepartment")

                            Dim dsrpt As New DataSet()
                            ' Fill names the first result table aData, but the report class
                            ' receives the whole DataSet, not just this table.
                            odasrpt.Fill(dsrpt, "aData")
                            ' Every report stores its rows under this one key, and the postback
                            ' branch reads them back by rReportNo. rReportNo and JOAttReport must
                            ' therefore describe the same report, and the stored object must have
                            ' the shape that case passes to its report there.
                            Session("JOAttReport") = dsrpt

                            ' Session("DL").ToString throws when DL is not set. The Catch below
                            ' then sends the user to the info page.
                            Dim rpt As New DailyComplete(dsrpt, Format(Session("rDateFrom"), "dd/MM/yyyy"), Format(Session("rDateTo"), "dd/MM/yyyy"), Session("rCardFrom"), Session("rCardTo"), "Daily Complete Report", Session("DL").ToString)
                            ' The viewer shows the report assigned here. If any step above throws,
                            ' this line is skipped and the Catch redirects, so nothing is bound
                            ' for this request.
                            ReportViewer1.Report = rpt
                        ' Incomplete reuses the DailyComplete report class with its own title
                        ' string. The postback case 2 must pass the same title, or the rebuilt
                        ' report would show a different heading.
                        Case 2 '"Daily Incomplete"
                            Dim odasrpt As SqlDataAdapter
                            If Session("FILO") = True Then
                                ' Each daily case names its procedure pair here. The parameter
                                ' block that follows is the same six parameters in every case
                                ' except where a ToString is added.
                                odasrpt = New SqlDataAdapter("sp_mix_rpt_incomplete", conn)
                            Else
                                odasrpt = New SqlDataAdapter("sp_rpt_daily_incomplete", conn)
                            End If

                            odasrpt.SelectCommand.CommandTimeout = 0
                            odasrpt.SelectCommand.CommandType = Data.CommandType.StoredProcedure
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@date_from", SqlDbType.DateTime))
                            odasrpt.SelectCommand.Parameters("@date_from").Value = Format(Session("rDateFrom"), "yyyy/MM/dd")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@date_to", SqlDbType.DateTime))
                            odasrpt.SelectCommand.Parameters("@date_to").Value = Format(Session("rDateTo"), "yyyy/MM/dd")

                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@card_from", SqlDbType.VarChar, 20))
                            odasrpt.SelectCommand.Parameters("@card_from").Value = Session("rCardFrom")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@card_to", SqlDbType.VarChar, 20))
                            odasrpt.SelectCommand.Parameters("@card_to").Value = Session("rCardTo")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@door", SqlDbType.VarChar, 2000))
                            odasrpt.SelectCommand.Parameters("@door").Value = Session("rDoor")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@department", SqlDbType.VarChar, 20))
                            odasrpt.SelectCommand.Parameters("@department").Value = Session("rDepartment")

                            Dim dsrpt As New DataSet()
                            odasrpt.Fill(dsrpt, "aData")
                            Session("JOAttReport") = dsrpt
                            ' This is the same report class as case 1, so only the procedure and
                            ' the title tell the two reports apart.
                            Dim rpt As New DailyComplete(dsrpt, Format(Session("rDateFrom"), "dd/MM/yyyy"), Format(Session("rDateTo"), "dd/MM/yyyy"), Session("rCardFrom"), Session("rCardTo"), "Daily Incomplete Report", Session("DL").ToString)
                            ReportViewer1.Report = rpt
                        ' The lateness and early-out cases bind report classes whose constructors
                        ' take no title argument, unlike cases 1, 2 and 5.
                        Case 3 '..."Daily Lateness"
                            Dim odasrpt As SqlDataAdapter
                            If Session("FILO") = True Then
                                odasrpt = New SqlDataAdapter("sp_mix_rpt_lateness", conn)
                            Else
                                odasrpt = New SqlDataAdapter("sp_rpt_daily_lateness", conn)
                            End If

                            odasrpt.SelectCommand.CommandTimeout = 0
                            odasrpt.SelectCommand.CommandType = Data.CommandType.StoredProcedure
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@date_from", SqlDbType.DateTime))
                            odasrpt.SelectCommand.Parameters("@date_from").Value = Format(Session("rDateFrom"), "yyyy/MM/dd")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@date_to", SqlDbType.DateTime))
                            odasrpt.SelectCommand.Parameters("@date_to").Value = Format(Session("rDateTo"), "yyyy/MM/dd")

                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@card_from", SqlDbType.VarChar, 20))
                            odasrpt.SelectCommand.Parameters("@card_from").Value = Session("rCardFrom")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@card_to", SqlDbType.VarChar, 20))
                            odasrpt.SelectCommand.Parameters("@card_to").Value = Session("rCardTo")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@door", SqlDbType.VarChar, 2000))
                            odasrpt.SelectCommand.Parameters("@door").Value = Session("rDoor")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@department", SqlDbType.VarChar, 20))
                            odasrpt.SelectCommand.Parameters("@department").Value = Session("rDepartment")

                            Dim dsrpt As New DataSet()
                            odasrpt.Fill(dsrpt, "aData")
                            Session("JOAttReport") = dsrpt
                            ' DailyLateness takes the two formatted dates, the raw card bounds and
                            ' the language name. The postback case 3 passes the cached DataSet to
                            ' the same constructor.
                            Dim rpt As New DailyLateness(dsrpt, Format(Session("rDateFrom"), "dd/MM/yyyy"), Format(Session("rDateTo"), "dd/MM/yyyy"), Session("rCardFrom"), Session("rCardTo"), Session("DL").ToString)
                            ReportViewer1.Report = rpt

                        Case 4 '..."Daily Early Out"
                            Dim odasrpt As SqlDataAdapter
                            If Session("FILO") = True Then
                                odasrpt = New SqlDataAdapter("sp_mix_rpt_earlyout", conn)
                            Else
                                odasrpt = New SqlDataAdapter("sp_rpt_daily_earlyout", conn)
                            End If

                            odasrpt.SelectCommand.CommandTimeout = 0
                            odasrpt.SelectCommand.CommandType = Data.CommandType.StoredProcedure
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@date_from", SqlDbType.DateTime))
                            odasrpt.SelectCommand.Parameters("@date_from").Value = Format(Session("rDateFrom"), "yyyy/MM/dd")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@date_to", SqlDbType.DateTime))
                            odasrpt.SelectCommand.Parameters("@date_to").Value = Format(Session("rDateTo"), "yyyy/MM/dd")

                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@card_from", SqlDbType.VarChar, 20))
                            odasrpt.SelectCommand.Parameters("@card_from").Value = Session("rCardFrom")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@card_to", SqlDbType.VarChar, 20))
                            odasrpt.SelectCommand.Parameters("@card_to").Value = Session("rCardTo")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@door", SqlDbType.VarChar, 2000))
                            odasrpt.SelectCommand.Parameters("@door").Value = Session("rDoor")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@department", SqlDbType.VarChar, 20))
                            odasrpt.SelectCommand.Parameters("@department").Value = Session("rDepartment")

                            Dim dsrpt As New DataSet()
                            odasrpt.Fill(dsrpt, "aData")
                            Session("JOAttReport") = dsrpt
                            ' The postback case 4 rebuilds this same class from the cached DataSet
                            ' with identical date and card arguments.
                            Dim rpt As New DailyEarlyOut(dsrpt, Format(Session("rDateFrom"), "dd/MM/yyyy"), Format(Session("rDateTo"), "dd/MM/yyyy"), Session("rCardFrom"), Session("rCardTo"), Session("DL").ToString)
                            ReportViewer1.Report = rpt
                        ' Overtime differs from cases 1 to 4 in its report class, in its title
                        ' argument and in converting rDoor to text before sending it.
                        Case 5 '..."Daily Overtime"
                            Dim odasrpt As SqlDataAdapter
                            If Session("FILO") = True Then
                                odasrpt = New SqlDataAdapter("sp_mix_rpt_overtime", conn)
                            Else
                                odasrpt = New SqlDataAdapter("sp_rpt_daily_overtime", conn)
                            End If
                            odasrpt.SelectCommand.CommandTimeout = 0
                            odasrpt.SelectCommand.CommandType = Data.CommandType.StoredProcedure
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@date_from", SqlDbType.DateTime))
                            odasrpt.SelectCommand.Parameters("@date_from").Value = Format(Session("rDateFrom"), "yyyy/MM/dd")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@date_to", SqlDbType.DateTime))
                            odasrpt.SelectCommand.Parameters("@date_to").Value = Format(Session("rDateTo"), "yyyy/MM/dd")

                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@card_from", SqlDbType.VarChar, 20))
                            odasrpt.SelectCommand.Parameters("@card_from").Value = Session("rCardFrom")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@card_to", SqlDbType.VarChar, 20))
                            odasrpt.SelectCommand.Parameters("@card_to").Value = Session("rCardTo")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@door", SqlDbType.VarChar, 2000))
                            ' ToString here throws when rDoor is missing, and the outer Catch then
                            ' sends the user to the info page. Most other cases assign the raw
                            ' session value instead.
                            odasrpt.SelectCommand.Parameters("@door").Value = Session("rDoor").ToString
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@department", SqlDbType.VarChar, 20))
                            odasrpt.SelectCommand.Parameters("@department").Value = Session("rDepartment")

                            Dim dsrpt As New DataSet()
                            odasrpt.Fill(dsrpt, "aData")
                            Session("JOAttReport") = dsrpt
                            ' The title passed here is Daily Overtime, without the word Report
                            ' that cases 1 and 2 use. The postback case 5 passes the same text.
                            Dim rpt As New DailyOverTime(dsrpt, Format(Session("rDateFrom"), "dd/MM/yyyy"), Format(Session("rDateTo"), "dd/MM/yyyy"), Session("rCardFrom"), Session("rCardTo"), "Daily Overtime", Session("DL").ToString)
                            ReportViewer1.Report = rpt
                        Case 6 '..."Daily Absentee"
                            Dim odasrpt As SqlDataAdapter
                            ' Both branches name the same procedure, so the absentee report reads
                            ' the same data whether or not FILO is set.
                            If Session("FILO") = True Then
                                odasrpt = New SqlDataAdapter("sp_rpt_daily_absentee", conn)
                            Else
                                odasrpt = New SqlDataAdapter("sp_rpt_daily_absentee", conn)
                            End If

                            odasrpt.SelectCommand.CommandTimeout = 0
                            odasrpt.SelectCommand.CommandType = Data.CommandType.StoredProcedure
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@date_from", SqlDbType.DateTime))
                            odasrpt.SelectCommand.Parameters("@date_from").Value = Format(Session("rDateFrom"), "yyyy/MM/dd")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@date_to", SqlDbType.DateTime))
                            odasrpt.SelectCommand.Parameters("@date_to").Value = Format(Session("rDateTo"), "yyyy/MM/dd")

                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@card_from", SqlDbType.VarChar, 20))
                            odasrpt.SelectCommand.Parameters("@card_from").Value = Session("rCardFrom")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@card_to", SqlDbType.VarChar, 20))
                            odasrpt.SelectCommand.Parameters("@card_to").Value = Session("rCardTo")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@door", SqlDbType.VarChar, 2000))
                            odasrpt.SelectCommand.Parameters("@door").Value = Session("rDoor").ToString
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@department", SqlDbType.VarChar, 20))
                            ' Here the department is converted too, so a missing rDepartment
                            ' throws just as a missing rDoor does, and both reach the outer Catch
                            ' and its redirect.
                            odasrpt.SelectCommand.Parameters("@department").Value = Session("rDepartment").ToString
                            Dim dsrpt As New DataSet()
                            odasrpt.Fill(dsrpt, "aData")
                            Session("JOAttReport") = dsrpt
                            ' DailyAbsentee takes its arguments in the same order as
                            ' DailyLateness: the DataSet, two formatted dates, two card bounds and
                            ' the language.
                            Dim rpt As New DailyAbsentee(dsrpt, Format(Session("rDateFrom"), "dd/MM/yyyy"), Format(Session("rDateTo"), "dd/MM/yyyy"), Session("rCardFrom"), Session("rCardTo"), Session("DL").ToString)
                            ReportViewer1.Report = rpt
                        ' Report 7 runs two procedures, a per-day detail and a summary. It adds
                        ' manual entries and holiday names to the detail rows before binding both
                        ' results to one report.
                        Case 7 '"Daily Complete/Incomplete Summary"//"Daily Combine Detail"
                            Dim odasrpt As SqlDataAdapter
                            If Session("FILO") = True Then
                                odasrpt = New SqlDataAdapter("sp_mix_rpt_combine_detail", conn)
                            Else
                                odasrpt = New SqlDataAdapter("sp_rpt_daily_combine_detail", conn)
                            End If

                            odasrpt.SelectCommand.CommandTimeout = 0
                            odasrpt.SelectCommand.CommandType = Data.CommandType.StoredProcedure
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@date_from", SqlDbType.DateTime))
                            odasrpt.SelectCommand.Parameters("@date_from").Value = Format(Session("rDateFrom"), "yyyy/MM/dd")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@date_to", SqlDbType.DateTime))
                            odasrpt.SelectCommand.Parameters("@date_to").Value = Format(Session("rDateTo"), "yyyy/MM/dd")

                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@card_from", SqlDbType.VarChar, 20))
                            odasrpt.SelectCommand.Parameters("@card_from").Value = Session("rCardFrom")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@card_to", SqlDbType.VarChar, 20))
                            odasrpt.SelectCommand.Parameters("@card_to").Value = Session("rCardTo")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@door", SqlDbType.VarChar, 2000))
                            odasrpt.SelectCommand.Parameters("@door").Value = Session("rDoor")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@department", SqlDbType.VarChar, 20))
                            odasrpt.SelectCommand.Parameters("@department").Value = Session("rDepartment")

                            ' Fill matches the procedure's columns to these by name. Columns the
                            ' procedure does not return stay DBNull.
                            Dim dtResult As New DataTable("DailyCombineDetailResult")
                            ' Every column is typed String. The loop below therefore compares and
                            ' concatenates the values as text, and the Status tests are plain
                            ' string equality.
                            dtResult.Columns.Add("TrDate", GetType(String))
                            dtResult.Columns.Add("DepartmentDesc", GetType(String))
                            dtResult.Columns.Add("CardNo", GetType(String))
                            dtResult.Columns.Add("Name", GetType(String))
                            dtResult.Columns.Add("Region", GetType(String))
                            dtResult.Columns.Add("CompanyName", GetType(String))
                            dtResult.Columns.Add("TrDay", GetType(String))
                            dtResult.Columns.Add("TimeIn", GetType(String))
                            dtResult.Columns.Add("TimeOut", GetType(String))
                            dtResult.Columns.Add("OTMin", GetType(String))
                            dtResult.Columns.Add("OTHour", GetType(String))
                            dtResult.Columns.Add("TotalMin", GetType(String))
                            dtResult.Columns.Add("TotalHour", GetType(String))
                            dtResult.Columns.Add("Status", GetType(String))
                            dtResult.Columns.Add("ManualRemark", GetType(String))
                            ' ManualReason is filled entirely by the loop below, from
                            ' GetManualEntry or GetHolidayDesc. It is never read from the
                            ' procedure's results.
                            dtResult.Columns.Add("ManualReason", GetType(String))

                            ' Filling a table that already has columns adds rows to this schema.
                            ' The adapter's default MissingSchemaAction is Add, so any extra
                            ' columns the procedure returns are appended to the table.
                            odasrpt.Fill(dtResult)
                            ' The adapter is disposed, but conn stays usable. The summary adapter
                            ' further down runs on the same connection object.
                            odasrpt.Dispose()
                            Dim nRow As Integer
                            ' These two receive GetManualEntry's ByRef results. They are reset at
                            ' the top of each pass so that one row's entry cannot carry over to
                            ' the next.
                            Dim aReason As String = ""
                            Dim aRemark As String = ""

                            ' An empty result skips the loop, and the report is still bound with
                            ' an empty detail table and the summary DataSet.
                            If dtResult.Rows.Count > 0 Then
                                For nRow = 0 To dtResult.Rows.Count - 1
                                    aReason = ""
                                    aRemark = ""
                                    ' TrDate arrives as yyyy-MM-dd text and is passed as
                                    ' yyyy/MM/dd, which GetManualEntry compares as text with
                                    ' ManualEntrytbl.TrDate. This opens one connection per row.
                                    GetManualEntry(dtResult.Rows(nRow)("TrDate").ToString.Replace("-", "/"), dtResult.Rows(nRow)("CardNo").ToString, aReason, aRemark)
                                    ' ManualRemark is written on every row, as an empty string
                                    ' when no entry was found, so after this loop it is never
                                    ' DBNull.
                                    dtResult.Rows(nRow)("ManualRemark") = aRemark

                                    ' Any manual reason or remark replaces the procedure's Status
                                    ' with the reason text. When only a remark exists, Status
                                    ' becomes empty.
                                    If aReason = "" And aRemark = "" Then
                                        dtResult.Rows(nRow)("ManualReason") = ""
                                    Else
                                        dtResult.Rows(nRow)("Status") = aReason
                                        ' A reason Sick with a remark flu gives (Sick) flu. A
                                        ' remark with no reason gives () flu.
                                        dtResult.Rows(nRow)("ManualReason") = "(" & aReason & ") " & aRemark
                                    End If

                                    ' This check runs after the override, so a manual reason of
                                    ' Holiday also triggers the holiday lookup. Characters 5-6 of
                                    ' TrDate are the month and 8-9 the day, so TrDate must keep
                                    ' the yyyy-MM-dd layout.
                                    If dtResult.Rows(nRow)("Status") = "Holiday" Then
                                        ' For holidays, ManualReason becomes the holiday name,
                                        ' which discards the manual reason text set above.
                                        dtResult.Rows(nRow)("ManualReason") = GetHolidayDesc(dtResult.Rows(nRow)("TrDate").ToString.Substring(8, 2), dtResult.Rows(nRow)("TrDate").ToString.Substring(5, 2))
                                    End If
                                Next
                            End If

                            ' The summary ignores the door and department filters, which are both
                            ' sent as empty strings. It also uses the sp_rpt_ procedure whatever
                            ' the FILO flag says.
                            Dim odastrpt As New SqlDataAdapter("sp_rpt_daily_combine_summary", conn)
                            odastrpt.SelectCommand.CommandTimeout = 0
                            odastrpt.SelectCommand.CommandType = Data.CommandType.StoredProcedure
                            odastrpt.SelectCommand.Parameters.Add(New SqlParameter("@date_from", SqlDbType.DateTime))
                            odastrpt.SelectCommand.Parameters("@date_from").Value = Format(Session("rDateFrom"), "yyyy/MM/dd")
                            odastrpt.SelectCommand.Parameters.Add(New SqlParameter("@date_to", SqlDbType.DateTime))
                            odastrpt.SelectCommand.Parameters("@date_to").Value = Format(Session("rDateTo"), "yyyy/MM/dd")

                            odastrpt.SelectCommand.Parameters.Add(New SqlParameter("@card_from", SqlDbType.VarChar, 20))
                            odastrpt.SelectCommand.Parameters("@card_from").Value = Session("rCardFrom")
                            odastrpt.SelectCommand.Parameters.Add(New SqlParameter("@card_to", SqlDbType.VarChar, 20))
                            odastrpt.SelectCommand.Parameters("@card_to").Value = Session("rCardTo")
                            ' The summary declares @door with 50 characters instead of 2000,
                            ' though this call only ever sends an empty string.
                            odastrpt.SelectCommand.Parameters.Add(New SqlParameter("@door", SqlDbType.VarChar, 50))
                            odastrpt.SelectCommand.Parameters("@door").Value = ""
                            odastrpt.SelectCommand.Parameters.Add(New SqlParameter("@department", SqlDbType.VarChar, 20))
                            odastrpt.SelectCommand.Parameters("@department").Value = ""

                            Dim dssum As New DataSet
                            ' This table is named after the procedure rather than aData.
                            ' DailyCombineAll receives the whole DataSet together with the
                            ' processed detail table.
                            odastrpt.Fill(dssum, "sp_rpt_daily_combine_summary")
                            odastrpt.Dispose()

                            ' Report 7 keeps two session entries. Its postback branch reads
                            ' JOAttReport as a DataTable and JOAttReport2 as a DataSet.
                            Session("JOAttReport") = dtResult
                            Session("JOAttReport2") = dssum

                            ' Unlike cases 1 to 6, the dates go in as raw session values rather
                            ' than dd/MM/yyyy text, so how they display depends on the report
                            ' class.
                            Dim rpt As New DailyCombineAll(dtResult, dssum, Session("rDateFrom"), Session("rDateTo"), Session("rCardFrom"), Session("rCardTo"), Session("DL").ToString)
                            ReportViewer1.Report = rpt

                        ' Report 8 runs only the combine summary. Unlike the summary inside report
                        ' 7, it picks sp_mix_ or sp_rpt_ by FILO and passes the door and
                        ' department filters.
                        Case 8 '"Daily Complete/Incomplete Summary"

                            Dim odasrpt As SqlDataAdapter
                            If Session("FILO") = True Then
                                odasrpt = New SqlDataAdapter("sp_mix_rpt_combine_summary", conn)
                            Else
                                odasrpt = New SqlDataAdapter("sp_rpt_daily_combine_summary", conn)
                            End If

                            odasrpt.SelectCommand.CommandTimeout = 0
                            odasrpt.SelectCommand.CommandType = Data.CommandType.StoredProcedure
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@date_from", SqlDbType.DateTime))
                            odasrpt.SelectCommand.Parameters("@date_from").Value = Format(Session("rDateFrom"), "yyyy/MM/dd")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@date_to", SqlDbType.DateTime))
                            odasrpt.SelectCommand.Parameters("@date_to").Value = Format(Session("rDateTo"), "yyyy/MM/dd")

                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@card_from", SqlDbType.VarChar, 20))
                            odasrpt.SelectCommand.Parameters("@card_from").Value = Session("rCardFrom")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@card_to", SqlDbType.VarChar, 20))
                            odasrpt.SelectCommand.Parameters("@card_to").Value = Session("rCardTo")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@door", SqlDbType.VarChar, 2000))
                            odasrpt.SelectCommand.Parameters("@door").Value = Session("rDoor")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@department", SqlDbType.VarChar, 20))
                            odasrpt.SelectCommand.Parameters("@department").Value = Session("rDepartment")

                            Dim dsrpt As New DataSet()
                            odasrpt.Fill(dsrpt, "aData")
                            Session("JOAttReport") = dsrpt
                            ' The postback case 8 passes the cached DataSet back to this same
                            ' class with the same raw dates.
                            Dim rpt As New DailyCombineSummary(dsrpt, Session("rDateFrom"), Session("rDateTo"), Session("rCardFrom"), Session("rCardTo"), Session("DL").ToString)
                            ReportViewer1.Report = rpt

                        ' Report 9 fills a wider column set from the combine detail procedure. It
                        ' then binds the table as it stands, with no per-row lookups.
                        Case 9 'Daily Combine In/Out Detail
                            Dim odasrpt As SqlDataAdapter
                            If Session("FILO") = True Then
                                odasrpt = New SqlDataAdapter("sp_mix_rpt_combine_detail", conn)
                            Else
                                odasrpt = New SqlDataAdapter("sp_rpt_daily_combine_detail", conn)
                            End If

                            odasrpt.SelectCommand.CommandTimeout = 0
                            odasrpt.SelectCommand.CommandType = Data.CommandType.StoredProcedure
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@date_from", SqlDbType.DateTime))
                            odasrpt.SelectCommand.Parameters("@date_from").Value = Format(Session("rDateFrom"), "yyyy/MM/dd")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@date_to", SqlDbType.DateTime))
                            odasrpt.SelectCommand.Parameters("@date_to").Value = Format(Session("rDateTo"), "yyyy/MM/dd")

                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@card_from", SqlDbType.VarChar, 20))
                            odasrpt.SelectCommand.Parameters("@card_from").Value = Session("rCardFrom")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@card_to", SqlDbType.VarChar, 20))
                            odasrpt.SelectCommand.Parameters("@card_to").Value = Session("rCardTo")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@door", SqlDbType.VarChar, 2000))
                            odasrpt.SelectCommand.Parameters("@door").Value = Session("rDoor")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@department", SqlDbType.VarChar, 20))
                            odasrpt.SelectCommand.Parameters("@department").Value = Session("rDepartment")

                            ' This uses the same detail procedure as report 7 but does no
                            ' manual-entry or holiday processing. The extra columns get values
                            ' only where the procedure returns columns of those names.
                            Dim dtResult As New DataTable("DailyCombineDetailResult")
                            dtResult.Columns.Add("TrDate", GetType(String))
                            dtResult.Columns.Add("DepartmentDesc", GetType(String))
                            dtResult.Columns.Add("CardNo", GetType(String))
                            dtResult.Columns.Add("Name", GetType(String))
                            dtResult.Columns.Add("Region", GetType(String))
                            dtResult.Columns.Add("CompanyName", GetType(String))
                            dtResult.Columns.Add("TrDay", GetType(String))
                            dtResult.Columns.Add("TimeIn", GetType(String))
                            dtResult.Columns.Add("TimeOut", GetType(String))
                            dtResult.Columns.Add("OTMin", GetType(String))
                            dtResult.Columns.Add("OTHour", GetType(String))
                            dtResult.Columns.Add("TotalMin", GetType(String))
                            dtResult.Columns.Add("TotalHour", GetType(String))
                            dtResult.Columns.Add("Status", GetType(String))
                            dtResult.Columns.Add("ManualRemark", GetType(String))
                            dtResult.Columns.Add("ManualReason", GetType(String))
                            dtResult.Columns.Add("DayType", GetType(String))
                            dtResult.Columns.Add("isWorkDay", GetType(Integer))
                            dtResult.Columns.Add("isOffDay", GetType(Integer))
                            dtResult.Columns.Add("isHoliday", GetType(Integer))
                            dtResult.Columns.Add("isPresent", GetType(Integer))

                            dtResult.Columns.Add("isAbsent", GetType(Integer))

                            ' The four lunch and break time columns exist only in report 9's
                            ' table, not in the tables of reports 7 and 13.
                            dtResult.Columns.Add("LunchOut", GetType(String))
                            dtResult.Columns.Add("LunchIn", GetType(String))
                            dtResult.Columns.Add("BreakOut", GetType(String))
                            dtResult.Columns.Add("BreakIn", GetType(String))

                            odasrpt.Fill(dtResult)
                            odasrpt.Dispose()

                            ' The cached object is a DataTable. Postback case 9 passes it straight
                            ' back to the same report class.
                            Session("JOAttReport") = dtResult

                            Dim rpt As New MonthlyStaffTimeAttendanceReport(dtResult, Session("rDateFrom"), Session("rDateTo"), Session("rCardFrom"), Session("rCardTo"), Session("DL").ToString)
                            ReportViewer1.Report = rpt

                        ' Report 13 uses the same detail procedure as reports 7 and 9. It then
                        ' derives the day type, presence, absence and short-time columns for each
                        ' row in the loop below.
                        Case 13 'Daily Combine In/Out Detail
                            Dim odasrpt As SqlDataAdapter
                            If Session("FILO") = True Then
                                odasrpt = New SqlDataAdapter("sp_mix_rpt_combine_detail", conn)
                            Else
                                odasrpt = New SqlDataAdapter("sp_rpt_daily_combine_detail", conn)
                            End If

                            odasrpt.SelectCommand.CommandTimeout = 0
                            odasrpt.SelectCommand.CommandType = Data.CommandType.StoredProcedure
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@date_from", SqlDbType.DateTime))
                            odasrpt.SelectCommand.Parameters("@date_from").Value = Format(Session("rDateFrom"), "yyyy/MM/dd")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@date_to", SqlDbType.DateTime))
                            odasrpt.SelectCommand.Parameters("@date_to").Value = Format(Session("rDateTo"), "yyyy/MM/dd")

                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@card_from", SqlDbType.VarChar, 20))
                            odasrpt.SelectCommand.Parameters("@card_from").Value = Session("rCardFrom")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@card_to", SqlDbType.VarChar, 20))
                            odasrpt.SelectCommand.Parameters("@card_to").Value = Session("rCardTo")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@door", SqlDbType.VarChar, 2000))
                            odasrpt.SelectCommand.Parameters("@door").Value = Session("rDoor")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@department", SqlDbType.VarChar, 20))
                            odasrpt.SelectCommand.Parameters("@department").Value = Session("rDepartment")

                            Dim dtResult As New DataTable("DailyCombineDetailResult")
                            dtResult.Columns.Add("TrDate", GetType(String))
                            dtResult.Columns.Add("DepartmentDesc", GetType(String))
                            dtResult.Columns.Add("CardNo", GetType(String))
                            dtResult.Columns.Add("Name", GetType(String))
                            dtResult.Columns.Add("Region", GetType(String))
                            dtResult.Columns.Add("CompanyName", GetType(String))
                            dtResult.Columns.Add("TrDay", GetType(String))
                            dtResult.Columns.Add("TimeIn", GetType(String))
                            dtResult.Columns.Add("TimeOut", GetType(String))
                            dtResult.Columns.Add("OTMin", GetType(String))
                            dtResult.Columns.Add("OTHour", GetType(String))
                            dtResult.Columns.Add("TotalMin", GetType(String))
                            dtResult.Columns.Add("TotalHour", GetType(String))
                            dtResult.Columns.Add("Status", GetType(String))
                            dtResult.Columns.Add("ManualRemark", GetType(String))
                            dtResult.Columns.Add("ManualReason", GetType(String))
                            dtResult.Columns.Add("DayType", GetType(String))

                            ' ShortHrs ends up holding hh:mm text from ConvertMinToHour or the
                            ' text 0. ShortMin holds a minute count stored as text.
                            dtResult.Columns.Add("ShortHrs", GetType(String))
                            dtResult.Columns.Add("ShortMin", GetType(String))

                            dtResult.Columns.Add("isWorkDay", GetType(Integer))
                            dtResult.Columns.Add("isOffDay", GetType(Integer))
                            dtResult.Columns.Add("isHoliday", GetType(Integer))
                            dtResult.Columns.Add("isPresent", GetType(Integer))
                            dtResult.Columns.Add("isAbsent", GetType(Integer))

                            ' The b* columns are set only by the loop below. The is* columns above
                            ' get values only from the procedure.
                            dtResult.Columns.Add("bWorkDay", GetType(Integer))
                            dtResult.Columns.Add("bOffDay", GetType(Integer))
                            dtResult.Columns.Add("bHoliday", GetType(Integer))
                            dtResult.Columns.Add("bPresent", GetType(Integer))
                            dtResult.Columns.Add("bAbsent", GetType(Integer))


                            odasrpt.Fill(dtResult)
                            odasrpt.Dispose()

                            ' With no rows, the loop is skipped, and the empty table is still
                            ' cached and bound to the report.
                            If dtResult.Rows.Count > 0 Then
                                Dim nRow As Integer
                                Dim aReason As String = ""
                                Dim aRemark As String = ""
                                For nRow = 0 To dtResult.Rows.Count - 1
                                    aReason = ""
                                    aRemark = ""
                                    ' The ByRef pair is cleared before each call because
                                    ' GetManualEntry leaves it untouched when there is no match or
                                    ' the query fails.
                                    GetManualEntry(dtResult.Rows(nRow)("TrDate").ToString.Replace("-", "/"), dtResult.Rows(nRow)("CardNo").ToString, aReason, aRemark)
                                    dtResult.Rows(nRow)("ManualRemark") = aRemark

                                    If aReason = "" And aRemark = "" Then
                                        dtResult.Rows(nRow)("ManualReason") = ""
                                    Else
                                        ' As in report 7, a manual reason replaces Status, so
                                        ' every test further down in this pass sees the reason
                                        ' text instead of the procedure's status.
                                        dtResult.Rows(nRow)("Status") = aReason
                                        dtResult.Rows(nRow)("ManualReason") = "(" & aReason & ") " & aRemark
                                    End If

                                    ' Here the holiday name is appended to ManualRemark and
                                    ' ManualReason is kept. Report 7 replaces ManualReason
                                    ' instead.
                                    If dtResult.Rows(nRow)("Status") = "Holiday" Then
                                        dtResult.Rows(nRow)("ManualRemark") = dtResult.Rows(nRow)("ManualRemark") & " " & GetHolidayDesc(dtResult.Rows(nRow)("TrDate").ToString.Substring(8, 2), dtResult.Rows(nRow)("TrDate").ToString.Substring(5, 2))
                                        ' The b* columns are only ever set to 1. Rows that do not
                                        ' qualify keep DBNull rather than 0.
                                        dtResult.Rows(nRow)("bHoliday") = 1
                                    End If

                                    ' Every status other than Restday counts as a Work Day,
                                    ' including Holiday and Absent.
                                    If dtResult.Rows(nRow)("Status") = "Restday" Then
                                        ' The test reads the updated Status. A manual reason that
                                        ' replaced Restday therefore turns the row into a Work
                                        ' Day.
                                        dtResult.Rows(nRow)("DayType") = "Off Day"
                                        dtResult.Rows(nRow)("bOffDay") = 1
                                    Else
                                        dtResult.Rows(nRow)("DayType") = "Work Day"
                                        dtResult.Rows(nRow)("bWorkDay") = 1
                                    End If

                                    ' Present means a work day with a non-blank TimeIn. TimeOut is
                                    ' not checked.
                                    If dtResult.Rows(nRow)("DayType") = "Work Day" Then
                                        ' Trim means a TimeIn made only of spaces does not count
                                        ' as present. A DBNull TimeIn becomes an empty string
                                        ' through ToString and also fails the test.
                                        If Trim(dtResult.Rows(nRow)("TimeIn").ToString) <> "" Then
                                            dtResult.Rows(nRow)("bPresent") = 1
                                        End If
                                    End If

                                    ' A row can get both bAbsent and bWorkDay, since Absent is not
                                    ' Restday and so falls into the Work Day branch above.
                                    If dtResult.Rows(nRow)("Status") = "Absent" Then
                                        dtResult.Rows(nRow)("bAbsent") = 1
                                    End If

                                    ' Writing a column's ToString back into it turns DBNull into
                                    ' an empty string and leaves any other text unchanged.
                                    dtResult.Rows(nRow)("TotalHour") = dtResult.Rows(nRow)("TotalHour").ToString
                                    dtResult.Rows(nRow)("OTHour") = dtResult.Rows(nRow)("OTHour").ToString

                                    ' The switch reads Status after any manual override. A row
                                    ' whose lateness status was replaced by a manual reason
                                    ' therefore takes Case Else and gets zero short time.
                                    Select Case dtResult.Rows(nRow)("Status").ToString
                                        Case "Daily Lateness", "Daily Early Out"
                                            ' Rows missing either time get no value here, so
                                            ' ShortHrs and ShortMin stay DBNull.
                                            If Not (dtResult.Rows(nRow)("TimeIn").ToString = "") And Not (dtResult.Rows(nRow)("TimeOut").ToString = "") Then
                                                ' A TotalHour of '07:30' becomes '07.30', and Val
                                                ' gives 7.3. The hours are thus compared against 8
                                                ' with the minutes read as a decimal fraction.
                                                If Val(dtResult.Rows(nRow)("TotalHour").ToString.Replace(":", ".")) < 8 Then
                                                    ' Val of empty text gives 0, so a row with no
                                                    ' TotalMin comes out 480 minutes short, shown as
                                                    ' 08:00.
                                                    Dim aTotalMin As Double = Val(dtResult.Rows(nRow)("TotalMin").ToString)
                                                    Dim aShortMin As Double

                                                    ' Short time is the distance from 480 minutes (8
                                                    ' hours) in either direction. A TotalMin of 450
                                                    ' gives 30, shown as 00:30.
                                                    If aTotalMin > 480 Then
                                                        aShortMin = aTotalMin - 480
                                                    Else
                                                        aShortMin = 480 - aTotalMin
                                                    End If

                                                    ' aShortMin is a Double passed to a Long parameter,
                                                    ' so VB rounds it to the nearest whole number, with
                                                    ' exact halves going to the even neighbour.
                                                    dtResult.Rows(nRow)("ShortHrs") = ConvertMinToHour(aShortMin)
                                                    ' ShortMin is a String column, so a shortfall of 30
                                                    ' minutes is stored as the text 30.
                                                    dtResult.Rows(nRow)("ShortMin") = aShortMin
                                                Else
                                                    ' When the hour part is 8 or more the row has no
                                                    ' short time, and both columns get the text 0 rather
                                                    ' than 00:00.
                                                    dtResult.Rows(nRow)("ShortHrs") = 0
                                                    dtResult.Rows(nRow)("ShortMin") = 0
                                                End If
                                            End If

                                        Case Else
                                            ' Every other status, including a DBNull status turned
                                            ' into empty text, gets zero short time in both
                                            ' columns.
                                            dtResult.Rows(nRow)("ShortHrs") = 0
                                            dtResult.Rows(nRow)("ShortMin") = 0

                                    End Select


                                Next
                            End If

                            ' Report 13 caches only the processed DataTable. Postback case 13
                            ' hands it straight back to this class without redoing the loop.
                            Session("JOAttReport") = dtResult
                            Dim rpt As New MonthlyTimeAttendanceReport(dtResult, Session("rDateFrom"), Session("rDateTo"), Session("rCardFrom"), Session("rCardTo"), Session("DL").ToString)
                            ReportViewer1.Report = rpt

                        ' Reports 20 and 21 build their tables in helper methods that cache and
                        ' bind the report themselves. Neither helper is given the connection
                        ' created above, and each makes its own.
                        Case 20 'Daily In/Out
                            DailyInOut()
                        Case 21 'Daily In/Out Summary (firs In Last Out)
                            ' DailyInOutSummary catches its own errors and writes them to the
                            ' response. Failures in report 21 therefore never reach the redirect
                            ' in the Catch below.
                            DailyInOutSummary()

                        ' Report 22 calls the status variant of the combine detail procedure and
                        ' binds its DataSet unchanged to FirstInLastOut.
                        Case 22 'Daily In/Out
                            Dim odasrpt As SqlDataAdapter
                            If Session("FILO") = True Then
                                odasrpt = New SqlDataAdapter("sp_mix_rpt_daily_combine_detail_status", conn)
                            Else
                                odasrpt = New SqlDataAdapter("sp_rpt_daily_combine_detail_status", conn)
                            End If

                            odasrpt.SelectCommand.CommandTimeout = 0
                            odasrpt.SelectCommand.CommandType = Data.CommandType.StoredProcedure
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@date_from", SqlDbType.DateTime))
                            odasrpt.SelectCommand.Parameters("@date_from").Value = Format(Session("rDateFrom"), "yyyy/MM/dd")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@date_to", SqlDbType.DateTime))
                            odasrpt.SelectCommand.Parameters("@date_to").Value = Format(Session("rDateTo"), "yyyy/MM/dd")

                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@card_from", SqlDbType.VarChar, 20))
                            odasrpt.SelectCommand.Parameters("@card_from").Value = Session("rCardFrom")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@card_to", SqlDbType.VarChar, 20))
                            odasrpt.SelectCommand.Parameters("@card_to").Value = Session("rCardTo")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@door", SqlDbType.VarChar, 2000))
                            odasrpt.SelectCommand.Parameters("@door").Value = Session("rDoor")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@department", SqlDbType.VarChar, 20))
                            odasrpt.SelectCommand.Parameters("@department").Value = Session("rDepartment")

                            Dim dsrpt As New DataSet()
                            odasrpt.Fill(dsrpt, "aData")
                            Session("JOAttReport") = dsrpt
                            Dim rpt As New FirstInLastOut(dsrpt, Format(Session("rDateFrom"), "dd/MM/yyyy"), Format(Session("rDateTo"), "dd/MM/yyyy"), Session("rCardFrom"), Session("rCardTo"), Session("DL").ToString)
                            ReportViewer1.Report = rpt

                        Case 24 'Daily Combine In/Out Detail (By Status)
                            ' Errors in this report are caught here and dropped. The outer Catch
                            ' and its redirect to info.aspx never see them, and the viewer is left
                            ' without a report for this request.
                            Try
                                ' This table fixes the columns that MonthlyTimeAttendanceReport3
                                ' reads. The loop below fills the lunch, overtime, remark and flag
                                ' columns row by row.
                                Dim dtResult As New DataTable("DailyCombineDetailResult")
                                dtResult.Columns.Add("TrDate", GetType(String))
                                dtResult.Columns.Add("TrDay", GetType(String))
                                dtResult.Columns.Add("DepartmentDesc", GetType(String))
                                dtResult.Columns.Add("CardNo", GetType(String))
                                dtResult.Columns.Add("Name", GetType(String))
                                dtResult.Columns.Add("Region", GetType(String))
                                dtResult.Columns.Add("CompanyName", GetType(String))
                                dtResult.Columns.Add("DefinedTimeIn", GetType(String))
                                dtResult.Columns.Add("DefinedTimeOut", GetType(String))
                                dtResult.Columns.Add("TimeIn", GetType(String))
                                dtResult.Columns.Add("TimeOut", GetType(String))
                                dtResult.Columns.Add("TotalHour", GetType(String))
                                dtResult.Columns.Add("Status", GetType(String))
                                dtResult.Columns.Add("LunchOut", GetType(String))
                                dtResult.Columns.Add("LunchIn", GetType(String))
                                dtResult.Columns.Add("LunchStatus", GetType(String))

                                dtResult.Columns.Add("OTIn", GetType(String))
                                dtResult.Columns.Add("OTOut", GetType(String))
                                dtResult.Columns.Add("NormalHour", GetType(String))
                                dtResult.Columns.Add("OT1", GetType(String))
                                dtResult.Columns.Add("OT2", GetType(String))
                                dtResult.Columns.Add("OT3", GetType(String))
                                dtResult.Columns.Add("OT4", GetType(String))
                                dtResult.Columns.Add("ManualRemark", GetType(String))
                                ' IsHolidayOffDay is set by the loop below. IsLateIn, IsEarlyOut,
                                ' LateInHour and EarlyOutHour are never written on this page, so
                                ' they hold only what the procedure returns.
                                dtResult.Columns.Add("IsHolidayOffDay", GetType(Boolean))
                                dtResult.Columns.Add("IsAL", GetType(String))
                                dtResult.Columns.Add("IsML", GetType(String))
                                dtResult.Columns.Add("IsLateIn", GetType(Boolean))
                                dtResult.Columns.Add("IsEarlyOut", GetType(Boolean))
                                dtResult.Columns.Add("LateInHour", GetType(String))
                                dtResult.Columns.Add("EarlyOutHour", GetType(String))
                                dtResult.Columns.Add("NormalOTMin", GetType(String))
                                dtResult.Columns.Add("OffDayOTMin", GetType(String))

                                dtResult.Columns.Add("LunchTotalMin", GetType(String))
                                dtResult.Columns.Add("WorkHourAfterDeduct", GetType(String))

                                ' Scan1 to Scan6 are not set on this page either. They carry
                                ' values only when the procedure returns columns of those names.
                                dtResult.Columns.Add("Scan1", GetType(String))
                                dtResult.Columns.Add("Scan2", GetType(String))
                                dtResult.Columns.Add("Scan3", GetType(String))
                                dtResult.Columns.Add("Scan4", GetType(String))
                                dtResult.Columns.Add("Scan5", GetType(String))
                                dtResult.Columns.Add("Scan6", GetType(String))

                                ' Both branches build the same parameter set. They differ only in
                                ' which status procedure fills the table.
                                Dim odasrpt As SqlDataAdapter
                                If Session("FILO") = True Then
                                    odasrpt = New SqlDataAdapter("sp_mix_rpt_daily_combine_detail_status", conn)
                                    odasrpt.SelectCommand.CommandTimeout = 0
                                    odasrpt.SelectCommand.CommandType = Data.CommandType.StoredProcedure
                                    odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@date_from", SqlDbType.DateTime))
                                    odasrpt.SelectCommand.Parameters("@date_from").Value = Format(Session("rDateFrom"), "yyyy/MM/dd")
                                    odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@date_to", SqlDbType.DateTime))
                                    odasrpt.SelectCommand.Parameters("@date_to").Value = Format(Session("rDateTo"), "yyyy/MM/dd")

                                    odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@card_from", SqlDbType.VarChar, 20))
                                    odasrpt.SelectCommand.Parameters("@card_from").Value = Session("rCardFrom")
                                    odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@card_to", SqlDbType.VarChar, 20))
                                    odasrpt.SelectCommand.Parameters("@card_to").Value = Session("rCardTo")
                                    odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@door", SqlDbType.VarChar, 2000))
                                    odasrpt.SelectCommand.Parameters("@door").Value = Session("rDoor")
                                    odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@department", SqlDbType.VarChar, 20))
                                    odasrpt.SelectCommand.Parameters("@department").Value = Session("rDepartment")

                                    ' Filling dtResult directly keeps the predeclared column
                                    ' types, so the loop below writes into this schema and the
                                    ' Boolean columns accept True and False.
                                    odasrpt.Fill(dtResult)
                                    odasrpt.Dispose()
                                Else
                                    odasrpt = New SqlDataAdapter("sp_rpt_daily_combine_detail_status", conn)
                                    odasrpt.SelectCommand.CommandTimeout = 0
                                    odasrpt.SelectCommand.CommandType = Data.CommandType.StoredProcedure
                                    odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@date_from", SqlDbType.DateTime))
                                    odasrpt.SelectCommand.Parameters("@date_from").Value = Format(Session("rDateFrom"), "yyyy/MM/dd")
                                    odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@date_to", SqlDbType.DateTime))
                                    odasrpt.SelectCommand.Parameters("@date_to").Value = Format(Session("rDateTo"), "yyyy/MM/dd")

                                    odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@card_from", SqlDbType.VarChar, 20))
                                    odasrpt.SelectCommand.Parameters("@card_from").Value = Session("rCardFrom")
                                    odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@card_to", SqlDbType.VarChar, 20))
                                    odasrpt.SelectCommand.Parameters("@card_to").Value = Session("rCardTo")
                                    odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@door", SqlDbType.VarChar, 2000))
                                    odasrpt.SelectCommand.Parameters("@door").Value = Session("rDoor")
                                    odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@department", SqlDbType.VarChar, 20))
                                    odasrpt.SelectCommand.Parameters("@department").Value = Session("rDepartment")

                                    odasrpt.Fill(dtResult)
                                    odasrpt.Dispose()
                                End If
                                If dtResult.Rows.Count > 0 Then
                                    Dim i As Integer
                                    ' Each non-absent row costs one overtime procedure call and
                                    ' one manual-entry query, plus a holiday query for NW rows.
                                    ' Run time therefore grows with the number of rows.
                                    For i = 0 To dtResult.Rows.Count - 1
                                        ' Absent rows skip all per-row lookups. Their lunch and
                                        ' overtime fields are blanked and the remark is set to
                                        ' Absent.
                                        If dtResult.Rows(i)("Status").ToString.Contains("AB") Then
                                            dtResult.Rows(i)("OTIn") = ""
                                            dtResult.Rows(i)("OTOut") = ""
                                            dtResult.Rows(i)("LunchIn") = ""
                                            dtResult.Rows(i)("LunchOut") = ""
                                            dtResult.Rows(i)("LunchStatus") = ""
                                            ' Absent rows get zero overtime as 00:00:00 text.
                                            ' NormalOTMin, OffDayOTMin and WorkHourAfterDeduct are
                                            ' set only in the Else branch, so these rows keep
                                            ' whatever the procedure returned for them.
                                            dtResult.Rows(i)("OT1") = "00:00:00"
                                            dtResult.Rows(i)("OT2") = "00:00:00"
                                            dtResult.Rows(i)("OT3") = "00:00:00"
                                            dtResult.Rows(i)("OT4") = "00:00:00"
                                            dtResult.Rows(i)("ManualRemark") = "Absent"
                                        Else
                                            'get OT detail
                                            If Session("FILO") = True Then
                                                ' The odasrpt variable is reused for a fresh adapter
                                                ' on every row, and each one is disposed right after
                                                ' its Fill.
                                                odasrpt = New SqlDataAdapter("sp_mix_rpt_overtime", conn)
                                            Else
                                                odasrpt = New SqlDataAdapter("sp_rpt_daily_overtime", conn)
                                            End If

                                            odasrpt.SelectCommand.CommandTimeout = 0
                                            odasrpt.SelectCommand.CommandType = Data.CommandType.StoredProcedure
                                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@date_from", SqlDbType.DateTime))
                                            ' The row's own TrDate, with dashes turned to slashes,
                                            ' serves as both bounds, so the overtime query covers
                                            ' only that one day.
                                            odasrpt.SelectCommand.Parameters("@date_from").Value = dtResult.Rows(i)("TrDate").ToString.Replace("-", "/")
                                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@date_to", SqlDbType.DateTime))
                                            odasrpt.SelectCommand.Parameters("@date_to").Value = dtResult.Rows(i)("TrDate").ToString.Replace("-", "/")

                                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@card_from", SqlDbType.VarChar, 20))
                                            ' Val turns the card text into a number, so
                                            ' '0000001234' is sent as 1234 without its leading
                                            ' zeros. This makes one procedure call per row, for
                                            ' that single date and card.
                                            odasrpt.SelectCommand.Parameters("@card_from").Value = Val(dtResult.Rows(i)("CardNo").ToString)
                                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@card_to", SqlDbType.VarChar, 20))
                                            odasrpt.SelectCommand.Parameters("@card_to").Value = Val(dtResult.Rows(i)("CardNo").ToString)
                                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@door", SqlDbType.VarChar, 2000))
                                            ' Door and department still come from session, so each
                                            ' per-row lookup keeps the page's filters.
                                            odasrpt.SelectCommand.Parameters("@door").Value = Session("rDoor")
                                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@department", SqlDbType.VarChar, 20))
                                            odasrpt.SelectCommand.Parameters("@department").Value = Session("rDepartment")

                                            Dim dsLunch As New DataSet()
                                            ' The result table is named aOT, and only its first
                                            ' row is read below.
                                            odasrpt.Fill(dsLunch, "aOT")
                                            odasrpt.Dispose()

                                            ' OT2 to OT4 are reset to zero for every non-absent
                                            ' row, and nothing on this page fills them afterwards.
                                            dtResult.Rows(i)("OT1") = "00:00:00"
                                            dtResult.Rows(i)("OT2") = "00:00:00"
                                            dtResult.Rows(i)("OT3") = "00:00:00"
                                            dtResult.Rows(i)("OT4") = "00:00:00"

                                            If dsLunch.Tables("aOT").Rows.Count > 0 Then
                                                ' Only the first returned row counts, and only when
                                                ' its OTMin is above zero. Otherwise OTIn and OTOut
                                                ' keep whatever the status procedure returned.
                                                If Val(dsLunch.Tables("aOT").Rows(0)("OTMin")) > 0 Then
                                                    ' OTIn comes from the overtime procedure's OTIn
                                                    ' column, OTOut from its TimeOut column and OT1 from
                                                    ' its OTHour column.
                                                    dtResult.Rows(i)("OTIn") = dsLunch.Tables("aOT").Rows(0)("OTIn")
                                                    dtResult.Rows(i)("OTOut") = dsLunch.Tables("aOT").Rows(0)("TimeOut")
                                                    dtResult.Rows(i)("OT1") = dsLunch.Tables("aOT").Rows(0)("OTHour")
                                                End If
                                            End If

                                            dsLunch.Dispose()
                                            Dim aReason As String = ""
                                            Dim aRemark As String = ""
                                            ' Only the remark from the manual entry is used here.
                                            ' The returned reason is not written to Status, unlike
                                            ' reports 7 and 13.
                                            GetManualEntry(dtResult.Rows(i)("TrDate").ToString.Replace("-", "/"), dtResult.Rows(i)("CardNo").ToString, aReason, aRemark)
                                            ' The remark is written even when empty. The
                                            ' lunch-status step below tests it to decide whether
                                            ' to add a + separator.
                                            dtResult.Rows(i)("ManualRemark") = aRemark
                                            ' Status codes are matched by substring, so a combined
                                            ' status can raise several flags at once. NW, AL and
                                            ' ML are each checked on their own.
                                            If dtResult.Rows(i)("Status").ToString.Contains("NW") Then
                                                ' Characters 8-9 and 5-6 give the day and month, so
                                                ' TrDate must be in yyyy-MM-dd form here too.
                                                dtResult.Rows(i)("ManualRemark") = dtResult.Rows(i)("ManualRemark") & " " & GetHolidayDesc(dtResult.Rows(i)("TrDate").ToString.Substring(8, 2), dtResult.Rows(i)("TrDate").ToString.Substring(5, 2))
                                            End If

                                            ' The lunch status is always appended. It is joined
                                            ' with + when a remark or holiday name is already
                                            ' present; otherwise it becomes the whole remark.
                                            If dtResult.Rows(i)("ManualRemark").ToString <> "" Then
                                                ' A remark of Late bus with a LunchStatus of Over
                                                ' becomes Late bus+Over.
                                                dtResult.Rows(i)("ManualRemark") &= "+" & dtResult.Rows(i)("LunchStatus")
                                            Else
                                                dtResult.Rows(i)("ManualRemark") = dtResult.Rows(i)("LunchStatus")
                                            End If

                                            If dtResult.Rows(i)("Status").ToString.Contains("NW") Then
                                                dtResult.Rows(i)("IsHolidayOffDay") = True
                                            Else
                                                dtResult.Rows(i)("IsHolidayOffDay") = False
                                            End If

                                            ' IsAL and IsML are String columns, so the flag is the
                                            ' text 1 or an empty string, not a number.
                                            If dtResult.Rows(i)("Status").ToString.Contains("AL") Then
                                                dtResult.Rows(i)("IsAL") = 1
                                            Else
                                                dtResult.Rows(i)("IsAL") = ""
                                            End If

                                            If dtResult.Rows(i)("Status").ToString.Contains("ML") Then
                                                dtResult.Rows(i)("IsML") = 1
                                            Else
                                                dtResult.Rows(i)("IsML") = ""
                                            End If

                                            ' NW days send the overtime to OffDayOTMin, and all
                                            ' other days send it to NormalOTMin. The unused column
                                            ' gets 00:00.
                                            If dtResult.Rows(i)("IsHolidayOffDay") = True Then
                                                ' OT1 holds either the overtime procedure's OTHour
                                                ' text or 00:00:00. The chosen column carries that
                                                ' text, while the other column gets the shorter
                                                ' 00:00.
                                                dtResult.Rows(i)("OffDayOTMin") = dtResult.Rows(i)("OT1")
                                                dtResult.Rows(i)("NormalOTMin") = "00:00"
                                            Else
                                                dtResult.Rows(i)("NormalOTMin") = dtResult.Rows(i)("OT1")
                                                dtResult.Rows(i)("OffDayOTMin") = "00:00"
                                            End If

                                            ' Val stops at the first non-numeric character, so
                                            ' '08:30' reads as 8 and only the hour part is
                                            ' compared. A total of '01:45' reads as 1 and gives
                                            ' 00:00; the deduction starts from a two-hour total.
                                            If Val(dtResult.Rows(i)("TotalHour")) > 1 Then
                                                ' TotalHour text such as '08:30' converts to a
                                                ' DateTime at that time of day. Subtracting a
                                                ' LunchTotalMin of 45 gives 07:45. Val("-" &
                                                ' LunchTotalMin) negates the minutes and yields 0
                                                ' when LunchTotalMin is empty.
                                                Dim aTotal As DateTime = dtResult.Rows(i)("TotalHour")
                                                Dim aNewTotal As DateTime = aTotal.AddMinutes(Val("-" & dtResult.Rows(i)("LunchTotalMin")))

                                                ' HH:mm keeps only the time of day, so a deduction
                                                ' that crosses midnight wraps around: 02:00 less 150
                                                ' minutes shows as 23:30.
                                                dtResult.Rows(i)("WorkHourAfterDeduct") = Format(aNewTotal, "HH:mm").ToString
                                            Else
                                                dtResult.Rows(i)("WorkHourAfterDeduct") = "00:00"
                                            End If
                                        End If

                                    Next
                                End If

                                ' When a step above throws, this line is skipped, and JOAttReport
                                ' keeps whatever an earlier request stored there.
                                Session("JOAttReport") = dtResult

                                Dim rpt As New MonthlyTimeAttendanceReport3(dtResult, Session("rDateFrom"), Session("rDateTo"), Session("rCardFrom"), Session("rCardTo"), Session("DL").ToString)
                                ReportViewer1.Report = rpt

                            Catch ex As Exception
                            End Try

                        Case 23
                            ' The FILO path builds a DataTable with per-row overtime and lunch
                            ' lookups. The other path fills a DataSet from the summary status
                            ' procedure. CheckList is given whichever of the two was built, and
                            ' that same object is stored in session.
                            If Session("FILO") = True Then
                                ' This column set is narrower than report 24's. It has no
                                ' LunchStatus, ManualRemark or flag columns, so no remark or
                                ' holiday processing happens in this branch.
                                Dim dtResult As New DataTable("DailyCombineDetailResult")
                                dtResult.Columns.Add("TrDate", GetType(String))
                                dtResult.Columns.Add("TrDay", GetType(String))
                                dtResult.Columns.Add("DepartmentDesc", GetType(String))
                                dtResult.Columns.Add("CardNo", GetType(String))
                                dtResult.Columns.Add("Name", GetType(String))
                                dtResult.Columns.Add("Region", GetType(String))
                                dtResult.Columns.Add("CompanyName", GetType(String))
                                dtResult.Columns.Add("DefinedTimeIn", GetType(String))
                                dtResult.Columns.Add("DefinedTimeOut", GetType(String))
                                dtResult.Columns.Add("TimeIn", GetType(String))
                                dtResult.Columns.Add("TimeOut", GetType(String))
                                dtResult.Columns.Add("TotalHour", GetType(String))
                                dtResult.Columns.Add("Status", GetType(String))
                                dtResult.Columns.Add("LunchOut", GetType(String))
                                dtResult.Columns.Add("LunchIn", GetType(String))
                                dtResult.Columns.Add("OTIn", GetType(String))
                                dtResult.Columns.Add("OTOut", GetType(String))
                                dtResult.Columns.Add("NormalHour", GetType(String))
                                dtResult.Columns.Add("OT1", GetType(String))
                                dtResult.Columns.Add("OT2", GetType(String))
                                dtResult.Columns.Add("OT3", GetType(String))
                                dtResult.Columns.Add("OT4", GetType(String))
                                Dim odasrpt As SqlDataAdapter

                                ' Inside the FILO branch, the sp_mix_ status procedure is used
                                ' unconditionally.
                                odasrpt = New SqlDataAdapter("sp_mix_rpt_daily_combine_detail_status", conn)
                                odasrpt.SelectCommand.CommandTimeout = 0
                                odasrpt.SelectCommand.CommandType = Data.CommandType.StoredProcedure
                                odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@date_from", SqlDbType.DateTime))
                                odasrpt.SelectCommand.Parameters("@date_from").Value = Format(Session("rDateFrom"), "yyyy/MM/dd")
                                odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@date_to", SqlDbType.DateTime))
                                odasrpt.SelectCommand.Parameters("@date_to").Value = Format(Session("rDateTo"), "yyyy/MM/dd")

                                odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@card_from", SqlDbType.VarChar, 20))
                                odasrpt.SelectCommand.Parameters("@card_from").Value = Session("rCardFrom")
                                odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@card_to", SqlDbType.VarChar, 20))
                                odasrpt.SelectCommand.Parameters("@card_to").Value = Session("rCardTo")
                                odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@door", SqlDbType.VarChar, 2000))
                                odasrpt.SelectCommand.Parameters("@door").Value = Session("rDoor")
                                odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@department", SqlDbType.VarChar, 20))
                                odasrpt.SelectCommand.Parameters("@department").Value = Session("rDepartment")

                                odasrpt.Fill(dtResult)
                                odasrpt.Dispose()
                                If dtResult.Rows.Count > 0 Then
                                    Dim i As Integer
                                    For i = 0 To dtResult.Rows.Count - 1
                                        ' Absent rows are only blanked here. Unlike report 24, no
                                        ' remark is written and no manual-entry lookup is made.
                                        If dtResult.Rows(i)("Status").ToString.Contains("AB") Then
                                            dtResult.Rows(i)("OTIn") = ""
                                            dtResult.Rows(i)("OTOut") = ""
                                            dtResult.Rows(i)("LunchIn") = ""
                                            dtResult.Rows(i)("LunchOut") = ""
                                            dtResult.Rows(i)("OT1") = "00:00:00"
                                            dtResult.Rows(i)("OT2") = "00:00:00"
                                            dtResult.Rows(i)("OT3") = "00:00:00"
                                            dtResult.Rows(i)("OT4") = "00:00:00"
                                        Else
                                            'get OT detail
                                            odasrpt = New SqlDataAdapter("sp_mix_rpt_overtime", conn)
                                            odasrpt.SelectCommand.CommandTimeout = 0
                                            odasrpt.SelectCommand.CommandType = Data.CommandType.StoredProcedure
                                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@date_from", SqlDbType.DateTime))
                                            odasrpt.SelectCommand.Parameters("@date_from").Value = dtResult.Rows(i)("TrDate").ToString.Replace("-", "/")
                                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@date_to", SqlDbType.DateTime))
                                            odasrpt.SelectCommand.Parameters("@date_to").Value = dtResult.Rows(i)("TrDate").ToString.Replace("-", "/")

                                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@card_from", SqlDbType.VarChar, 20))
                                            odasrpt.SelectCommand.Parameters("@card_from").Value = Val(dtResult.Rows(i)("CardNo").ToString)
                                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@card_to", SqlDbType.VarChar, 20))
                                            odasrpt.SelectCommand.Parameters("@card_to").Value = Val(dtResult.Rows(i)("CardNo").ToString)
                                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@door", SqlDbType.VarChar, 2000))
                                            odasrpt.SelectCommand.Parameters("@door").Value = Session("rDoor")
                                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@department", SqlDbType.VarChar, 20))
                                            odasrpt.SelectCommand.Parameters("@department").Value = Session("rDepartment")

                                            Dim dsLunch As New DataSet()
                                            odasrpt.Fill(dsLunch, "aOT")
                                            odasrpt.Dispose()

                                            dtResult.Rows(i)("OT1") = "00:00:00"
                                            dtResult.Rows(i)("OT2") = "00:00:00"
                                            dtResult.Rows(i)("OT3") = "00:00:00"
                                            dtResult.Rows(i)("OT4") = "00:00:00"

                                            If dsLunch.Tables("aOT").Rows.Count > 0 Then
                                                If Val(dsLunch.Tables("aOT").Rows(0)("OTMin")) > 0 Then
                                                    dtResult.Rows(i)("OTIn") = dsLunch.Tables("aOT").Rows(0)("OTIn")
                                                    dtResult.Rows(i)("OTOut") = dsLunch.Tables("aOT").Rows(0)("TimeOut")
                                                    dtResult.Rows(i)("OT1") = dsLunch.Tables("aOT").Rows(0)("OTHour")
                                                End If
                                            End If

                                            dsLunch.Dispose()

                                            'get lunch detail
                                            Dim odaLunch As New SqlDataAdapter("sp_mix_rpt_lunch_complete", conn)
                                            odaLunch.SelectCommand.CommandTimeout = 0
                                            odaLunch.SelectCommand.CommandType = Data.CommandType.StoredProcedure
                                            odaLunch.SelectCommand.Parameters.Add(New SqlParameter("@date_from", SqlDbType.DateTime))
                                            odaLunch.SelectCommand.Parameters("@date_from").Value = dtResult.Rows(i)("TrDate").ToString.Replace("-", "/")
                                            odaLunch.SelectCommand.Parameters.Add(New SqlParameter("@date_to", SqlDbType.DateTime))
                                            odaLunch.SelectCommand.Parameters("@date_to").Value = dtResult.Rows(i)("TrDate").ToString.Replace("-", "/")

                                            odaLunch.SelectCommand.Parameters.Add(New SqlParameter("@card_from", SqlDbType.VarChar, 20))
                                            odaLunch.SelectCommand.Parameters("@card_from").Value = Val(dtResult.Rows(i)("CardNo").ToString)
                                            odaLunch.SelectCommand.Parameters.Add(New SqlParameter("@card_to", SqlDbType.VarChar, 20))
                                            odaLunch.SelectCommand.Parameters("@card_to").Value = Val(dtResult.Rows(i)("CardNo").ToString)
                                            odaLunch.SelectCommand.Parameters.Add(New SqlParameter("@door", SqlDbType.VarChar, 2000))
                                            odaLunch.SelectCommand.Parameters("@door").Value = Session("rDoor")
                                            odaLunch.SelectCommand.Parameters.Add(New SqlParameter("@department", SqlDbType.VarChar, 20))
                                            odaLunch.SelectCommand.Parameters("@department").Value = Session("rDepartment")

                                            Dim dsLunch2 As New DataSet()
                                            ' The lunch result table is named aLunch. As with the
                                            ' overtime lookup, only its first row is used.
                                            odaLunch.Fill(dsLunch2, "aLunch")
                                            odaLunch.Dispose()

                                            ' LunchOut and LunchIn come from the first lunch row
                                            ' for that card and date. With no row, the status
                                            ' procedure's values stay.
                                            If dsLunch2.Tables("aLunch").Rows.Count > 0 Then
                                                ' The lunch procedure's TimeOut becomes LunchOut and
                                                ' its TimeIn becomes LunchIn.
                                                dtResult.Rows(i)("LunchOut") = dsLunch2.Tables("aLunch").Rows(0)("TimeOut")
                                                dtResult.Rows(i)("LunchIn") = dsLunch2.Tables("aLunch").Rows(0)("TimeIn")
                                            End If

                                            dsLunch2.Dispose()
                                        End If

                                    Next
                                End If

                                Session("JOAttReport") = dtResult
                                ' CheckList is given a DataTable here and a DataSet in the Else
                                ' branch. Postback case 23 tests the cached object's type to
                                ' choose the matching constructor.
                                Dim rpt As New CheckList(dtResult, Session("rDateFrom"), Session("rDateTo"), Session("rCardFrom"), Session("rCardTo"), Session("DL").ToString)
                                ReportViewer1.Report = rpt
                            Else
                                Dim odasrpt As SqlDataAdapter

                                ' Without FILO there are no per-row lookups. The summary status
                                ' procedure's rows go straight into CheckList.
                                odasrpt = New SqlDataAdapter("sp_rpt_daily_combine_summary_status", conn)
                                odasrpt.SelectCommand.CommandTimeout = 0
                                odasrpt.SelectCommand.CommandType = Data.CommandType.StoredProcedure
                                odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@date_from", SqlDbType.DateTime))
                                odasrpt.SelectCommand.Parameters("@date_from").Value = Format(Session("rDateFrom"), "yyyy/MM/dd")
                                odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@date_to", SqlDbType.DateTime))
                                odasrpt.SelectCommand.Parameters("@date_to").Value = Format(Session("rDateTo"), "yyyy/MM/dd")

                                odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@card_from", SqlDbType.VarChar, 20))
                                odasrpt.SelectCommand.Parameters("@card_from").Value = Session("rCardFrom")
                                odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@card_to", SqlDbType.VarChar, 20))
                                odasrpt.SelectCommand.Parameters("@card_to").Value = Session("rCardTo")
                                odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@door", SqlDbType.VarChar, 2000))
                                odasrpt.SelectCommand.Parameters("@door").Value = Session("rDoor")
                                odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@department", SqlDbType.VarChar, 20))
                                odasrpt.SelectCommand.Parameters("@department").Value = Session("rDepartment")

                                Dim dsrpt As New DataSet()
                                odasrpt.Fill(dsrpt, "aData")
                                Session("JOAttReport") = dsrpt
                                Dim rpt As New CheckList(dsrpt, Session("rDateFrom"), Session("rDateTo"), Session("rCardFrom"), Session("rCardTo"), Session("DL").ToString)
                                ReportViewer1.Report = rpt
                            End If

                        ' Report 244 fills from the same status procedure as report 22 but binds
                        ' FirstInLastOut2.
                        Case 244
                            Dim odasrpt As SqlDataAdapter
                            If Session("FILO") = True Then
                                odasrpt = New SqlDataAdapter("sp_mix_rpt_daily_combine_detail_status", conn)
                            Else
                                odasrpt = New SqlDataAdapter("sp_rpt_daily_combine_detail_status", conn)
                            End If

                            odasrpt.SelectCommand.CommandTimeout = 0
                            odasrpt.SelectCommand.CommandType = Data.CommandType.StoredProcedure
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@date_from", SqlDbType.DateTime))
                            odasrpt.SelectCommand.Parameters("@date_from").Value = Format(Session("rDateFrom"), "yyyy/MM/dd")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@date_to", SqlDbType.DateTime))
                            odasrpt.SelectCommand.Parameters("@date_to").Value = Format(Session("rDateTo"), "yyyy/MM/dd")

                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@card_from", SqlDbType.VarChar, 20))
                            odasrpt.SelectCommand.Parameters("@card_from").Value = Session("rCardFrom")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@card_to", SqlDbType.VarChar, 20))
                            odasrpt.SelectCommand.Parameters("@card_to").Value = Session("rCardTo")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@door", SqlDbType.VarChar, 2000))
                            odasrpt.SelectCommand.Parameters("@door").Value = Session("rDoor")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@department", SqlDbType.VarChar, 20))
                            odasrpt.SelectCommand.Parameters("@department").Value = Session("rDepartment")

                            Dim dsrpt As New DataSet()
                            odasrpt.Fill(dsrpt, "aData")
                            Session("JOAttReport") = dsrpt
                            Dim rpt As New FirstInLastOut2(dsrpt, Format(Session("rDateFrom"), "dd/MM/yyyy"), Format(Session("rDateTo"), "dd/MM/yyyy"), Session("rCardFrom"), Session("rCardTo"), Session("DL").ToString)
                            ReportViewer1.Report = rpt
                    End Select
                ElseIf Session("rReportType") = "AUDIT" Then
                    ' The audit report takes its SQL from session and runs it on its own
                    ' connection. Its errors still reach the Catch below.
                    ShowAuditTrial()
                Else
                    Select Case Session("rReportNo")
                        Case 14 '"Break Complete"
                            ' The break reports always use the sp_rpt_ procedures; the FILO flag
                            ' is not consulted.
                            Dim odasrpt As SqlDataAdapter = New SqlDataAdapter("sp_rpt_daily_break_complete", conn)

                            odasrpt.SelectCommand.CommandTimeout = 0
                            odasrpt.SelectCommand.CommandType = Data.CommandType.StoredProcedure
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@date_from", SqlDbType.DateTime))
                            odasrpt.SelectCommand.Parameters("@date_from").Value = Format(Session("rDateFrom"), "yyyy/MM/dd")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@date_to", SqlDbType.DateTime))
                            odasrpt.SelectCommand.Parameters("@date_to").Value = Format(Session("rDateTo"), "yyyy/MM/dd")

                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@card_from", SqlDbType.VarChar, 20))
                            odasrpt.SelectCommand.Parameters("@card_from").Value = Session("rCardFrom")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@card_to", SqlDbType.VarChar, 20))
                            odasrpt.SelectCommand.Parameters("@card_to").Value = Session("rCardTo")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@door", SqlDbType.VarChar, 2000))
                            odasrpt.SelectCommand.Parameters("@door").Value = Session("rDoor")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@department", SqlDbType.VarChar, 20))
                            odasrpt.SelectCommand.Parameters("@department").Value = Session("rDepartment")

                            Dim dsrpt As New DataSet()
                            odasrpt.Fill(dsrpt, "aData")
                            Session("JOAttReport") = dsrpt
                            ' Break Complete and Break Incomplete share BreakReport and differ
                            ' only in their procedure and title.
                            Dim rpt As New BreakReport(dsrpt, Format(Session("rDateFrom"), "dd/MM/yyyy"), Format(Session("rDateTo"), "dd/MM/yyyy"), Session("rCardFrom"), Session("rCardTo"), "Break Complete Report", Session("DL").ToString)
                            ReportViewer1.Report = rpt
                        Case 15 '..."Break Incomplete"
                            Dim odasrpt As SqlDataAdapter = New SqlDataAdapter("sp_rpt_daily_break_incomplete", conn)

                            odasrpt.SelectCommand.CommandTimeout = 0
                            odasrpt.SelectCommand.CommandType = Data.CommandType.StoredProcedure
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@date_from", SqlDbType.DateTime))
                            odasrpt.SelectCommand.Parameters("@date_from").Value = Format(Session("rDateFrom"), "yyyy/MM/dd")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@date_to", SqlDbType.DateTime))
                            odasrpt.SelectCommand.Parameters("@date_to").Value = Format(Session("rDateTo"), "yyyy/MM/dd")

                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@card_from", SqlDbType.VarChar, 20))
                            odasrpt.SelectCommand.Parameters("@card_from").Value = Session("rCardFrom")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@card_to", SqlDbType.VarChar, 20))
                            odasrpt.SelectCommand.Parameters("@card_to").Value = Session("rCardTo")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@door", SqlDbType.VarChar, 2000))
                            odasrpt.SelectCommand.Parameters("@door").Value = Session("rDoor")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@department", SqlDbType.VarChar, 20))
                            odasrpt.SelectCommand.Parameters("@department").Value = Session("rDepartment")

                            Dim dsrpt As New DataSet()
                            odasrpt.Fill(dsrpt, "aData")
                            Session("JOAttReport") = dsrpt
                            Dim rpt As New BreakReport(dsrpt, Format(Session("rDateFrom"), "dd/MM/yyyy"), Format(Session("rDateTo"), "dd/MM/yyyy"), Session("rCardFrom"), Session("rCardTo"), "Break Incomplete Report", Session("DL").ToString)
                            ReportViewer1.Report = rpt
                        ' Unlike the break reports, the lunch reports choose between the sp_mix_
                        ' and sp_rpt_ procedures by FILO.
                        Case 16 '"Lunch Complete"
                            Dim odasrpt As SqlDataAdapter

                            If Session("FILO") = True Then
                                odasrpt = New SqlDataAdapter("sp_mix_rpt_lunch_complete", conn)
                            Else
                                odasrpt = New SqlDataAdapter("sp_rpt_daily_lunch_complete", conn)
                            End If

                            odasrpt.SelectCommand.CommandTimeout = 0
                            odasrpt.SelectCommand.CommandType = Data.CommandType.StoredProcedure
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@date_from", SqlDbType.DateTime))
                            odasrpt.SelectCommand.Parameters("@date_from").Value = Format(Session("rDateFrom"), "yyyy/MM/dd")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@date_to", SqlDbType.DateTime))
                            odasrpt.SelectCommand.Parameters("@date_to").Value = Format(Session("rDateTo"), "yyyy/MM/dd")

                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@card_from", SqlDbType.VarChar, 20))
                            odasrpt.SelectCommand.Parameters("@card_from").Value = Session("rCardFrom")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@card_to", SqlDbType.VarChar, 20))
                            odasrpt.SelectCommand.Parameters("@card_to").Value = Session("rCardTo")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@door", SqlDbType.VarChar, 2000))
                            odasrpt.SelectCommand.Parameters("@door").Value = Session("rDoor")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@department", SqlDbType.VarChar, 20))
                            odasrpt.SelectCommand.Parameters("@department").Value = Session("rDepartment")

                            Dim dsrpt As New DataSet()
                            odasrpt.Fill(dsrpt, "aData")
                            Session("JOAttReport") = dsrpt
                            Dim rpt As New LunchReport(dsrpt, Format(Session("rDateFrom"), "dd/MM/yyyy"), Format(Session("rDateTo"), "dd/MM/yyyy"), Session("rCardFrom"), Session("rCardTo"), "Lunch Complete Report", Session("DL").ToString)
                            ReportViewer1.Report = rpt
                        Case 17 '..."Lunch Incomplete"
                            Dim odasrpt As SqlDataAdapter
                            If Session("FILO") = True Then
                                odasrpt = New SqlDataAdapter("sp_mix_rpt_lunch_incomplete", conn)
                            Else
                                odasrpt = New SqlDataAdapter("sp_rpt_daily_lunch_incomplete", conn)
                            End If

                            odasrpt.SelectCommand.CommandTimeout = 0
                            odasrpt.SelectCommand.CommandType = Data.CommandType.StoredProcedure
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@date_from", SqlDbType.DateTime))
                            odasrpt.SelectCommand.Parameters("@date_from").Value = Format(Session("rDateFrom"), "yyyy/MM/dd")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@date_to", SqlDbType.DateTime))
                            odasrpt.SelectCommand.Parameters("@date_to").Value = Format(Session("rDateTo"), "yyyy/MM/dd")

                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@card_from", SqlDbType.VarChar, 20))
                            odasrpt.SelectCommand.Parameters("@card_from").Value = Session("rCardFrom")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@card_to", SqlDbType.VarChar, 20))
                            odasrpt.SelectCommand.Parameters("@card_to").Value = Session("rCardTo")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@door", SqlDbType.VarChar, 2000))
                            odasrpt.SelectCommand.Parameters("@door").Value = Session("rDoor")
                            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@department", SqlDbType.VarChar, 20))
                            odasrpt.SelectCommand.Parameters("@department").Value = Session("rDepartment")

                            Dim dsrpt As New DataSet()
                            odasrpt.Fill(dsrpt, "aData")
                            Session("JOAttReport") = dsrpt
                            Dim rpt As New LunchReport(dsrpt, Format(Session("rDateFrom"), "dd/MM/yyyy"), Format(Session("rDateTo"), "dd/MM/yyyy"), Session("rCardFrom"), Session("rCardTo"), "Lunch Incomplete Report", Session("DL").ToString)
                            ReportViewer1.Report = rpt

                        ' Report 21 in this branch matches but runs nothing, so no report is bound
                        ' and no rows are cached.
                        Case 21
                    End Select
                End If
            Catch ex As Exception
                ' Response.Redirect ends the response by throwing ThreadAbortException, and the
                ' Finally block still runs.
                Session("Error") = ex.Message.ToString
                Response.Redirect("~/info.aspx")
            Finally
                ' SqlDataAdapter.Fill opens a closed connection and closes it again itself, so
                ' this Close usually finds the connection already closed. Closing a closed
                ' connection raises no error.
                conn.Close()
            End Try
        Else
            'the aspcustomization entry submithandler is changing the viewstate. to retain the state of the control to report from session object should assing to report display here.
            'this section will be called on every event callbacks 
            Try 'we dont need an exception handler but for ease of previewing other reports when an exception reported for a report. can be removed before actual use
                ' This branch reruns no procedures. Each case rebuilds the report from JOAttReport
                ' with the same class and arguments as its first-load case, so the two Select
                ' blocks must be changed together.
                If Session("rReportType") = "DAILY" Then
                    Select Case Session("rReportNo")
                        Case 1 '"Daily Complete"
                            ' Nothing stored means the first load failed or the session was lost.
                            ' The viewer is then left without a report.
                            If Not (Session("JOAttReport") Is Nothing) Then
                                ' The cached Object is converted at run time to the constructor's
                                ' parameter type. If that type does not match what case 1 stored,
                                ' the conversion throws, and the empty Catch below drops the
                                ' error.
                                Dim rpt As New DailyComplete(Session("JOAttReport"), Format(Session("rDateFrom"), "dd/MM/yyyy"), Format(Session("rDateTo"), "dd/MM/yyyy"), Session("rCardFrom"), Session("rCardTo"), "Daily Complete Report", Session("DL").ToString)
                                ReportViewer1.Report = rpt
                            End If
                        Case 2 '"Daily Incomplete"
                            If Not (Session("JOAttReport") Is Nothing) Then
                                Dim rpt As New DailyComplete(Session("JOAttReport"), Format(Session("rDateFrom"), "dd/MM/yyyy"), Format(Session("rDateTo"), "dd/MM/yyyy"), Session("rCardFrom"), Session("rCardTo"), "Daily Incomplete Report", Session("DL").ToString)
                                ReportViewer1.Report = rpt
                            End If
                        Case 3 '..."Daily Lateness"
                            If Not (Session("JOAttReport") Is Nothing) Then
                                Dim rpt As New DailyLateness(Session("JOAttReport"), Format(Session("rDateFrom"), "dd/MM/yyyy"), Format(Session("rDateTo"), "dd/MM/yyyy"), Session("rCardFrom"), Session("rCardTo"), Session("DL").ToString)
                                ReportViewer1.Report = rpt
                            End If
                        Case 4 '..."Daily Early Out"
                            If Not (Session("JOAttReport") Is Nothing) Then
                                Dim rpt As New DailyEarlyOut(Session("JOAttReport"), Format(Session("rDateFrom"), "dd/MM/yyyy"), Format(Session("rDateTo"), "dd/MM/yyyy"), Session("rCardFrom"), Session("rCardTo"), Session("DL").ToString)
                                ReportViewer1.Report = rpt
                            End If
                        Case 5 '..."Daily Overtime"
                            If Not (Session("JOAttReport") Is Nothing) Then
                                Dim rpt As New DailyOverTime(Session("JOAttReport"), Format(Session("rDateFrom"), "dd/MM/yyyy"), Format(Session("rDateTo"), "dd/MM/yyyy"), Session("rCardFrom"), Session("rCardTo"), "Daily Overtime", Session("DL").ToString)
                                ReportViewer1.Report = rpt
                            End If
                        Case 6 '..."Daily Absentee"
                            If Not (Session("JOAttReport") Is Nothing) Then
                                Dim rpt As New DailyAbsentee(Session("JOAttReport"), Format(Session("rDateFrom"), "dd/MM/yyyy"), Format(Session("rDateTo"), "dd/MM/yyyy"), Session("rCardFrom"), Session("rCardTo"), Session("DL").ToString)
                                ReportViewer1.Report = rpt
                            End If
                        Case 7 '"Daily Complete/Incomplete Summary"///Daily Combine Detail
                            If Not (Session("JOAttReport") Is Nothing) Then
                                ' Report 7's first load stores a DataTable here and keeps the
                                ' summary DataSet under JOAttReport2.
                                Dim dtResult As DataTable
                                ' The assignment casts the cached object to DataTable, which is
                                ' what report 7's first load stored under this key.
                                dtResult = Session("JOAttReport")

                                Dim dssum As DataSet
                                ' If JOAttReport2 is missing, dssum is Nothing and is passed to
                                ' DailyCombineAll as such.
                                dssum = Session("JOAttReport2")

                                Dim rpt As New DailyCombineAll(dtResult, dssum, Session("rDateFrom"), Session("rDateTo"), Session("rCardFrom"), Session("rCardTo"), Session("DL").ToString)
                                ReportViewer1.Report = rpt
                            End If
                        Case 8 '"Daily Complete/Incomplete Summary"
                            If Not (Session("JOAttReport") Is Nothing) Then
                                Dim rpt As New DailyCombineSummary(Session("JOAttReport"), Session("rDateFrom"), Session("rDateTo"), Session("rCardFrom"), Session("rCardTo"), Session("DL").ToString)
                                ReportViewer1.Report = rpt
                            End If
                        Case 9 'Daily Combine In/Out Detail
                            If Not (Session("JOAttReport") Is Nothing) Then
                                Dim rpt As New MonthlyStaffTimeAttendanceReport(Session("JOAttReport"), Session("rDateFrom"), Session("rDateTo"), Session("rCardFrom"), Session("rCardTo"), Session("DL").ToString)
                                ReportViewer1.Report = rpt
                            End If
                        Case 13 'Daily Combine In/Out Detail
                            If Not (Session("JOAttReport") Is Nothing) Then
                                Dim rpt As New MonthlyTimeAttendanceReport(Session("JOAttReport"), Session("rDateFrom"), Session("rDateTo"), Session("rCardFrom"), Session("rCardTo"), Session("DL").ToString)
                                ReportViewer1.Report = rpt
                            End If
                        Case 20 'Daily In/Out
                            If Not (Session("JOAttReport") Is Nothing) Then
                                Dim aDept As String
                                Dim aDeptDesc As String
                                aDept = Session("rDepartment")
                                ' aDeptDesc is the only department value passed on, and DailyInOut
                                ' takes no card arguments.
                                aDeptDesc = Session("rDepartmentDesc")

                                Dim dtResult As DataTable
                                dtResult = Session("JOAttReport")

                                Dim rpt As New DailyInOut(dtResult, Format(Session("rDateFrom"), "dd/MM/yyyy"), Format(Session("rDateTo"), "dd/MM/yyyy"), aDeptDesc, Session("DL").ToString)
                                ReportViewer1.Report = rpt
                            End If
                        Case 21 'Daily In/Out
                            If Not (Session("JOAttReport") Is Nothing) Then
                                Dim dtResult As DataTable
                                dtResult = Session("JOAttReport")

                                ' DailyFILO is given the department description instead of the
                                ' language, as in the first-load call in DailyInOutSummary.
                                Dim rpt As New DailyFILO(dtResult, Format(Session("rDateFrom"), "dd/MM/yyyy"), Format(Session("rDateTo"), "dd/MM/yyyy"), Session("rCardFrom"), Session("rCardTo"), Session("rDepartmentDesc"))
                                ReportViewer1.Report = rpt
                            End If
                        Case 22 'Daily In/Out
                            If Not (Session("JOAttReport") Is Nothing) Then
                                Dim rpt As New FirstInLastOut(Session("JOAttReport"), Format(Session("rDateFrom"), "dd/MM/yyyy"), Format(Session("rDateTo"), "dd/MM/yyyy"), Session("rCardFrom"), Session("rCardTo"), Session("DL").ToString)
                                ReportViewer1.Report = rpt

                            End If
                        Case 24 'Daily In/Out Detail
                            If Not (Session("JOAttReport") Is Nothing) Then
                                Dim rpt As New MonthlyTimeAttendanceReport3(Session("JOAttReport"), Session("rDateFrom"), Session("rDateTo"), Session("rCardFrom"), Session("rCardTo"), Session("DL").ToString)
                                ReportViewer1.Report = rpt
                            End If

                        Case 23
                            If Not (Session("JOAttReport") Is Nothing) Then
                                Dim dsrpt As Object
                                dsrpt = Session("JOAttReport")
                                Dim rpt As CheckList
                                ' The type test matches whichever branch of report 23 ran on first
                                ' load: a DataTable when FILO was set, a DataSet otherwise.
                                If TypeOf dsrpt Is DataTable Then
                                    rpt = New CheckList(CType(dsrpt, DataTable), Session("rDateFrom"), Session("rDateTo"), Session("rCardFrom"), Session("rCardTo"), Session("DL").ToString)
                                Else
                                    rpt = New CheckList(CType(dsrpt, DataSet), Session("rDateFrom"), Session("rDateTo"), Session("rCardFrom"), Session("rCardTo"), Session("DL").ToString)
                                End If
                                ReportViewer1.Report = rpt
                            End If

                        Case 244
                            If Not (Session("JOAttReport") Is Nothing) Then
                                Dim rpt As New FirstInLastOut2(Session("JOAttReport"), Format(Session("rDateFrom"), "dd/MM/yyyy"), Format(Session("rDateTo"), "dd/MM/yyyy"), Session("rCardFrom"), Session("rCardTo"), Session("DL").ToString)
                                ReportViewer1.Report = rpt

                            End If
                    End Select
                ElseIf Session("rReportType") = "AUDIT" Then
                    If Not (Session("JOAttReport") Is Nothing) Then
                        ' The audit DataSet is rebuilt into a report without running
                        ' Session("ADSQL") again.
                        Dim rpt As New AuditReport(Session("JOAttReport"), Session("DL"))
                        ReportViewer1.Report = rpt
                    End If
                Else

                    ' The break and lunch cases mirror the first-load Else branch and reuse its
                    ' report titles.
                    Select Case Session("rReportNo")
                        Case 14 '"Break Complete"
                            If Not (Session("JOAttReport") Is Nothing) Then
                                Dim rpt As New BreakReport(Session("JOAttReport"), Format(Session("rDateFrom"), "dd/MM/yyyy"), Format(Session("rDateTo"), "dd/MM/yyyy"), Session("rCardFrom"), Session("rCardTo"), "Break Complete Report", Session("DL").ToString)
                                ReportViewer1.Report = rpt
                            End If
                        Case 15 '..."Break Incomplete"
                            If Not (Session("JOAttReport") Is Nothing) Then
                                Dim rpt As New BreakReport(Session("JOAttReport"), Format(Session("rDateFrom"), "dd/MM/yyyy"), Format(Session("rDateTo"), "dd/MM/yyyy"), Session("rCardFrom"), Session("rCardTo"), "Break Incomplete Report", Session("DL").ToString)
                                ReportViewer1.Report = rpt
                            End If
                        Case 16 '"Lunch Complete"
                            If Not (Session("JOAttReport") Is Nothing) Then
                                Dim rpt As New LunchReport(Session("JOAttReport"), Format(Session("rDateFrom"), "dd/MM/yyyy"), Format(Session("rDateTo"), "dd/MM/yyyy"), Session("rCardFrom"), Session("rCardTo"), "Lunch Complete Report", Session("DL").ToString)
                                ReportViewer1.Report = rpt
                            End If
                        Case 17 '..."Lunch Incomplete"
                            If Not (Session("JOAttReport") Is Nothing) Then
                                Dim rpt As New LunchReport(Session("JOAttReport"), Format(Session("rDateFrom"), "dd/MM/yyyy"), Format(Session("rDateTo"), "dd/MM/yyyy"), Session("rCardFrom"), Session("rCardTo"), "Lunch Incomplete Report", Session("DL").ToString)
                                ReportViewer1.Report = rpt
                            End If
                        ' As on first load, report 21 does nothing in this branch.
                        Case 21

                    End Select

                End If
            Catch ex As Exception
            End Try
        End If

    End Sub

    ''' <summary>
    ''' The body is empty, so a call does nothing.
    ''' </summary>
    Public Sub NNN()


    End Sub
    ''' <summary>
    ''' Runs the SQL text held in Session("ADSQL") exactly as given, with no parameters, and binds
    ''' the audit report. The session value must be set before this page loads, because a missing
    ''' value throws on ToString and lands in Page_Load's Catch.
    ''' </summary>
    Public Sub ShowAuditTrial()
        ' This method makes its own connection rather than using the one Page_Load created.
        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))

        ' The connection is opened explicitly, so Fill leaves it open and the Close below is
        ' needed.
        conn.Open()

        Dim sqlstr As String
        ' The DataSet is created before the Try, so it exists for the session store that follows
        ' the Finally.
        Dim oDs As New DataSet
        Try
            ' ToString throws when ADSQL is missing. Finally still closes the connection, and the
            ' exception goes on to the caller.
            sqlstr = Session("ADSQL").ToString

            ' The text runs as a plain SQL command with no parameters, so every filter must
            ' already be written into it.
            Dim oDas As New SqlDataAdapter(sqlstr, conn)

            ' The rows land in a table named TCard inside the DataSet that AuditReport receives.
            oDas.Fill(oDs, "TCard")
        Finally
            conn.Close()
        End Try

        ' Postback AUDIT requests rebuild the report from this cached DataSet.
        Session("JOAttReport") = oDs

        Dim rpt As New AuditReport(oDs, Session("DL"))
        ReportViewer1.Report = rpt

    End Sub
    ''' <summary>
    ''' Builds one line per in/out pair from the raw transaction table instead of a stored
    ''' procedure, then binds the DailyInOut report. Errors are not caught here; on first load they
    ''' reach the Catch in Page_Load.
    ''' </summary>
    Public Sub DailyInOut()
        Dim sqlstr As String
        Dim sqlfield As String
        Dim sqlTables As String
        Dim sqlWhere As String
        Dim sqlOrder As String

        sqlTables = ""

        sqlWhere = ""
        sqlOrder = ""


        Dim aCardFrom As String
        Dim aDtFrom As String


        Dim aDtTo As String
        Dim aCardTo As String
        Dim aDept As String
        Dim aDeptDesc As String

        ' The dates become yyyy/MM/dd text to match the text comparison on TrDate in the query
        ' below.
        aDtFrom = Format(Session("rDateFrom"), "yyyy/MM/dd")
        aDtTo = Format(Session("rDateTo"), "yyyy/MM/dd")

        ' A missing card or department session value becomes Nothing. VB compares Nothing as equal
        ' to an empty string, so the tests below skip that filter.
        aCardFrom = Session("rCardFrom")
        aCardTo = Session("rCardTo")
        aDept = Session("rDepartment")
        ' The department description only feeds the report header. The query filters by aDept.
        aDeptDesc = Session("rDepartmentDesc")

        Dim conn As SqlConnection
        sqlstr = ""
        ' The inner joins drop any transaction whose card has no CardDB row or whose department
        ' has no Departmenttbl row.
        sqlstr = "SELECT ID,Region ,TrDate, TrTime,TrDate+' '+TrTime as TrDateTime, tblTransaction.CardNo, UnitNo, [Transaction], TrCode, TrController, TrName ,Departmenttbl.DepartmentCode as DepartmentCode " & _
    " FROM tblTransaction INNER JOIN CardDB ON tblTransaction.CardNo = CardDB.CardNo INNER JOIN Departmenttbl ON CardDB.DepartmentID_ = Departmenttbl.DepartmenID"

        ' TrDate is compared as text against yyyy/MM/dd strings, and it is concatenated with
        ' TrTime in the select list. The range therefore holds only when TrDate is stored in that
        ' same zero-padded, year-first text form.
        sqlstr &= " Where TrDate >= @TrDateFrom AND TrDate <= @TrDateTo"
        If aCardFrom <> "" Then
            ' Card bounds are padded to ten digits and compared as text. For example, Val("1234")
            ' becomes '0000001234', so text order matches numeric order for cards stored at that
            ' width. Once From is set, To is used too, and an empty To becomes '0000000000'.
            sqlstr = sqlstr & " AND (tblTransaction.CardNo >= '" & Format(Val(aCardFrom), "0000000000") & "' AND tblTransaction.CardNo <= '" & Format(Val(aCardTo), "0000000000") & "')"
        End If

        If aDept <> "" Then
            ' The filter compares the card's department ID, the column the join uses, with
            ' @DepartmentID. That parameter is added further down under the same condition.
            sqlstr = sqlstr & " AND DepartmentID_=@DepartmentID"
        End If

        ' sqlstr already holds the full query here, so this test always passes and the code filter
        ' and ordering are always appended.
        If sqlstr <> "" Then
            ' Only the two codes handled by the loop are fetched. The ordering by Name, TrDate,
            ' TrTime is what the pairing below relies on.
            sqlstr &= " AND (TrCode IN ('Ci','C0')) Order By Name, TrDate,TrTime"
        End If


        conn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        ' The adapter runs the assembled text as a plain command. Only the dates and department go
        ' in as parameters; the card bounds are already written into the text.
        Dim oda As New SqlDataAdapter(sqlstr, conn)
        ' The date bounds are sent as VarChar, so the comparison with TrDate stays a text
        ' comparison.
        oda.SelectCommand.Parameters.Add(New SqlParameter("@TrDateFrom", SqlDbType.VarChar, 50))
        oda.SelectCommand.Parameters("@TrDateFrom").Value = aDtFrom
        oda.SelectCommand.Parameters.Add(New SqlParameter("@TrDateTo", SqlDbType.VarChar, 50))
        oda.SelectCommand.Parameters("@TrDateTo").Value = aDtTo
        ' The parameter is added under the same condition that wrote @DepartmentID into the query
        ' text, so the two stay in step.
        If aDept <> "" Then
            oda.SelectCommand.Parameters.Add(New SqlParameter("@DepartmentID", SqlDbType.VarChar, 50))
            oda.SelectCommand.Parameters("@DepartmentID").Value = aDept
        End If
        Dim ds As New DataSet
        oda.Fill(ds, "TCard")

        ' Each row of this table is one printed line: a work-in time, a work-out time, or a paired
        ' pair of both.
        Dim dt As New DataTable("DResult")
        dt.Columns.Add("StaffNo", GetType(String))
        dt.Columns.Add("Name", GetType(String))
        dt.Columns.Add("Date", GetType(String))
        dt.Columns.Add("WorkIn", GetType(String))
        dt.Columns.Add("WorkOut", GetType(String))
        dt.Columns.Add("Remarks", GetType(String))
        dt.Columns.Add("DepartmentCode", GetType(String))


        Dim nRow As DataRow
        Dim aRegion As String = ""
        ' Starts as a single quote so that it never equals a real TrDate on the first comparison.
        Dim aTrDate As String = "'"
        ' Holds the previous row's TrName. The empty start makes the first row count as a new
        ' person, unless its TrName is itself empty.
        Dim aTrName As String = ""
        Dim idx As Integer
        ' Rows are read in the query's order. The body may advance idx by one to consume a paired
        ' CI row.
        For idx = 0 To ds.Tables(0).Rows.Count - 1
            ' A fresh row is prepared on every pass, but it is added to dt only in the branches
            ' that call Rows.Add. Otherwise it is discarded.
            nRow = dt.NewRow

            ' This is the first punch for a new person. Only a CI opens a line here. A C0 falls
            ' through to the block below, which writes StaffNo and Name itself because aTrName
            ' still differs.
            If Not aTrName = ds.Tables(0).Rows(idx)("TrName") Then
                ' ToUpper makes this test match the CI code whatever its letter case in the data.
                If (ds.Tables(0).Rows(idx)("TrCode").ToString.ToUpper = "CI") Then
                    ' StaffNo is taken from the Region column.
                    nRow("StaffNo") = ds.Tables(0).Rows(idx)("Region")
                    nRow("Name") = ds.Tables(0).Rows(idx)("TrName")
                    ' ddd appends the abbreviated day name in the thread culture set in
                    ' InitializeCulture.
                    nRow("Date") = Format(CDate(ds.Tables(0).Rows(idx)("TrDate")), "dd/MM/yyyy (ddd)")
                    nRow("WorkIn") = ""
                    ' A CI that opens a line puts its time in WorkOut and leaves WorkIn blank.
                    nRow("WorkOut") = ds.Tables(0).Rows(idx)("TrTime")
                    nRow("DepartmentCode") = ds.Tables(0).Rows(idx)("DepartmentCode")
                    nRow("Remarks") = ""

                    dt.Rows.Add(nRow)

                    aRegion = ds.Tables(0).Rows(idx)("Region").ToString
                    ' The trackers move to this row, so later punches for the same person and day
                    ' fall through to the blocks below.
                    aTrDate = ds.Tables(0).Rows(idx)("TrDate").ToString
                    aTrName = ds.Tables(0).Rows(idx)("TrName").ToString
                End If


            ElseIf aTrDate <> ds.Tables(0).Rows(idx)("TrDate").ToString = True Then
                ' This repeats the name test that the first If already settled for this branch.
                If aTrName = ds.Tables(0).Rows(idx)("TrName") Then
                    If (ds.Tables(0).Rows(idx)("TrCode").ToString.ToUpper = "CI") Then

                        ' Later lines for the same person leave StaffNo and Name blank, so the
                        ' report shows them once per person.
                        nRow("StaffNo") = ""
                        nRow("Name") = ""

                        nRow("Date") = Format(CDate(ds.Tables(0).Rows(idx)("TrDate")), "dd/MM/yyyy (ddd)")
                        nRow("WorkIn") = ""
                        nRow("WorkOut") = ds.Tables(0).Rows(idx)("TrTime")
                        nRow("DepartmentCode") = ds.Tables(0).Rows(idx)("DepartmentCode")
                        nRow("Remarks") = ""

                        dt.Rows.Add(nRow)

                        aRegion = ds.Tables(0).Rows(idx)("Region").ToString
                        aTrDate = ds.Tables(0).Rows(idx)("TrDate").ToString
                        aTrName = ds.Tables(0).Rows(idx)("TrName").ToString
                    End If
                End If
            End If

            ' The two blocks above add only CI rows, so every C0 is handled here, whether it
            ' starts a new person, a new date or neither.
            If ds.Tables(0).Rows(idx)("TrCode").ToString.ToUpper = "C0" Then
                ' A C0 for a person not yet seen gets the staff number and name; otherwise both
                ' are blank.
                If aTrName = ds.Tables(0).Rows(idx)("TrName") Then
                    nRow("StaffNo") = ""
                    nRow("Name") = ""
                Else
                    nRow("StaffNo") = ds.Tables(0).Rows(idx)("Region")
                    nRow("Name") = ds.Tables(0).Rows(idx)("TrName")
                End If

                nRow("Date") = Format(CDate(ds.Tables(0).Rows(idx)("TrDate")), "dd/MM/yyyy (ddd)")
                ' A C0 punch fills WorkIn and a CI punch fills WorkOut. The whole loop treats the
                ' two codes this way.
                nRow("WorkIn") = ds.Tables(0).Rows(idx)("TrTime")
                nRow("DepartmentCode") = ds.Tables(0).Rows(idx)("DepartmentCode")


                Dim idx2 As Integer
                idx2 = idx + 1
                ' The last row has no successor, so a C0 there always gets a blank WorkOut.
                If idx2 <= ds.Tables(0).Rows.Count - 1 Then
                    ' A C0 pairs only with the very next row, and only when that row has the same
                    ' Region and TrDate. A CI on another day, or for another person, starts its
                    ' own line with a blank WorkIn.
                    If ds.Tables(0).Rows(idx2)("Region") = ds.Tables(0).Rows(idx)("Region") = True And ds.Tables(0).Rows(idx2)("TrDate") = ds.Tables(0).Rows(idx)("TrDate") = True Then ' the true check for the C0 row being followed by CI row of same trdate
                        If ds.Tables(0).Rows(idx2)("TrCode").ToString.ToUpper = "CI" Then
                            ' For example, a C0 at 08:00 followed by a CI at 17:00 with the same
                            ' Region and day gives one line with WorkIn 08:00 and WorkOut 17:00.
                            nRow("WorkOut") = ds.Tables(0).Rows(idx2)("TrTime")
                            ' VB honours a change to the For counter inside the loop, so this
                            ' skips the CI row just used as WorkOut, and Next then moves past it.
                            ' This pairing depends on the query returning rows ordered by Name,
                            ' TrDate, TrTime.
                            idx = idx + 1 ' skip the adding CI row in table
                        Else
                            nRow("WorkOut") = "" 'the next record is not CI rec.put nothing in workout
                        End If

                    Else
                        nRow("WorkOut") = "" 'the next record is not CI rec.put nothing in workout
                    End If
                Else
                    nRow("WorkOut") = "" 'the next record is not CI rec.put nothing in workout
                End If

                nRow("Remarks") = ""
                dt.Rows.Add(nRow)

                ' The trackers are updated after idx may have advanced. When it has, they hold the
                ' consumed CI row, which shares its Region and TrDate with the C0 row.
                aRegion = ds.Tables(0).Rows(idx)("Region").ToString
                aTrDate = ds.Tables(0).Rows(idx)("TrDate").ToString
                aTrName = ds.Tables(0).Rows(idx)("TrName").ToString
                ' A CI that a block above has already added (a new person or a new day) keeps the
                ' row as added there, with the staff number and name of a new person.
            ElseIf nRow.RowState = DataRowState.Detached Then
                ' This branch runs for a CI of the same person and date that no C0 consumed. It
                ' becomes a line with only a WorkOut time.
                If aTrName = ds.Tables(0).Rows(idx)("TrName") Then
                    nRow("StaffNo") = ""
                    nRow("Name") = ""
                Else
                    nRow("StaffNo") = ds.Tables(0).Rows(idx)("Region")
                    nRow("Name") = ds.Tables(0).Rows(idx)("TrName")
                End If

                nRow("Date") = Format(CDate(ds.Tables(0).Rows(idx)("TrDate")), "dd/MM/yyyy (ddd)")
                ' WorkIn is not assigned here, so it stays DBNull on this line.
                nRow("WorkOut") = ds.Tables(0).Rows(idx)("TrTime")
                nRow("DepartmentCode") = ds.Tables(0).Rows(idx)("DepartmentCode")
                nRow("Remarks") = ""
                ' An error while adding this row is dropped, and the loop goes on with the next
                ' punch.
                Try
                    dt.Rows.Add(nRow)
                Catch ex As Exception
                End Try

                aRegion = ds.Tables(0).Rows(idx)("Region").ToString
                aTrDate = ds.Tables(0).Rows(idx)("TrDate").ToString
                aTrName = ds.Tables(0).Rows(idx)("TrName").ToString
            End If

        Next idx

        ' Fill opened and closed this connection itself, so it is already closed here.
        conn.Close()

        ' Postback case 20 casts this cached DataTable back and builds the same report from it.
        Session("JOAttReport") = dt

        ' The report gets the formatted date range and the department description. No card bounds
        ' are passed.
        Dim rpt As New DailyInOut(dt, Format(Session("rDateFrom"), "dd/MM/yyyy"), Format(Session("rDateTo"), "dd/MM/yyyy"), aDeptDesc, Session("DL").ToString)
        ReportViewer1.Report = rpt

    End Sub
    ''' <summary>
    ''' Produces one line per employee day from the combine detail procedure, adding the scheduled
    ''' shift and times from GetCardDetail. An error is written into the response, and no report is
    ''' bound.
    ''' </summary>
    Public Sub DailyInOutSummary()
        ' This method uses its own connection, which is closed in Finally. Fill opens it for the
        ' single procedure call.
        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Try
            Dim odasrpt As SqlDataAdapter
            ' This is the same FILO choice of detail procedure as reports 7, 9 and 13.
            If Session("FILO") = True Then
                odasrpt = New SqlDataAdapter("sp_mix_rpt_combine_detail", conn)
            Else
                odasrpt = New SqlDataAdapter("sp_rpt_daily_combine_detail", conn)
            End If

            odasrpt.SelectCommand.CommandTimeout = 0
            odasrpt.SelectCommand.CommandType = Data.CommandType.StoredProcedure
            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@date_from", SqlDbType.DateTime))
            odasrpt.SelectCommand.Parameters("@date_from").Value = Format(Session("rDateFrom"), "yyyy/MM/dd")
            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@date_to", SqlDbType.DateTime))
            odasrpt.SelectCommand.Parameters("@date_to").Value = Format(Session("rDateTo"), "yyyy/MM/dd")

            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@card_from", SqlDbType.VarChar, 20))
            odasrpt.SelectCommand.Parameters("@card_from").Value = Session("rCardFrom")
            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@card_to", SqlDbType.VarChar, 20))
            odasrpt.SelectCommand.Parameters("@card_to").Value = Session("rCardTo")
            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@door", SqlDbType.VarChar, 2000))
            odasrpt.SelectCommand.Parameters("@door").Value = Session("rDoor")
            odasrpt.SelectCommand.Parameters.Add(New SqlParameter("@department", SqlDbType.VarChar, 20))
            odasrpt.SelectCommand.Parameters("@department").Value = Session("rDepartment")

            Dim dsrpt As New DataSet()
            odasrpt.Fill(dsrpt, "aData")

            Dim nRow As DataRow
            ' DResult holds the scheduled and actual times for each employee day, and every column
            ' is typed String.
            Dim dtResult As New DataTable("DResult")
            dtResult.Columns.Add("TrDate", GetType(String))
            dtResult.Columns.Add("Region", GetType(String))
            dtResult.Columns.Add("StaffNo", GetType(String))
            dtResult.Columns.Add("Name", GetType(String))
            dtResult.Columns.Add("DepartmentDesc", GetType(String))
            dtResult.Columns.Add("Shift", GetType(String))
            dtResult.Columns.Add("DefinedTimeIn", GetType(String))
            dtResult.Columns.Add("DefinedTimeOut", GetType(String))
            dtResult.Columns.Add("TimeIn", GetType(String))
            dtResult.Columns.Add("TimeOut", GetType(String))
            dtResult.Columns.Add("Status", GetType(String))
            dtResult.Columns.Add("TotalHour", GetType(String))
            dtResult.Columns.Add("CardNo", GetType(String))
            dtResult.Columns.Add("SystemIn", GetType(String))
            dtResult.Columns.Add("SystemOut", GetType(String))
            dtResult.Columns.Add("TotalMin", GetType(String))

            ' Tracks the previous row's Name so that repeated names can be blanked.
            Dim aName As String = ""
            Dim aShift As String
            Dim aSYIn As String
            Dim aSYOut As String

            Dim i As Integer
            For i = 0 To dsrpt.Tables(0).Rows.Count - 1
                ' Each row makes one GetCardDetail call, and each call opens its own connection. A day
                ' it finds no schedule for keeps these empty.
                aShift = ""
                aSYIn = ""
                aSYOut = ""
                ' TrDate is passed as the procedure returned it. GetCardDetail parses it with
                ' CDate, and if that fails, the three values stay empty.
                Call GetCardDetail(dsrpt.Tables(0).Rows(i)("CardNo").ToString, dsrpt.Tables(0).Rows(i)("TrDate").ToString, aShift, aSYIn, aSYOut)


                nRow = dtResult.NewRow
                nRow("TrDate") = dsrpt.Tables(0).Rows(i)("TrDate").ToString

                ' StaffNo, Name and DepartmentDesc appear only on the first of consecutive rows
                ' with the same Name. This relies on the procedure returning rows grouped by name.
                If aName = dsrpt.Tables(0).Rows(i)("Name").ToString Then
                    nRow("StaffNo") = ""
                    nRow("Name") = ""
                    nRow("DepartmentDesc") = ""
                Else
                    nRow("StaffNo") = dsrpt.Tables(0).Rows(i)("Region").ToString
                    nRow("Name") = dsrpt.Tables(0).Rows(i)("Name").ToString
                    nRow("DepartmentDesc") = dsrpt.Tables(0).Rows(i)("DepartmentDesc").ToString
                End If

                ' SystemIn and DefinedTimeIn get the same scheduled value, as do SystemOut and
                ' DefinedTimeOut.
                nRow("Shift") = aShift
                nRow("SystemIn") = aSYIn
                nRow("SystemOut") = aSYOut
                nRow("DefinedTimeIn") = aSYIn
                nRow("DefinedTimeOut") = aSYOut

                nRow("TimeIn") = dsrpt.Tables(0).Rows(i)("TimeIn").ToString
                nRow("TimeOut") = dsrpt.Tables(0).Rows(i)("TimeOut").ToString

                ' Status is translated into the DailyFILO wording before the No Swipe test below.
                nRow("Status") = ConvertStatusPrirarel(dsrpt.Tables(0).Rows(i)("Status").ToString)

                ' No Swipe is cleared when either time is present, so a Restday with a swipe shows
                ' a blank status.
                If nRow("Status") = "No Swipe" Then

                    ' For example, an Absent row with a TimeIn of 08:05 first becomes No Swipe and
                    ' is then cleared to blank here.
                    If (dsrpt.Tables(0).Rows(i)("TimeIn").ToString <> "" = True) Or (dsrpt.Tables(0).Rows(i)("TimeOut").ToString <> "" = True) Then
                        nRow("Status") = ""
                    End If
                End If

                ' TotalMin holds hh:mm text, not a number. For example, 465 minutes becomes 07:45.
                nRow("TotalMin") = ConvertMinToHour(Val(dsrpt.Tables(0).Rows(i)("TotalMin").ToString))
                ' TotalHour repeats the hh:mm text just computed for TotalMin.
                nRow("TotalHour") = nRow("TotalMin")
                nRow("CardNo") = dsrpt.Tables(0).Rows(i)("CardNo").ToString

                dtResult.Rows.Add(nRow)

                ' The tracker is updated after the row is added, so the next row compares against
                ' this one.
                aName = dsrpt.Tables(0).Rows(i)("Name").ToString


            Next i

            Session("JOAttReport") = dtResult

            ' DailyFILO is given the department description as its last argument, not the language
            ' name.
            Dim rpt As New DailyFILO(dtResult, Format(Session("rDateFrom"), "dd/MM/yyyy"), Format(Session("rDateTo"), "dd/MM/yyyy"), Session("rCardFrom"), Session("rCardTo"), Session("rDepartmentDesc"))
            ReportViewer1.Report = rpt
        Catch ex As Exception
            ' The message is written straight into the response, and no report is bound. Any
            ' JOAttReport stored by an earlier request stays in session.
            Response.Write(ex.Message.ToString)
        Finally
            conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Fills Shift, SystemIn and SystemOut from either the weekly timetable in Systemtbl or the
    ''' dated duty schedule, chosen by the card's CardDB_13 value. The outputs are assigned only
    ''' when a matching row is found. Errors are swallowed, which also leaves them unchanged.
    ''' </summary>
    Public Sub GetCardDetail(ByVal cardno As String, ByVal TrDate As String, ByRef Shift As String, ByRef SystemIn As String, ByRef SystemOut As String)
        ' Open runs outside the Try, so a connection failure is not swallowed here. It reaches the
        ' caller, where DailyInOutSummary's Catch writes it out.
        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()

        Try
            Dim SelectCmd As SqlCommand
            Dim ATrDate As DateTime
            Dim dr1 As SqlDataReader

            Dim aMethod As String = ""
            Dim aDutyID As String = ""

            ' CDate parses with the thread culture set in InitializeCulture. The appended time
            ' falls just after midnight, so only the date part matters.
            ATrDate = CDate(TrDate.Replace("-", "/").ToString & " 00:00:01 AM")

            ' The card's CardDB_13 value chooses the schedule source, and its EmployeeSystemID is
            ' the key into that source.
            SelectCmd = New SqlCommand("Select CardDB_13 ,EmployeeSystemID from CardDB WHere CardNo = @CardNo", conn)
            SelectCmd.Parameters.Add(New SqlParameter("@CardNo", SqlDbType.VarChar, 50))
            SelectCmd.Parameters("@CardNo").Value = cardno
            dr1 = SelectCmd.ExecuteReader
            If dr1.Read Then
                aMethod = dr1("CardDB_13").ToString
                aDutyID = dr1("EmployeeSystemID").ToString

                ' An empty method counts as SYSTEM. A card with no CardDB row keeps an empty
                ' method and takes the duty schedule path with an empty duty ID.
                If aMethod = "" Then
                    aMethod = "SYSTEM"
                End If
            End If
            ' The first reader must be closed before the next command runs on the same connection.
            ' A SqlConnection allows one open reader at a time unless multiple active result sets
            ' are enabled.
            dr1.Close()

            ' Only the exact text SYSTEM selects the weekly timetable. Any other non-empty value
            ' takes the duty schedule path.
            If aMethod = "SYSTEM" Then
                Dim SelectCmd1 As SqlCommand
                ' EmployeeSystemID is matched against SystemID, and only the first matching row is
                ' read.
                SelectCmd1 = New SqlCommand("Select * from Systemtbl WHere SystemID = @SystemID", conn)
                SelectCmd1.Parameters.Add(New SqlParameter("@SystemID", SqlDbType.VarChar, 50))
                SelectCmd1.Parameters("@SystemID").Value = aDutyID
                dr1 = SelectCmd1.ExecuteReader
                If dr1.Read Then
                    ' Shift takes the timetable's Systemtbl_01 column.
                    Shift = dr1("Systemtbl_01").ToString
                    ' ToString("dddd") gives the day name in the current thread culture, so these
                    ' English names match only while that culture is English.
                    Dim aDay As String = ATrDate.ToString("dddd")
                    ' When none of these names matches, Shift is still set from this row, but
                    ' SystemIn and SystemOut keep the caller's values.
                    If aDay = "Monday" Then
                        SystemIn = dr1("TimeIn_Mon").ToString
                        SystemOut = dr1("TimeOut_Mon").ToString
                    ElseIf aDay = "Tuesday" Then
                        SystemIn = dr1("TimeIn_Tue").ToString
                        SystemOut = dr1("TimeOut_Tue").ToString
                    ElseIf aDay = "Wednesday" Then
                        SystemIn = dr1("TimeIn_Wed").ToString
                        SystemOut = dr1("TimeOut_Wed").ToString
                    ElseIf aDay = "Thursday" Then
                        SystemIn = dr1("TimeIn_Thr").ToString
                        ' Thursday's columns use the suffix Thr, not Thu.
                        SystemOut = dr1("TimeOut_Thr").ToString
                    ElseIf aDay = "Friday" Then
                        SystemIn = dr1("TimeIn_Fri").ToString
                        SystemOut = dr1("TimeOut_Fri").ToString
                    ElseIf aDay = "Saturday" Then
                        SystemIn = dr1("TimeIn_Sat").ToString
                        SystemOut = dr1("TimeOut_Sat").ToString
                    ElseIf aDay = "Sunday" Then
                        SystemIn = dr1("TimeIn_Sun").ToString
                        SystemOut = dr1("TimeOut_Sun").ToString
                    End If
                End If
                dr1.Close()
            Else


                Dim aSql As String
                aSql = ""
                ' The joins link the duty to its dated schedule through DutySchedule, and each
                ' schedule entry to its work times in DutyWorkTime.
                aSql = "SELECT DutyTable.DutyID, DutyTable.Name, DutyTable.Description,DutyWorkTime.TimeIn, DutyWorkTime.TimeOut, DutySchedule.aMonth, DutySchedule.aYear, DutySchedule.aDay, DutySchedule.WorkDay, DutySchedule.NextDay "
                aSql &= " FROM DutyTable INNER JOIN DutySchedule ON DutyTable.DutyID = DutySchedule.DutyID INNER JOIN DutyWorkTime ON DutySchedule.DutyWorkTime = DutyWorkTime.WorkTimeID"
                aSql &= " WHERE DutyTable.DutyID = @DutyID AND DutySchedule.aYear = @aYear AND DutySchedule.aMonth = @aMonth AND DutySchedule.aDay = @aDay"
                Dim SelectCmd1 As SqlCommand
                SelectCmd1 = New SqlCommand(aSql, conn)
                SelectCmd1.Parameters.Add(New SqlParameter("@DutyID", SqlDbType.VarChar, 50))
                SelectCmd1.Parameters("@DutyID").Value = aDutyID
                SelectCmd1.Parameters.Add(New SqlParameter("@aYear", SqlDbType.VarChar, 10))
                ' Year and month keep their zero padding, but the day is sent without it. The
                ' fifth of May is sent as aMonth 05 and aDay 5.
                SelectCmd1.Parameters("@aYear").Value = ATrDate.ToString("yyyy")
                SelectCmd1.Parameters.Add(New SqlParameter("@aMonth", SqlDbType.VarChar, 10))
                SelectCmd1.Parameters("@aMonth").Value = ATrDate.ToString("MM")
                SelectCmd1.Parameters.Add(New SqlParameter("@aDay", SqlDbType.VarChar, 10))
                SelectCmd1.Parameters("@aDay").Value = CStr(Val(ATrDate.ToString("dd")))
                dr1 = SelectCmd1.ExecuteReader

                ' If no schedule row exists for that day, Shift, SystemIn and SystemOut keep the
                ' caller's values.
                If dr1.Read Then
                    ' Values are read by position. Indexes 1, 3 and 4 are Name, TimeIn and TimeOut
                    ' in the SELECT list above, so reordering that list changes what lands here.
                    Shift = dr1(1).ToString
                    SystemIn = dr1(3).ToString
                    SystemOut = dr1(4).ToString
                End If

                dr1.Close()

            End If

        Catch ex As Exception

        Finally
            conn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Formats minutes as hh:mm, with aMin narrowed to Integer first. Only the Hours and Minutes
    ''' parts of the TimeSpan are used, so whole days drop out: 1500 minutes shows as 01:00.
    ''' </summary>
    Public Function ConvertMinToHour(ByVal aMin As Long) As String
        ' Converting the Long to Integer throws an OverflowException for values outside the
        ' Integer range.
        Dim aHour As Integer = aMin

        ' The TimeSpan gets zero hours and aHour minutes, so aHour is a count of minutes here. An
        ' input of 465 gives 7 hours and 45 minutes.
        Dim ts1 As New TimeSpan(0, aHour, 0)

        ' A negative input gives negative parts, so -30 minutes formats as 00:-30.
        Return Format(ts1.Hours, "00") & ":" & Format(ts1.Minutes, "00")

    End Function

    ''' <summary>
    ''' Maps procedure status text to the wording of the DailyFILO report. Working statuses become
    ''' blank, Absent and Restday become No Swipe, and lateness becomes Late. Any status not listed
    ''' also becomes blank.
    ''' </summary>
    Public Function ConvertStatusPrirarel(ByVal aStatus As String) As String
        ' Starts empty, which is also what any status outside the listed cases returns.
        Dim aReturn As String = ""

        ' Matching is by exact text, so a status with extra spaces or other wording falls through
        ' to blank.
        Select Case aStatus
            Case "Daily Overtime", "Daily Incomplete", "Daily Complete", "Daily Early Out"
                aReturn = ""
            Case "Absent", "Restday"
                aReturn = "No Swipe"
            ' Daily Lateness is the only status mapped to a visible label other than No Swipe.
            Case "Daily Lateness"
                aReturn = "Late"

        End Select

        Return aReturn
    End Function

    ''' <summary>
    ''' Reads the manual entry for one card and date, with TrDate compared as text, and uses only
    ''' the first matching row. With no row, or on an error, the ByRef arguments keep the values the
    ''' caller passed. LateReason is empty when the entry's reason has no LateReasontbl match,
    ''' because of the left join.
    ''' </summary>
    Public Sub GetManualEntry(ByVal trdate As String, ByVal cardno As String, ByRef LateReason As String, ByRef LateRemark As String)
        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim aResult As String = ""
        Try


            ' Open sits inside the Try, so a connection failure is swallowed, and the outputs keep
            ' the values that were passed in.
            conn.Open()
            Dim aSql As String
            ' The left join keeps entries whose reason has no description, so their remark is
            ' still returned.
            aSql = "SELECT TrDate, TrTime, Remarks, LateReasonDescription FROM ManualEntrytbl LEFT OUTER JOIN LateReasontbl ON ManualEntrytbl.Reason = LateReasontbl.LateReasonID" & " Where TrDate=@TrDate And CardNo=@CardNo"

            Dim objCmd As New SqlCommand(aSql, conn)
            ' TrDate is sent as VarChar text, so the callers' yyyy/MM/dd form must match how
            ' ManualEntrytbl stores dates.
            objCmd.Parameters.Add(New SqlParameter("@TrDate", SqlDbType.VarChar, 50))
            objCmd.Parameters("@TrDate").Value = trdate
            objCmd.Parameters.Add(New SqlParameter("@CardNo", SqlDbType.VarChar, 50))
            objCmd.Parameters("@CardNo").Value = cardno
            Dim dr As SqlDataReader

            dr = objCmd.ExecuteReader

            If dr.Read Then
                ' DBNull in either column becomes an empty string through ToString.
                LateReason = dr("LateReasonDescription").ToString
                LateRemark = dr("Remarks").ToString
            End If

            dr.Close()

        Catch ex As Exception

        Finally
            conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Returns the holiday name for a day and month, matching any year. It returns an empty string
    ''' when nothing matches or the query fails, and reads only the first matching row.
    ''' </summary>
    Public Function GetHolidayDesc(ByVal dd As String, ByVal mm As String) As String
        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim aResult As String = ""
        Dim aDesc As String = ""
        Try
            ' The connection opens inside the Try, so a failure there also returns an empty
            ' string.
            conn.Open()
            Dim aSql As String
            ' Val drops leading zeros, so a day of '05' is matched against DD as 5.
            aSql = "SELECT [Desc] FROM Holiday Where DD='" & Val(dd) & "' AND MM='" & Val(mm) & "'"

            Dim objCmd As New SqlCommand(aSql, conn)
            Dim dr As SqlDataReader

            dr = objCmd.ExecuteReader

            ' Only the first column of the first row is read. Other holidays with the same day and
            ' month are ignored.
            If dr.Read Then
                aDesc = dr(0).ToString
            End If

            dr.Close()

            ' Returning from inside the Try still runs Finally, so the connection is closed on
            ' every path.
            Return aDesc

        Catch ex As Exception
            Return ""
        Finally
            conn.Close()
        End Try

    End Function

End Class
