Imports System.Data.SqlClient
Imports System.Web.UI.WebControls
Imports System.Configuration

Partial Class AuditTrial
    Inherits System.Web.UI.Page

    Protected Overrides Sub InitializeCulture()
        Dim myCulture As String
        ' A missing session value compares equal to the empty string in Visual Basic, so both a
        ' missing and an empty value fall back to en-US; the page and thread cultures are all set
        ' before the base call so that date pickers and formatting on this page follow the chosen
        ' culture.
        If Not Session("DL") = "" Then
            myCulture = Session("DL").ToString
        Else
            myCulture = "en-US"
        End If
        UICulture = myCulture
        Culture = myCulture
        ' CreateSpecificCulture turns a neutral name such as "fr" into a specific culture, which
        ' the formatting culture needs, while the UI culture accepts the name as given.
        Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(myCulture)
        Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(myCulture)
        MyBase.InitializeCulture()
    End Sub
    ''' <summary>
    ''' Work happens only on the first request; on postbacks the dropdowns keep their items and
    ''' selections from view state.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Page.IsPostBack Then
            StartDate.Value = Date.Now
            EndDate.Value = Date.Now
            ' Runs before LoadCbo because it changes the workstation values that LoadCbo lists.
            ReplaceIPv6WorkstationsWithLocalhost()
            LoadCbo()
            LoadUser()
            LoadEvent()
        End If
    End Sub
    ''' <summary>
    ''' Fills the machine filter with "-" (no filter) followed by each distinct, sorted, non-blank
    ''' workstation; any database error is swallowed, leaving "-" plus whatever rows were already
    ''' added.
    ''' </summary>
    Protected Sub LoadCbo()
        cboMachine.Items.Clear()
        cboMachine.Items.Add("-")
        Try
            Dim myCmd As SqlCommand
            Dim DR As SqlDataReader
            Dim oMainConn As SqlConnection
            oMainConn = New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))


            oMainConn.Open()

            Dim SQL As String


            SQL = "Select DISTINCT aWorkStation from tblAuditTrial Order by aWorkStation "
            myCmd = New SqlCommand(SQL, oMainConn)
            DR = myCmd.ExecuteReader()

            Do While DR.Read()

                ' Null values read as an empty string, so they are skipped along with
                ' whitespace-only values.
                If DR.Item("aWorkStation").ToString.Trim <> "" Then
                    cboMachine.Items.Add(DR.Item("aWorkStation").ToString)

                End If
            Loop
            DR.Close()
            oMainConn.Close()
            ' Selects "-" when nothing else is selected, so btnOk_Click treats this filter as
            ' unset.
            If cboMachine.Text = "" Then
                cboMachine.SelectedIndex = 0
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Same pattern as LoadCbo, applied to the distinct user IDs.
    ''' </summary>
    Protected Sub LoadUser()
        cboUserName.Items.Clear()
        cboUserName.Items.Add("-")
        Try
            Dim myCmd As SqlCommand
            Dim DR As SqlDataReader
            Dim oMainConn As SqlConnection
            oMainConn = New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))

            oMainConn.Open()

            Dim SQL As String
            SQL = "Select DISTINCT aUserID from tblAuditTrial Order by aUserID"
            myCmd = New SqlCommand(SQL, oMainConn)
            DR = myCmd.ExecuteReader()

            Do While DR.Read()
                If DR.Item("aUserID").ToString.Trim <> "" Then
                    cboUserName.Items.Add(DR.Item("aUserID").ToString)

                End If
            Loop
            DR.Close()
            oMainConn.Close()
            If cboUserName.Text = "" Then
                cboUserName.SelectedIndex = 0
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same pattern again, using the module column as the event type list.
    ''' </summary>
    Protected Sub LoadEvent()
        cboEventType.Items.Clear()
        cboEventType.Items.Add("-")
        Try
            Dim myCmd As SqlCommand
            Dim DR As SqlDataReader
            Dim oMainConn As SqlConnection
            oMainConn = New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))

            oMainConn.Open()

            Dim SQL As String
            SQL = "Select DISTINCT aModule from tblAuditTrial order by aModule "
            myCmd = New SqlCommand(SQL, oMainConn)
            DR = myCmd.ExecuteReader()

            Do While DR.Read()
                If DR.Item("aModule").ToString.Trim <> "" Then
                    cboEventType.Items.Add(DR.Item("aModule").ToString)

                End If
            Loop
            DR.Close()
            oMainConn.Close()
            If cboEventType.Text = "" Then
                cboEventType.SelectedIndex = 0
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Builds the filtered query, passes it to the report window through the session, and opens
    ''' that window with a client script.
    ''' </summary>
    Protected Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Dim mySQL As String

        ' Dates are written as yyyyMMdd so the literal does not depend on the page culture; a
        ' start of day D and an end of day D+2 give a range from D at 0:0:0 through D+2 at
        ' 23:59:59.
        If StartDate.Value = EndDate.Value Then
            mySQL = "Select * from tblaudittrial where aDate >='" & Format(StartDate.Value, "yyyyMMdd").ToString & " 0:0:0'AND aDate <='" & Format(StartDate.Value, "yyyyMMdd").ToString & " 23:59:59'"
        Else
            mySQL = "Select * from tblaudittrial where aDate >='" & Format(StartDate.Value, "yyyyMMdd").ToString & " 0:0:0'AND aDate <='" & Format(EndDate.Value, "yyyyMMdd").ToString & " 23:59:59'"
        End If

        ' Both "-" and an empty value mean no filter; a chosen value has its single quotes doubled
        ' before it is placed inside the quoted literal.
        If cboMachine.Text <> "" And cboMachine.Text <> "-" Then
            mySQL = mySQL & " AND aWorkStation='" & cboMachine.Text.Replace("'", "''") & "'"
        End If
        If cboUserName.Text <> "" And cboUserName.Text <> "-" Then
            mySQL = mySQL & " AND aUserID='" & cboUserName.Text.Replace("'", "''") & "'"
        End If
        If cboEventType.Text <> "" And cboEventType.Text <> "-" Then
            mySQL = mySQL & " AND aModule='" & cboEventType.Text.Replace("'", "''") & "'"
        End If

        ' The report number, report type and query are stored in the session rather than the URL
        ' so that the newly opened window can pick them up.
        Session("rReportNo") = 50
        Session("rReportType") = "AUDIT"
        Session("ADSQL") = mySQL
        ' The key OpenVar stops the block from being emitted twice in one response; the window
        ' opens resizable and scrollable, with no toolbar, menu bar or location bar.
        Me.Page.RegisterClientScriptBlock("OpenVar", "<script>window.open('Report/Report.aspx',null,'resizable=yes,toolbar=no,menubar=no,location=no ,scrollbars =yes')</script>")
    End Sub
    ''' <summary>
    ''' Rewrites every workstation containing "::" (an IPv6 form) to localhost; errors are ignored,
    ''' and the Finally close does nothing when the connection is already closed.
    ''' </summary>
    Protected Sub ReplaceIPv6WorkstationsWithLocalhost()
        Dim Conn As SqlConnection
        Dim SQL As String
        SQL = "UPDATE tblAuditTrial set aWorkStation='localhost' where aWorkStation like '%::%'"

        Conn = New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        Try
            Conn.Open()
            Dim cmd As New SqlCommand(SQL, Conn)
            cmd.ExecuteNonQuery()
            Conn.Close()
        Catch ex As Exception

        Finally
            Conn.Close()
        End Try
    End Sub

End Class
