Imports System
Imports DevExpress.Web.ASPxGridView
Imports System.Data
Imports System.Data.SqlClient

Partial Class GuardTour_GTTransactionFilter
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Every load first rebinds the card grid; the first request also sets up the filter controls,
    ''' and any exception stores its message in Session("Error") and redirects to info.aspx.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' This runs before the IsPostBack check, so the grid is filled on postbacks too,
            ' including the button click that builds the query.
            Call BindGrid()

            If Not Page.IsPostBack Then

                ' The registered client function passes the grid row values it receives straight
                ' on to SelectAndClosePopup.
                Dim clientScript As String = "<script language=javascript>function OnGetRowValues(values) { SelectAndClosePopup(values); }</script>"
                If Not Page.IsStartupScriptRegistered("clientScript") Then
                    Page.RegisterStartupScript("clientScript", clientScript)
                End If

                ' Both date pickers default to today, so an unchanged search covers only the
                ' current day.
                cboDateFrom.Value = Date.Today
                cboDateTo.Value = Date.Today


                LoadRoute()

            End If
        Catch ex As Exception
            Session("Error") = ex.Message.ToString
            Response.Redirect("~/info.aspx")
        End Try


    End Sub
    ''' <summary>
    ''' BindGrid loads every CardDB row with GTCard = 1 into a DataSet table named "aData" and binds
    ''' DataGrid to that DataSet.
    ''' </summary>
    Sub BindGrid()
        Dim DBConn As SqlConnection
        Dim StrQuery As String

        DBConn = New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        StrQuery = "Select * from CardDB Where GTCard=1"

        Dim DB_Adapter As New SqlDataAdapter(StrQuery, DBConn)

        Dim DB_DataSet As New DataSet
        ' Fill opens the closed connection itself and closes it afterwards, so the later Close
        ' only matters if the connection was left open.
        DB_Adapter.Fill(DB_DataSet, "aData")

        DataGrid.DataSource = DB_DataSet
        DataGrid.DataBind()
        DBConn.Close()

    End Sub
    ''' <summary>
    ''' LoadRoute fills cboRoute from GTRoute; any error is rethrown to Page_Load's handler, which
    ''' redirects.
    ''' </summary>
    Protected Sub LoadRoute()
        ' Clearing first keeps the route list from gaining duplicates if the method is called
        ' again.
        cboRoute.Items.Clear()
        Dim oCommand As SqlCommand
        Dim oDR As SqlDataReader = Nothing
        Dim oDBConnect As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        Try
            oDBConnect.Open()
            oCommand = New SqlCommand("Select * from GTRoute ", oDBConnect)
            oDR = oCommand.ExecuteReader
            While oDR.Read
                ' The shown text is the RouteID padded to four digits, then a tab and the
                ' description, while the value is the raw ID; RouteID 7 with "Main Gate" shows
                ' "0007<tab>Main Gate" and has the value "7".
                cboRoute.Items.Add(Format(Val(oDR("RouteID")), "0000").ToString & vbTab & oDR("RouteDesc").ToString, oDR("RouteID").ToString)

            End While
            oDR.Close()
            oDBConnect.Close()
        Catch ex As Exception
            Throw
        Finally
            ' The Finally block also runs after a successful read, and closing a reader or
            ' connection that is already closed has no effect.
            If oDR IsNot Nothing Then oDR.Close()
            oDBConnect.Close()
        End Try

    End Sub


    ''' <summary>
    ''' Builds the transaction query from the filters and passes it to GTTransactionLog.aspx through
    ''' Session("GTTSQL") instead of running it here.
    ''' </summary>
    Protected Sub ASPxButton1_Click(sender As Object, e As EventArgs) Handles ASPxButton1.Click
        Dim strsql2 As String = ""
        Dim TourID As String = ""

        Dim datefrom As String = Format(CDate(cboDateFrom.Value), "yyyy/MM/dd")
        Dim dateto As String = Format(CDate(cboDateTo.Value), "yyyy/MM/dd")
        Dim timefrom As String
        Dim timeto As String

        ' Hour and minute go through Val, so empty or non-numeric text becomes 0; hour "9" and
        ' minute "5" give "09:05:00", and blank boxes give "00:00:00".
        timefrom = Replace(Format(Val(txtHourFrom.Text), "00") & ":" & Format(Val(txtMinuteFrom.Text), "00") & ":" & Format(0, "00"), "'", "''")
        timeto = Replace(Format(Val(txtHourTo.Text), "00") & ":" & Format(Val(txtMinuteTo.Text), "00") & ":" & Format(0, "00"), "'", "''")
        Dim ignoredate As Boolean = False


        strsql2 = "SELECT ID, TrDate, TrTime, TrDate + ' ' + TrTime AS TrDateTime, CardNo, CardName, RouteID, TagName, [Transaction], TrCode, Status" & _
        " FROM GTTransaction"


        ' Dates and times are compared as quoted strings, and the zero-padded yyyy/MM/dd and
        ' HH:mm:ss shapes put them in chronological order when sorted as text.
        strsql2 = strsql2 & " Where TrDate >= '" & datefrom & "' AND TrDate <= '" & dateto & "' AND TrTime >='" & timefrom & "' AND TrTime <='" & timeto & "'"
        If chkignorecard.Checked = False Then
            ' The card range is compared as text, so "10" sorts before "2".
            strsql2 = strsql2 & " AND CardNo>='" & Replace(txtCardFrom.Text, "'", "''") & "' AND CardNo<='" & Replace(txtCardTo.Text, "'", "''") & "'"
        End If
        ' A checked ignore box leaves out the route condition; otherwise only the selected RouteID
        ' matches.
        If chkignoreroute.Checked = False Then
            strsql2 = strsql2 & " AND RouteID='" & Replace(CStr(cboRoute.Value), "'", "''") & "'"
        End If

        ' tr collects a comma-separated list of quoted transaction names; checking boxes 1 and 3
        ' gives 'Valid Entry','Early In'.
        Dim tr As String = ""
        If ASPxCheckBox1.Checked = True Then
            If tr <> "" Then
                tr = tr & ",'Valid Entry'"
            Else
                tr = tr & "'Valid Entry'"
            End If
        End If

        If ASPxCheckBox2.Checked = True Then
            If tr <> "" Then
                tr = tr & ",'Absent'"
            Else
                tr = tr & "'Absent'"
            End If
        End If

        If ASPxCheckBox3.Checked = True Then
            If tr <> "" Then
                tr = tr & ",'Early In'"
            Else
                tr = tr & "'Early In'"
            End If
        End If

        If ASPxCheckBox4.Checked = True Then
            If tr <> "" Then
                tr = tr & ",'Late In'"
            Else
                tr = tr & "'Late In'"
            End If
        End If

        If ASPxCheckBox5.Checked = True Then
            If tr <> "" Then
                tr = tr & ",'Tour Start'"
            Else
                tr = tr & "'Tour Start'"
            End If
        End If

        If ASPxCheckBox6.Checked = True Then
            If tr <> "" Then
                tr = tr & ",'Tour End'"
            Else
                tr = tr & "'Tour End'"
            End If
        End If

        If ASPxCheckBox7.Checked = True Then
            If tr <> "" Then
                tr = tr & ",'Aknowledge Alarm'"
            Else
                tr = tr & "'Aknowledge Alarm'"
            End If
        End If

        If ASPxCheckBox8.Checked = True Then
            If tr <> "" Then
                tr = tr & ",'Invalid Entry'"
            Else
                tr = tr & "'Invalid Entry'"
            End If
        End If

        If ASPxCheckBox9.Checked = True Then
            If tr <> "" Then
                tr = tr & ",'Log In'"
            Else
                tr = tr & "'Log In'"
            End If
        End If

        If ASPxCheckBox10.Checked = True Then
            If tr <> "" Then
                tr = tr & ",'Log Out'"
            Else
                tr = tr & "'Log Out'"
            End If
        End If

        If ASPxCheckBox11.Checked = True Then
            If tr <> "" Then
                tr = tr & ",'System Startup'"
            Else
                tr = tr & "'System Startup'"
            End If
        End If

        If ASPxCheckBox12.Checked = True Then
            If tr <> "" Then
                tr = tr & ",'System Shutdown'"
            Else
                tr = tr & "'System Shutdown'"
            End If
        End If

        ' With no type box checked, no [Transaction] condition is added, so every transaction type
        ' passes.
        Session("GTTSQL") = strsql2 & IIf(tr <> "", " AND [Transaction] In(" & tr & ")", "")
        Response.Redirect("GTTransactionLog.aspx")

    End Sub
End Class
