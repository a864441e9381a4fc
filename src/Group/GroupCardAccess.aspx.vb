' Lets an authorised user choose, for a group number from 01 to 255, which controllers the group
' may use and which time zone applies on each. The page checks access and fills the group list on
' the first request. BindGrid then merges every controller with the saved AccessNoTmptbl rows for
' that group into a DataTable and keeps it in Session("GroupCard"). The grid's edit handler and
' the save button both work from that session table, so BindGrid must have run first. Saving
' deletes the group's rows and inserts one row per selected controller inside a single
' transaction.
Imports System.Globalization
Imports DevExpress.Web.ASPxClasses
Imports DevExpress.Web.ASPxRoundPanel
Imports System.Text
Imports System.Web.Security
Imports DevExpress.Web.ASPxGridView
Imports DevExpress.Web.ASPxEditors
Imports DevExpress.Web.ASPxCallbackPanel
Imports DevExpress.Web.Data
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Threading

Partial Class GroupCardAccess
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState
    ''' <summary>
    ''' Holds the grid rows for the current request; handlers reload it from Session("GroupCard")
    ''' because page fields are not kept between requests.
    ''' </summary>
    Private objDT As DataTable
    Private objDR As DataRow
    Private record As Integer = 0

    ''' <summary>
    ''' Reads the language code from Session("DL") and applies it to both the page and the thread,
    ''' so formatting and local resource lookups use it. An empty or missing value compares equal to
    ''' "" in VB, so it falls back to en-US.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim lc As String
        If Not Session("DL") = "" Then
            lc = Session("DL").ToString
        Else
            lc = "en-US"
        End If

        UICulture = lc
        Culture = lc
        System.Threading.Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture(lc)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(lc)
        MyBase.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim HasAccess As Boolean = False
        ' Any failure in the check, such as a missing Session("Role"), counts as no access and
        ' leads to the redirect, which ends the response.
        Try
            Dim LogUtil As Utility = New Utility
            HasAccess = LogUtil.CheckAccess(Session("Role").ToString, "GroupCardAccess", "Edit")
        Catch ex As Exception
            HasAccess = False
        End Try
        If HasAccess = False Then
            Response.Redirect("~/SystemAccessInfo.aspx")
        End If
        ' Runs only on the first request. Later postbacks and callbacks rely on the list and the
        ' session table built here.
        If Not Page.IsPostBack Then
            If Session("DL") = "pt-BR" Then
                Label2.Text = "Descricao : "
            End If

            cboGroupNo.Items.Clear()
            ' Each entry's value is the two-digit number ("01" … "99", then "100" … "255"), and
            ' its text adds the group's description. For example, group 5 named Night shows "05 -
            ' Night". This makes one database query per group.
            For n As Integer = 1 To 255
                cboGroupNo.Items.Add(Format(n, "00") & GetAccessLevelName(Format(n, "00")), Format(n, "00"))
            Next
            ' Starts on group "01" and loads its grid.
            cboGroupNo.SelectedIndex = 0
            BindGrid(cboGroupNo.Value)
        End If
    End Sub

    ''' <summary>
    ''' Returns " - " plus the first stored description for the group, or "" on any error. If no row
    ''' matches, the result is left unset (Nothing), so the list shows just the number.
    ''' </summary>
    Function GetAccessLevelName(ByVal GrpNo As String) As String
        Try
            Dim StrSQL As String
            Dim DRR As SqlClient.SqlDataReader
            Dim DCC As SqlClient.SqlCommand
            Dim DCON As SqlClient.SqlConnection
            DCON = New SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            DCON.Open()

            StrSQL = "Select AccessNoTmptbl_01 from AccessNoTmpTbl Where AccessNoCardDBTmp = @GrpNo"

            DCC = New SqlClient.SqlCommand(StrSQL, DCON)
            DCC.Parameters.AddWithValue("@GrpNo", If(GrpNo, ""))
            DRR = DCC.ExecuteReader
            If DRR.Read Then
                GetAccessLevelName = " - " & DRR(0).ToString
            End If
            DRR.Close()
            DCON.Close()
        Catch ex As Exception
            GetAccessLevelName = ""
        Finally

        End Try
    End Function

    ''' <summary>
    ''' The client passes the chosen group number as the callback parameter.
    ''' </summary>
    Protected Sub ASPxCallbackPanel1_Callback(ByVal source As Object, ByVal e As CallbackEventArgsBase) Handles ASPxCallbackPanel1.Callback
        BindGrid(e.Parameter)
    End Sub

    ''' <summary>
    ''' Builds the grid in three passes over one connection. It lists all controllers with defaults,
    ''' looks up each controller's saved row for group No, then reads the first non-empty
    ''' description into txtDesc. Errors are swallowed, so the grid and session keep whatever state
    ''' they had before.
    ''' </summary>
    Sub BindGrid(ByVal No As String)
        objDT = New DataTable("CardAccess")
        objDT.Columns.Add("TagName", GetType(String))
        objDT.Columns.Add("Desc", GetType(String))
        objDT.Columns.Add("TZ", GetType(String))
        objDT.Columns.Add("Found", GetType(Boolean))


        Dim DRR As SqlClient.SqlDataReader
        Dim DCC As SqlClient.SqlCommand
        Dim DCON As SqlClient.SqlConnection
        Try
            DCON = New SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))

            DCON.Open()
            Dim DCC1 As SqlClient.SqlCommand
            DCC = New SqlClient.SqlCommand("select * from Controller Order By TagName", DCON)
            DRR = DCC.ExecuteReader
            While DRR.Read
                objDR = objDT.NewRow
                objDR("TagName") = DRR("TagName").ToString
                objDR("Desc") = DRR("Desc").ToString
                ' Defaults for controllers that have no saved row: time zone "00" and not
                ' selected.
                objDR("TZ") = "00"
                objDR("Found") = False
                objDT.Rows.Add(objDR)
            End While
            DRR.Close()

            ' One query per controller; a match copies its TZNo and marks the row Found so it will
            ' be preselected.
            For n As Integer = 0 To objDT.Rows.Count - 1
                Dim Tag As String = objDT.Rows(n).Item("TagName")
                DCC1 = New SqlClient.SqlCommand("select * from AccessNoTmptbl Where AccessControllerTmp = @Tag AND AccessNoCardDBTmp=@No", DCON)
                DCC1.Parameters.AddWithValue("@Tag", If(Tag, ""))
                DCC1.Parameters.AddWithValue("@No", If(No, ""))
                DRR = DCC1.ExecuteReader
                If DRR.Read Then
                    objDT.Rows(n).Item("TZ") = DRR("TZNo").ToString
                    objDT.Rows(n).Item("Found") = True
                End If
                DRR.Close()
            Next

            txtDesc.Text = ""

            DCC = New SqlClient.SqlCommand("select AccessNoTmptbl_01 from AccessNoTmptbl Where AccessNoCardDBTmp=@No AND AccessNoTmptbl_01 <> ''", DCON)
            DCC.Parameters.AddWithValue("@No", If(No, ""))
            DRR = DCC.ExecuteReader
            If DRR.Read Then
                ' Removes each pair of spaces. For example, "Night   " (three spaces) becomes
                ' "Night " (one space).
                txtDesc.Text = DRR("AccessNoTmptbl_01").ToString.Replace("  ", "")
            Else
                txtDesc.Text = ""
            End If
            DRR.Close()
            DCON.Close()

            ' Saved before binding so the update and save handlers on later requests read this
            ' exact table.
            Session("GroupCard") = objDT
            Me.DataGrid.DataSource = objDT
            Me.DataGrid.DataBind()
            ' Clears any earlier selection, then selects by row position each controller that
            ' already has a saved row.
            DataGrid.Selection.UnselectAll()
            For i As Integer = 0 To objDT.Rows.Count - 1
                If (objDT.Rows(i).Item("Found")) = True Then
                    DataGrid.Selection.SelectRow(i)
                End If
            Next

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' When a TZ editor opens, fills it with "TZNo - Descr" entries from the TimeZone table,
    ''' ordered by number.
    ''' </summary>
    Protected Sub DataGrid_CellEditorInitialize(ByVal sender As Object, ByVal e As ASPxGridViewEditorEventArgs) Handles DataGrid.CellEditorInitialize
        If e.Column.FieldName = "TZ" Then
            Dim combo As ASPxComboBox
            combo = TryCast(e.Editor, ASPxComboBox)
            combo.Items.Clear()

            Try
                Dim DRR As SqlClient.SqlDataReader
                Dim DCC As SqlClient.SqlCommand
                Dim DCON As SqlClient.SqlConnection
                DCON = New SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
                DCON.Open()
                DCC = New SqlClient.SqlCommand("Select TZNo,Descr from TimeZone Order By TZNo", DCON)
                DRR = DCC.ExecuteReader
                While DRR.Read
                    combo.Items.Add(DRR("TZNo").ToString & " - " & DRR("Descr").ToString)
                End While
                DRR.Close()
                DCON.Close()
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Writes the edited time zone into the session table row whose TagName matches the grid key.
    ''' It then rebinds and cancels the grid's own update, so nothing reaches the database until
    ''' BtnEdit is clicked.
    ''' </summary>
    Protected Sub DataGrid_RowUpdating(ByVal sender As Object, ByVal e As ASPxDataUpdatingEventArgs) Handles DataGrid.RowUpdating
        objDT = Session("GroupCard")
        For i As Integer = 0 To objDT.Rows.Count - 1
            If objDT.Rows(i).Item("TagName").ToString = e.Keys(0).ToString Then
                ' Editor items read "TZNo - Descr", so the first three characters, trimmed, give
                ' the number. For example, "05 - Night" gives "05", and an unchanged "05" stays.
                objDT.Rows(i).Item("TZ") = Trim(Left(e.NewValues("TZ").ToString, 3))
            End If
        Next
        Session("GroupCard") = objDT
        Me.DataGrid.DataSource = objDT
        Me.DataGrid.DataBind()
        ' Cancelling marks the change as handled here, and CancelEdit closes the editor row.
        e.Cancel = True
        Me.DataGrid.CancelEdit()
    End Sub
    Protected Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Response.Redirect("~/Main.aspx")
    End Sub

    ''' <summary>
    ''' Replaces all of the group's rows in one transaction. If no controller is selected, only the
    ''' delete is committed, which leaves the group empty.
    ''' </summary>
    Protected Sub BtnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnEdit.Click
        Dim StrSQL As String
        StrSQL = "DELETE FROM AccessNoTmptbl Where AccessNoCardDBTmp=@GroupNo"
        Dim SQLConn As SqlConnection
        Dim SQLCmd As SqlCommand
        SQLConn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        SQLConn.Open()
        Dim SQLTrans As SqlTransaction = SQLConn.BeginTransaction()
        Try
        SQLCmd = New SqlCommand(StrSQL, SQLConn, SQLTrans)
        SQLCmd.Parameters.AddWithValue("@GroupNo", If(cboGroupNo.Value, ""))
        SQLCmd.ExecuteNonQuery()

        ' Gives the TagName of each selected grid row, matched below against the session table to
        ' find its time zone.
        Dim values As List(Of Object) = Me.DataGrid.GetSelectedFieldValues("TagName")
        Dim ctr As Integer
        If values.Count > 0 Then
            Dim objStr As StringBuilder
            objStr = New StringBuilder(values(0).ToString)
            objDT = Session("GroupCard")
            If values.Count > 0 Then
                For ctr = 0 To values.Count - 1
                    ' Each selected tag is matched against every table row, so one row is inserted
                    ' per match, all sharing the current description.
                    For i As Integer = 0 To objDT.Rows.Count - 1
                        If objDT.Rows(i).Item("TagName").ToString = values(ctr).ToString Then
                            StrSQL = "INSERT INTO AccessNoTmptbl(AccessNoCardDBTmp,AccessControllerTmp,TZNo,AccessNoTmptbl_01)"
                            StrSQL += "VALUES (@GroupNo,"
                            StrSQL += "@TagName,"
                            StrSQL += "@TZNo,"
                            StrSQL += "@Desc)"
                            SQLCmd = New SqlCommand(StrSQL, SQLConn, SQLTrans)
                            SQLCmd.Parameters.AddWithValue("@GroupNo", If(cboGroupNo.Value, ""))
                            SQLCmd.Parameters.AddWithValue("@TagName", objDT.Rows(i).Item("TagName").ToString)
                            SQLCmd.Parameters.AddWithValue("@TZNo", objDT.Rows(i).Item("TZ").ToString)
                            SQLCmd.Parameters.AddWithValue("@Desc", txtDesc.Text)
                            SQLCmd.ExecuteNonQuery()
                        End If
                    Next
                Next
            End If
            SQLTrans.Commit()
            SQLConn.Close()
            Dim LogUtil As Utility = New Utility
            ' Val then Format puts the group number back in two-digit form, e.g. "05" gives 5,
            ' which gives "05".
            LogUtil.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Group\Card Access Level", "Group Card Access", "Update Card Access Level : " & Format(Val(cboGroupNo.Value), "00"))
            LogUtil = Nothing

            Dim strScript As String
            strScript = ""
            strScript = "<script>"
            ' The user's answer decides the next page: the download page when confirmed, otherwise
            ' this page again.
            strScript = strScript & "var answer = confirm('" & Me.GetLocalResourceObject("String1").ToString() & "');"
            strScript = strScript & " if (answer){"
            strScript = strScript & "   window.location = '../Download/Download.aspx?DA=AIAL';"
            strScript = strScript & " }"
            strScript = strScript & " else{"
            strScript = strScript & "   window.location = 'GroupCardAccess.aspx';"
            strScript = strScript & " }"
            strScript = strScript & "</script>"
            Response.Write(strScript)
        Else
            SQLTrans.Commit()
            SQLConn.Close()
        End If
        Catch ex As Exception
            ' Connection becomes Nothing once the transaction has finished, so rollback runs only
            ' while it is still open. The error is then rethrown.
            If SQLTrans.Connection IsNot Nothing Then SQLTrans.Rollback()
            SQLConn.Close()
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the grid for the newly chosen group.
    ''' </summary>
    Protected Sub cboGroupNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboGroupNo.SelectedIndexChanged
        BindGrid(cboGroupNo.Value)
    End Sub
End Class
