' Builds a card-usage report from the SQL database named by the ConnStr app setting and shows it
' in a DevExpress report viewer. On the first request the page picks the report type from the
' "rpt" query value, fills a card lookup grid through BindGrid, sets a default card range and
' loads the department list. On each postback it rebinds that grid from the dataset cached in
' Session("tmpCardUser") and calls LoadReport. LoadReport builds a filtered query from the checked
' options, stores the result in Session("ServiceReport") and passes it to ServiceReport.
Imports System.Collections.Generic
Imports DevExpress.Web.ASPxEditors
Imports DevExpress.XtraReports.Web
Imports System.Data
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Web.UI
Imports DevExpress.Web.ASPxClasses
Imports DevExpress.Web.ASPxGridView
Imports System.Web.UI.WebControls


Partial Public Class Report_ServiceReport
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' First requests set up the controls. Postbacks rebuild the report from the current filter
    ''' values, so the viewer gets a fresh report each time.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Page.IsPostBack Then
            Try
                ' Only the value "1" selects index 1 and shows the inactive-period selector; any
                ' other value selects index 0. When the parameter is absent, the combo keeps its
                ' designer selection. Exceptions here are swallowed.
                If Not Request.Params("rpt") Is Nothing Then
                    If Request.Params("rpt").ToString = "1" Then
                        cboReportType.SelectedIndex = 1
                        lblInactive.Visible = True
                        cboInactive.Visible = True
                    Else
                        cboReportType.SelectedIndex = 0
                        lblInactive.Visible = False
                        cboInactive.Visible = False
                    End If
                End If
            Catch ex As Exception

            End Try
          
            

            ' Defines OnGetRowValues on the client, which passes grid row values on to
            ' SelectAndClosePopup.
            Dim strScript As String = "<script language=javascript>" + _
                       "function OnGetRowValues(values) { SelectAndClosePopup(values); }</script>"
            If (Not Page.IsStartupScriptRegistered("clientScript")) Then
                Page.RegisterStartupScript("clientScript", strScript)
            End If

            BindGrid()
            ' The default bounds span the widest ten-digit range, so turning on the card-range
            ' filter without editing them keeps every ten-digit card number.
            cboStartCard.Value = "0000000000"
            cboEndCard.Value = "9999999999"

            LoadDept()
        Else
            Try
                Dim strScript As String = "<script language=javascript>" + _
                       "function OnGetRowValues(values) { SelectAndClosePopup(values); }</script>"
                ' This is re-registered on postback without the guard check. Any exception in this
                ' branch, including one from LoadReport before it redirects, is silently ignored.
                Page.RegisterStartupScript("clientScript", strScript)
                DataGrid.DataSource = Session("tmpCardUser")
                DataGrid.DataBind()

                LoadReport()

            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Loads every card with its name, its Region exposed as StaffNo, and its department code,
    ''' ordered by card number. The dataset is cached in Session("tmpCardUser") so postbacks can
    ''' rebind the grid without querying again.
    ''' </summary>
    Public Sub BindGrid()
        Dim cnnStr As String = ConfigurationManager.AppSettings("ConnStr")
        Dim cnn As New SqlClient.SqlConnection(cnnStr)

        Dim strSQL As String
        strSQL = "Select CardDB.CardNo, CardDB.Name, CardDB.Region AS StaffNo, Departmenttbl.DepartmentCode from CardDB CardDB LEFT OUTER JOIN Departmenttbl ON CardDB.DepartmentID_ = Departmenttbl.DepartmenID Order By CardNo"

        Dim da As New SqlClient.SqlDataAdapter(strSQL, cnn)
        ' A timeout of 0 means the query is never cut off by time.
        da.SelectCommand.CommandTimeout = 0

        Dim ds As New DataSet
        ' Fill opens the closed connection itself and closes it again when done.
        da.Fill(ds, "aData")

        Session("tmpCardUser") = ds


        DataGrid.DataSource = ds
        DataGrid.DataBind()
        cnn.Close()
    End Sub

    ''' <summary>
    ''' Clears the department combo first so repeated calls do not add duplicates. Each item shows
    ''' the description and carries DepartmenID as its value. Errors are written straight into the
    ''' response.
    ''' </summary>
    Protected Sub LoadDept()
        Try
            Dim cnnStr As String = ConfigurationManager.AppSettings("ConnStr")
            Using cnn As New SqlClient.SqlConnection(cnnStr)
            cnn.Open()

            Dim cmd As SqlCommand
            cboDepartment.Items.Clear()
            cmd = New SqlCommand("Select * from Departmenttbl", cnn)
            Using dr As SqlDataReader = cmd.ExecuteReader
            While dr.Read
                cboDepartment.Items.Add(dr("DepartmentDescription").ToString, dr("DepartmenID").ToString)
            End While
            dr.Close()
            End Using
            cnn.Close()
            End Using
       
        Catch ex As Exception
            Response.Write(ex.Message.ToString)
        End Try
    End Sub

    Protected Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click

    End Sub

    Public Sub LoadReport()
        Try
            Dim cnnStr As String = ConfigurationManager.AppSettings("ConnStr")
            Dim cnn As New SqlClient.SqlConnection(cnnStr)
            Dim sqlParams As New List(Of SqlParameter)

            Dim strSQL As String
            ' With index 0, LastUsed is the location followed by the timestamp in parentheses
            ' (style 120, yyyy-mm-dd hh:mi:ss). With index 1, LastUsed is the bare timestamp, so
            ' DATEDIFF below can read it.
            If cboReportType.SelectedIndex = 0 Then
                strSQL = "SELECT CardDB.Name, CardDB.CardNo, CardDB.Region, Departmenttbl.DepartmentDescription, CASE (CardDB.Status) WHEN 'True' THEN 'Active' ELSE 'Inactive' END AS Status2,(CardDB.LastLocation + '  (' + convert(varchar(25), CardDB.LastUse, 120)  + ')' ) AS LastUsed"
                strSQL = strSQL & " FROM CardDB LEFT OUTER JOIN Departmenttbl ON CardDB.DepartmentID_ = Departmenttbl.DepartmenID"
            Else
                strSQL = "SELECT CardDB.Name, CardDB.CardNo, CardDB.Region, Departmenttbl.DepartmentDescription, CASE (CardDB.Status) WHEN 'True' THEN 'Active' ELSE 'Inactive' END AS Status2,convert(varchar(25), CardDB.LastUse, 120) AS LastUsed"
                strSQL = strSQL & " FROM CardDB LEFT OUTER JOIN Departmenttbl ON CardDB.DepartmentID_ = Departmenttbl.DepartmenID"
            End If

            ' Each filter adds " Where" if the text has none yet and " AND" otherwise. For
            ' example, with chk1 and chk3 checked the query ends "Where CardDB.CardNo >=
            ' @StartCard AND CardDB.CardNo <= @EndCard AND Departmenttbl.DepartmentDescription =
            ' @Department".
            If chk1.Checked Then
                If strSQL.Contains("Where") Then
                    strSQL = strSQL & " AND CardDB.CardNo >= @StartCard AND CardDB.CardNo <= @EndCard"
                Else
                    strSQL = strSQL & " Where CardDB.CardNo >= @StartCard AND CardDB.CardNo <= @EndCard"
                End If
                sqlParams.Add(New SqlParameter("@StartCard", cboStartCard.Text))
                sqlParams.Add(New SqlParameter("@EndCard", cboEndCard.Text))
            End If

            If chk2.Checked Then
                ' A checked staff filter with empty text is skipped. Otherwise it matches the text
                ' anywhere inside Region, with quotes stripped before binding.
                If txtStaffNo.Text <> "" Then
                    If strSQL.Contains("Where") Then
                        strSQL = strSQL & " AND CardDB.Region Like '%' + @StaffNo + '%'"
                    Else
                        strSQL = strSQL & " Where CardDB.Region Like '%' + @StaffNo + '%'"
                    End If
                    sqlParams.Add(New SqlParameter("@StaffNo", txtStaffNo.Text.Replace("'", "")))
                End If
            End If

            If chk3.Checked Then
                ' Matches on the department description text, not on its ID.
                If cboDepartment.Text <> "" Then
                    If strSQL.Contains("Where") Then
                        strSQL = strSQL & " AND Departmenttbl.DepartmentDescription = @Department"
                    Else
                        strSQL = strSQL & " Where Departmenttbl.DepartmentDescription = @Department"
                    End If
                    sqlParams.Add(New SqlParameter("@Department", cboDepartment.Text))
                End If
            End If

            ' Wraps the filtered query as ttb and adds DueDay, the days from now to LastUsed,
            ' which is negative for past dates. Inactive index 0 lists cards never used. Index 6
            ' keeps DueDay <= the selected value; every other index keeps DueDay >=. For example,
            ' a card last used 10 days ago has DueDay -10, and a value of -30 keeps it because -10
            ' >= -30.
            If cboReportType.SelectedIndex = 1 Then
                If cboInactive.SelectedIndex = 0 Then
                    strSQL = "Select *,DATEDIFF(day,getdate(),LastUsed) as DueDay from (" + strSQL + ") as ttb where LastUsed Is NULL"
                Else
                    Select Case cboInactive.SelectedIndex
                        Case 5
                            strSQL = "Select *,DATEDIFF(day,getdate(),LastUsed) as DueDay from (" + strSQL + ") as ttb where DATEDIFF(day,getdate(),LastUsed) >= " & cboInactive.SelectedItem.Value & " order by DueDay"
                        Case 6
                            strSQL = "Select *,DATEDIFF(day,getdate(),LastUsed) as DueDay from (" + strSQL + ") as ttb where DATEDIFF(day,getdate(),LastUsed) <= " & cboInactive.SelectedItem.Value & " order by DueDay"

                        Case Else
                            strSQL = "Select *,DATEDIFF(day,getdate(),LastUsed) as DueDay from (" + strSQL + ") as ttb where DATEDIFF(day,getdate(),LastUsed) >= " & cboInactive.SelectedItem.Value & " order by DueDay"
                    End Select

                End If
            Else
                ' Removes rows with an empty LastUsed. A NULL LastUsed also fails the <> '' test,
                ' so cards never used do not appear.
                strSQL = "Select * from (" + strSQL + ") as ttb where LastUsed <> ''"

            End If

            Dim da As New SqlClient.SqlDataAdapter(strSQL, cnn)
            da.SelectCommand.CommandTimeout = 0
            ' Adds every parameter collected by the filters above. They bind by name, so their
            ' order does not matter.
            For Each sqlParam As SqlParameter In sqlParams
                da.SelectCommand.Parameters.Add(sqlParam)
            Next
            Dim ds As New DataSet
            da.Fill(ds, "ServiceReport")
            Session("ServiceReport") = ds
  
            cnn.Close()

            ' The report type is passed as "0" or "1". A missing Session("DL") falls back to en-US.
            Dim rpt As New ServiceReport(CType(Session("ServiceReport"), DataSet), If(Session("DL") <> "", Session("DL").ToString, "en-US"), CStr(cboReportType.SelectedIndex))
            ReportViewer1.Report = rpt

        Catch ex As Exception
            ' Any failure stores the message for the info page and redirects there.
            Session("Error") = ex.Message.ToString
            Response.Redirect("~/info.aspx")
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same visibility rule as the first load, so the inactive selector shows only for
    ''' report type 1.
    ''' </summary>
    Protected Sub cboReportType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboReportType.SelectedIndexChanged
        If cboReportType.SelectedIndex = 1 Then
            lblInactive.Visible = True
            cboInactive.Visible = True
        Else
            lblInactive.Visible = False
            cboInactive.Visible = False
        End If
    End Sub
End Class
