' Lets the user pick a day and a time-of-day window, then lists matching rows from tblTransaction
' in a grid and exports them as CSV. On every postback, Page_Load calls GenerateData, so the grid
' is rebound before any button handler runs. GenerateData builds the parameterized query, and
' BindGrid fills a DataSet, keeps it in Session and binds the grid.
Imports System.Data.SqlClient
Imports System.IO.StreamWriter
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports DevExpress.Web.ASPxEditors
Imports System.Data
Imports System.Configuration
Imports DevExpress.Web.ASPxGridView.Export

Public Class HR2000
    Inherits System.Web.UI.Page


    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Page.IsPostBack Then
            ' This default is only set on the first request, so later postbacks keep the user's
            ' date.
            StartDate.Value = Date.Now

        Else
            GenerateData()
        End If
    End Sub
    Public Sub GenerateData()
        Dim strSQL As String = ""
        Dim StartD As String = Format(CDate(StartDate.Value), "yyyy/MM/dd")
        Dim mStartTime As String
        Dim mEndDate As String = Format(CDate(StartDate.Value), "yyyy/MM/dd")
        Dim mEndTime As String

        ' Zero padding matters because times are compared as text. For example, hour 7 and minute
        ' 5 give "07:05:00".
        mStartTime = Format(StartHour.Value, "00") & ":" & Format(StartMinute.Value, "00") & ":" & Format(0, "00")
        mEndTime = Format(EndHour.Value, "00") & ":" & Format(EndMinute.Value, "00") & ":" & Format(0, "00")


        ' TrCode2 is '0' for code 'C0' and '1' for the other codes. TrDate2 reorders a yyyy/MM/dd
        ' string into dd/MM/yyyy.
        strSQL = "SELECT ID ,TrDate, TrTime,TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, [Transaction], TrCode, TrController, TrName, (CASE TrCode WHEN 'C0' THEN '0' ELSE '1' END) AS TrCode2, Type, TrCamTag, TransacReason,TrCurrentPtr, TrFilename, TrPlateNo ,SUBSTRING(TrDate, 9, 2) + '/' + SUBSTRING(TrDate, 6, 2) + '/' + SUBSTRING(TrDate, 1, 4) AS TrDate2 FROM tblTransaction "

        ' Start and end dates are equal, so the time bounds select one window within a single day.
        strSQL = strSQL & " Where TrCode In ('CI','CO','C0','Ci') AND TrDate >= @StartDate AND TrDate <= @EndDate AND TrTime >= @StartTime AND TrTime <= @EndTime"
        BindGrid(strSQL, New SqlParameter() { _
            New SqlParameter("@StartDate", StartD), _
            New SqlParameter("@EndDate", mEndDate), _
            New SqlParameter("@StartTime", mStartTime), _
            New SqlParameter("@EndTime", mEndTime)})
    End Sub

    Protected Sub ASPxButton2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ASPxButton2.Click
        GenerateData()
    End Sub
    Public Sub BindGrid(ByVal aSQL As String)
        BindGrid(aSQL, New SqlParameter() {})
    End Sub

    Private Sub BindGrid(ByVal aSQL As String, ByVal aParams As SqlParameter())

        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))

        ' Fill opens the still-closed connection itself and closes it again.
        Dim da As New SqlDataAdapter(aSQL, conn)
        da.SelectCommand.Parameters.AddRange(aParams)
        Dim ds As New DataSet

        'Opening database
        da.Fill(ds, "TSQL")
        Session("HR2000") = ds

        DataGrid.DataSource = ds
        DataGrid.DataBind()

        'Closing database
        conn.Close()
    End Sub

    Protected Sub ASPxButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ASPxButton1.Click
        ' Headers are hidden only during the export, so the CSV has no header row. The file is
        ' named "TR" plus the yyyyMMdd date.
        DataGrid.Settings.ShowColumnHeaders = False
        Dim par As String = "TR" & Format(StartDate.Value, "yyyyMMdd").ToString
        ExpGrid.WriteCsvToResponse(par)
        DataGrid.Settings.ShowColumnHeaders = True
    End Sub
End Class
