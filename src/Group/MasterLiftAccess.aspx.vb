' Edits lift access groups: for a chosen group number it lists each lift-mode controller, marks
' those already in the group with their lift access level, and saves the selection to Table18.
' Page_Load fills the group list and calls BindGrid. BindGrid builds a DataTable and binds
' DataGrid1; ItemDataBound fills each row's level dropdown from LiftAccess; BindGrid then sets the
' checkboxes and dropdowns from the table. A change of group arrives through the dropdown or the
' callback panel, and both rebind. BtnEdit_Click rewrites the group's rows and then offers to
' download the levels to the controllers.
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports DevExpress.Web
Imports DevExpress.Web.ASPxClasses

Public Class MasterLiftAccess
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' objDT and objDR are rebuilt on each BindGrid call; page fields do not survive a postback, so
    ''' the table is also kept in Session("GroupLiftController").
    ''' </summary>
    Dim objDT As DataTable
    Dim objDR As DataRow
    Dim record As Integer = 0
    Protected Overrides Sub InitializeCulture()
        Dim Culture As String

        If Not Session("DL") = "" Then
            Culture = Session("DL").ToString
        Else
            Culture = "en-US"
        End If

        Me.UICulture = Culture
        Me.Culture = Culture

        System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(Culture)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(Culture)

        MyBase.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Page.IsPostBack Then
            ' Only these two languages get translated headers; any other keeps the headers from
            ' the markup.
            If Session("DL") = "pt-BR" Then
                Me.DataGrid1.Columns(1).HeaderText = "Controladora"
                Me.DataGrid1.Columns(2).HeaderText = "Nivel de Acceso"
            ElseIf Session("DL") = "es-ES" Then
                Me.DataGrid1.Columns(1).HeaderText = "Controlador"
                Me.DataGrid1.Columns(2).HeaderText = "Nivel de acceso"
            End If

            cboGroupNo.Items.Clear()
            ' Format pads to two digits (5 gives "05", 120 gives "120"); this text is the group
            ' key passed to BindGrid and saved as Table18_02.
            For i As Integer = 1 To 999
                cboGroupNo.Items.Add(Format(i, "00"))
            Next
            cboGroupNo.SelectedIndex = 0
            BindGrid(cboGroupNo.Text)
        End If
    End Sub
    ''' <summary>
    ''' Lists every lift-mode controller, ticks those already in group No and preselects their
    ''' access level. Any error is passed on to the caller.
    ''' </summary>
    Public Sub BindGrid(ByVal No As String)
        ' Every controller starts unchecked with no level; the per-controller lookup below fills
        ' TZ and Found only where the group already has a row.
        objDT = New DataTable("CardAccess")
        objDT.Columns.Add("TagName", GetType(String))
        objDT.Columns.Add("Desc", GetType(String))
        objDT.Columns.Add("TZ", GetType(String))
        objDT.Columns.Add("Found", GetType(Boolean))

        Try
            Dim sqlConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            sqlConn.Open()
            Dim sqlComm As New SqlCommand("select * from Controller Where LiftMode='1' Order By TagName", sqlConn)
            Dim sqlRead As SqlDataReader = sqlComm.ExecuteReader()
            While sqlRead.Read()
                objDR = objDT.NewRow
                objDR.Item("TagName") = sqlRead("TagName").ToString()
                objDR.Item("Desc") = sqlRead("Desc").ToString()
                objDR.Item("TZ") = ""
                objDR.Item("Found") = False
                objDT.Rows.Add(objDR)
            End While
            sqlRead.Close()

            Dim strTagName As String, i As Integer
            For i = 0 To objDT.Rows.Count - 1
                strTagName = objDT.Rows(i).Item("TagName")
                ' Runs one query per controller, matching on tag name (Table18_01) and group
                ' (Table18_02); only the first match's Table18_03 is used as the level.
                Dim sqlComm1 As New SqlCommand("select Table18_01,Table18_02,Table18_03,Table18_04,Table18_05 from Table18 Where Table18_01 = @TagName AND Table18_02=@No", sqlConn)
                sqlComm1.Parameters.AddWithValue("@TagName", strTagName)
                sqlComm1.Parameters.AddWithValue("@No", If(No, ""))
                sqlRead = sqlComm1.ExecuteReader()
                If (sqlRead.Read()) Then
                    objDT.Rows(i).Item("TZ") = sqlRead("Table18_03").ToString()
                    objDT.Rows(i).Item("Found") = True
                End If
                sqlRead.Close()
            Next i

            'Lift Description
            txtDesc.Text = ""
            ' The description is taken from the group's first row; it stays empty when the group
            ' has no rows yet.
            Dim sqlComm2 As New SqlCommand("select Table18_05 from Table18 Where Table18_02=@No", sqlConn)
            sqlComm2.Parameters.AddWithValue("@No", If(No, ""))
            sqlRead = sqlComm2.ExecuteReader()
            If (sqlRead.Read()) Then
                txtDesc.Text = sqlRead("Table18_05").ToString()
            Else
                txtDesc.Text = ""
            End If
            sqlRead.Close()

            sqlConn.Close()

            Session("GroupLiftController") = objDT
            ' DataBind raises ItemDataBound for each row, which fills the dropdowns, so they
            ' already have items when the loop below sets them; item y is assumed to match table
            ' row y.
            DataGrid1.DataSource = objDT
            DataGrid1.DataBind()

            Dim cb As CheckBox, y As Integer
            Dim cmbTZ As DropDownList
            For y = 0 To objDT.Rows.Count - 1
                If objDT.Rows(y).Item("Found") = True Then
                    cb = DataGrid1.Items(y).FindControl("ItemCheckBox")
                    cb.Checked = True
                End If
                cmbTZ = DataGrid1.Items(y).FindControl("ItemDropDown")
                ' Setting Text selects the dropdown item whose value (a LiftID) equals the stored
                ' level.
                cmbTZ.Text = objDT.Rows(y).Item("TZ").ToString()
            Next y
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Protected Sub DataGrid_ItemDataBound(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DataGridItemEventArgs)
        ' Only data rows get items, each with Descr as text and LiftID as value; this opens one
        ' connection per row, and header rows are left untouched.
        If e.Item.ItemType = ListItemType.AlternatingItem Or e.Item.ItemType = ListItemType.Item Then
            Dim cbTZ As DropDownList = e.Item.FindControl("ItemDropDown")
            Dim cnn As SqlConnection = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            Try
                cnn.Open()
                Dim cmd As SqlCommand = New SqlCommand("Select LiftID,Descr from LiftAccess Order By LiftID", cnn)
                Dim r As SqlDataReader = cmd.ExecuteReader()
                While (r.Read())
                    cbTZ.Items.Add(New ListItem(r("Descr").ToString, r("LiftID").ToString()))
                End While
                r.Close()
            Catch ex As Exception
                Throw
            Finally
                cnn.Close()
            End Try
        ElseIf e.Item.ItemType = ListItemType.Header Then
        End If
    End Sub

    ''' <summary>
    ''' Saving replaces the whole group: every row for the group is deleted, then one row is
    ''' inserted per checked controller, in one transaction, so a failure partway keeps the old rows.
    ''' </summary>
    Protected Sub BtnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnEdit.Click
        ' Deletes every row for the group first, so unchecked controllers drop out; the inserts
        ' below rebuild the group.
        Dim sSQL As String = "DELETE FROM Table18 Where Table18_02=@GroupNo"

        Dim cnn As SqlConnection = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        cnn.Open()
        Dim trans As SqlTransaction = cnn.BeginTransaction()
        Try
        Dim comm As SqlCommand = New SqlCommand(sSQL, cnn, trans)
        comm.Parameters.AddWithValue("@GroupNo", If(cboGroupNo.Text, ""))
        comm.ExecuteNonQuery()

        Dim strFound As String, j As Integer, cb As CheckBox, strTagName As String, strTZ As String
        If DataGrid1.Items.Count > 0 Then
            Dim cmbTZ As DropDownList, tmpcmd As SqlCommand
            For j = 0 To DataGrid1.Items.Count - 1
                ' The tag name is read from the text of cell 1, so that column must render TagName
                ' as plain text.
                strTagName = DataGrid1.Items(j).Cells(1).Text.ToString()
                cmbTZ = DataGrid1.Items(j).FindControl("ItemDropDown")
                strTZ = cmbTZ.SelectedValue

                cb = DataGrid1.Items(j).FindControl("ItemCheckBox")
                If cb.Checked Then
                    strFound = "True"
                    sSQL = "INSERT INTO Table18(Table18_02,Table18_01,Table18_03,Table18_05)"
                    sSQL = sSQL & "VALUES (@GroupNo,"
                    sSQL = sSQL & "@TagName,"
                    sSQL = sSQL & "@TZ,"
                    sSQL = sSQL & "@Desc)"
                    tmpcmd = New SqlCommand(sSQL, cnn, trans)
                    tmpcmd.Parameters.AddWithValue("@GroupNo", If(cboGroupNo.Text, ""))
                    tmpcmd.Parameters.AddWithValue("@TagName", If(strTagName, ""))
                    tmpcmd.Parameters.AddWithValue("@TZ", If(strTZ, ""))
                    ' Every inserted row carries the same group description, which is why BindGrid
                    ' can read it from any one row.
                    tmpcmd.Parameters.AddWithValue("@Desc", txtDesc.Text)
                    tmpcmd.ExecuteNonQuery()
                Else
                    strFound = "False"
                End If
            Next j
        End If

        ' Commits only after all inserts succeed; the catch rolls back, which also restores the
        ' deleted rows, then closes the connection and rethrows.
        trans.Commit()
        Catch ex As Exception
            trans.Rollback()
            cnn.Close()
            Throw
        End Try

        cnn.Close()

        ' After saving, the script asks whether to download; yes opens Download.aspx with
        ' DA=LiftAccess, and no reloads this page.
        Dim strS As String = ""
        strS = "<script>"
        strS = strS & "var answer = confirm('Download Lift Access Level To Controller ?');"
        strS = strS & " if (answer){"
        strS = strS & "   window.location = '../Download/Download.aspx?DA=LiftAccess';"
        strS = strS & " }"
        strS = strS & " else{"
        strS = strS & "   window.location = 'MasterLiftAccess.aspx';"
        strS = strS & " }"
        strS = strS & "</script>"

        Response.Write(strS)
    End Sub
    Protected Sub ASPxCallbackPanel1_Callback(ByVal source As Object, ByVal e As DevExpress.Web.ASPxClasses.CallbackEventArgsBase) Handles ASPxCallbackPanel1.Callback
        ' The client sends the group number as the callback parameter, and BindGrid uses it as is.
        BindGrid(e.Parameter.ToString())
    End Sub
    Protected Sub cboGroupNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboGroupNo.SelectedIndexChanged
        BindGrid(cboGroupNo.Text)
    End Sub
End Class
