' Lets a user put controllers into one of 99 numbered groups by selecting rows in a grid.
' Page_Load checks access and fills the group list on the first request, then BindGrid loads every
' controller and preselects those already in the chosen group. The callback panel rebinds the grid
' when the group changes. BtnEdit_Click rewrites the group's membership in one transaction, writes
' an audit entry and shows a popup whose OK button leads to the download page. GetFacilityCode
' copies values from the first Table39 row into the page's fields.
Imports DevExpress.Web
Imports DevExpress.Web.ASPxGridView
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Threading
Imports System.Configuration
Imports System.Text

Partial Class GroupAP
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState
    ''' <summary>
    ''' Only GetFacilityCode writes these fields, and a new page instance is made for each request,
    ''' so their values do not carry over between postbacks.
    ''' </summary>
    Dim FCode1, FCode2, FCode3, FCode4, BoolFCode As Integer

    Protected Overrides Sub InitializeCulture()
        Dim Lang As String
        ' A missing Session("DL") is Nothing, which VB compares as equal to "", so it also falls
        ' back to en-US.
        If Not Session("DL") = "" Then
            Lang = Session("DL").ToString
        Else
            Lang = "en-US" ' set a default culture...
        End If
        UICulture = Lang
        Culture = Lang
        ' CreateSpecificCulture is used for formatting because a neutral name such as "en" cannot
        ' format numbers and dates; a neutral name is accepted for UI resources.
        Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture(Lang)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(Lang)
        MyBase.InitializeCulture()
    End Sub
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try

            '********** Check User Access Level **********
            Dim CL As New Utility
            ' Response.Redirect ends the request with a ThreadAbortException, which the first
            ' Catch passes on, so a denied user still leaves the page.
            If Session("Role") Is Nothing OrElse CL.CheckAccess(Session("Role").ToString, "GlobalAntipassback", "Edit") = False Then
                Response.Redirect("~/SystemAccessInfo.aspx")
            End If

        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Response.Redirect("~/SystemAccessInfo.aspx")
        End Try
        Try

            ' The list is filled and bound only on the first request, so a postback keeps the
            ' user's group and grid selection.
            If Not Page.IsPostBack Then
                cboGroupNo.Items.Clear()
                ' Group numbers are plain text "1" to "99", so index 0 selects "1".
                For N As Integer = 1 To 99
                    cboGroupNo.Items.Add(CStr(N))
                Next
                cboGroupNo.SelectedIndex = 0

                BindGrid(cboGroupNo.Text)
            End If
            lblMessage.Text = ""
        Catch ex As Exception
            Session("Error") = ex.Message.ToString()
            Response.Redirect("~/info.aspx")
        End Try


    End Sub

    ''' <summary>
    ''' BindGrid selects a row when its Controller_07 text equals GPNO exactly: "3" matches "3" but
    ''' not "03". It passes the dataset row number to SetSelection as the grid row index. The
    ''' controller count is also kept in Session.
    ''' </summary>
    Public Sub BindGrid(ByVal GPNO As String)
        Dim Conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim sql As New SqlDataAdapter("select * from Controller", Conn)
        Dim ds As New DataSet
        sql.Fill(ds, "GP")

        Session("ControllerCount") = ds.Tables("GP").Rows.Count

        DataGrid.DataSource = ds
        DataGrid.DataBind()
        Me.DataGrid.Selection.UnselectAll()
        If Session("ControllerCount") > 0 Then
            For cnt As Integer = 0 To Session("ControllerCount") - 1
                If ds.Tables("GP").Rows(cnt).Item("Controller_07").ToString = GPNO Then
                    Me.DataGrid.Selection.SetSelection(cnt, True)
                End If
            Next
        End If

    End Sub

    Protected Sub ASPxCallbackPanel1_Callback(ByVal source As Object, ByVal e As DevExpress.Web.ASPxClasses.CallbackEventArgsBase) Handles ASPxCallbackPanel1.Callback
        ' e.Parameter is the group number sent by the client callback.
        BindGrid(e.Parameter)
    End Sub

    Protected Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBack.Click
        Response.Redirect("~/Main.aspx")
    End Sub

    Protected Sub BtnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnEdit.Click
        Dim strLog As String
        Dim C As SqlConnection

        Dim I As Integer

        Dim myArrayList As List(Of Object) = DataGrid.GetSelectedFieldValues(New String() {"TagName"})
        Dim sbAccessLevel As StringBuilder


        If myArrayList.Count > 0 Then
            sbAccessLevel = New StringBuilder(myArrayList(0).ToString())
        End If

        C = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Try
        C.Open()
        Dim tr As SqlTransaction = C.BeginTransaction()
        ' Every controller in the group is cleared first, so rows the user deselected leave it.
        ' Doing this after the assignments would wipe them.
        strLog = "Update Controller Set Controller_03='0',Controller_07='0',AntiPBTZ=0 Where Controller_07=@GroupNo"
        Dim sqlcmd As New SqlCommand(strLog, C, tr)
        sqlcmd.Parameters.AddWithValue("@GroupNo", If(cboGroupNo.Text, ""))
        sqlcmd.ExecuteNonQuery()


        ' Each selected TagName gets the group number in Controller_03 and Controller_07, with
        ' AntiPBTZ set to 1.
        If myArrayList.Count > 0 Then
            For I = 0 To myArrayList.Count - 1
                'Add Tag to selected group
                strLog = "Update Controller Set Controller_03=@GroupNo, Controller_07=@GroupNo,AntiPBTZ=1 Where TagName=@TagName"
                Dim sqlcmd1 As New SqlCommand(strLog, C, tr)
                sqlcmd1.Parameters.AddWithValue("@GroupNo", If(cboGroupNo.Text, ""))
                sqlcmd1.Parameters.AddWithValue("@TagName", myArrayList(I).ToString())
                sqlcmd1.ExecuteNonQuery()
            Next I
        End If

        ' If any command throws, Commit is skipped and closing the connection in Finally drops the
        ' uncommitted changes.
        tr.Commit()
        Finally
            C.Close()
        End Try

        Dim CL As New Utility

        ' Val and Format pad the group number to two digits, so "7" is logged as "07".
        CL.AuditTrial(Request.UserHostName.ToString(), Session("Username").ToString(), "Group\Antipassback", "Group Antipassback", "Update Group Antipassback : " & Format((Val(cboGroupNo.Text)), "00"))
        CL = Nothing

        ' The popup's OK button (BtnOk_Click) goes to the download page.
        Popup.ShowOnPageLoad = True
    End Sub

    Protected Sub BtnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnOk.Click
        Response.Redirect("~/Download/Download.aspx?DA=DDP")
    End Sub

    ''' <summary>
    ''' If Table39 has no row, all five fields are set to 0. Any exception is caught and discarded,
    ''' so the fields can keep their earlier values. Val reads only the leading number, so "12abc"
    ''' becomes 12.
    ''' </summary>
    Public Sub GetFacilityCode()
        Dim C As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Try
            C.Open()
            Dim SQL As New SqlCommand("Select Table39_01,Table39_02,Table39_03,Table39_04,Table39_34 from Table39", C)
            Dim SQLR As SqlDataReader
            SQLR = SQL.ExecuteReader
            If SQLR.Read = True Then
                FCode1 = Val(SQLR.Item("Table39_01").ToString)
                FCode2 = Val(SQLR.Item("Table39_02").ToString)
                FCode3 = Val(SQLR.Item("Table39_03").ToString)
                FCode4 = Val(SQLR.Item("Table39_04").ToString)
                BoolFCode = Val(SQLR.Item("Table39_34").ToString)

            Else
                FCode1 = 0
                FCode2 = 0
                FCode3 = 0
                FCode4 = 0
                BoolFCode = 0
            End If

            SQLR.Close()
        Catch ex As Exception
        Finally
            C.Close()
        End Try

    End Sub

End Class
