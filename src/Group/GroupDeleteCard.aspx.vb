' Lists the rows of the Controller table in a grid and saves the Table42 tag-name list from the
' grid's selection. When the page first loads, BindGrid fills the grid and pre-selects each row
' whose TagName is already in Table42. It also keeps the loaded DataSet in
' Session("DControllerList") for BtnEdit_Click, so BindGrid must run earlier in the same session.
' A checkbox callback selects or clears every row. The edit button rewrites Table42 from the
' selection in one transaction.
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Web.UI
Imports DevExpress.Web.ASPxCallback
Imports DevExpress.Web.ASPxGridView
Imports DevExpress.Web.ASPxEditors
Imports DevExpress.Web.ASPxRoundPanel
Imports DevExpress.Web.ASPxCallbackPanel

''' <summary>
''' GroupDeleteCard class.
''' </summary>
Public Class GroupDeleteCard
    Inherits System.Web.UI.Page

#Region "Property"

    Protected WithEvents DataGrid As ASPxGridView
    Protected WithEvents ASPxCallbackPanel1 As ASPxCallbackPanel
    Protected WithEvents ASPxCheckBox1 As ASPxCheckBox
    Protected WithEvents BtnEdit As ASPxButton
    Protected WithEvents btnBack As ASPxButton
    Protected WithEvents ASPxRoundPanel1 As ASPxRoundPanel
    Protected WithEvents ASPxRoundPanelBody As ASPxRoundPanel

#End Region

#Region "CultureInfo"

    Protected Overloads Overrides Sub InitializeCulture()

        Dim sUICulture As String
        ' A missing session key returns Nothing, which VB compares as equal to "", so the culture
        ' falls back to en-US.
        If Session("DL") <> "" Then
            sUICulture = Session("DL").ToString()
        Else
            sUICulture = "en-US"
        End If

        Me.UICulture = sUICulture
        Me.Culture = sUICulture
        ' CreateSpecificCulture turns a neutral name such as "en" into a specific culture so that
        ' number and date formatting work; the UI culture uses the name unchanged.
        System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(sUICulture)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(sUICulture)

        MyBase.InitializeCulture()

    End Sub

#End Region

#Region "Page_Load Events"

    ''' <summary>
    ''' Page_Load Events.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        If Not Page.IsPostBack Then

            Call Me.BindGrid()

        End If

    End Sub

    ''' <summary>
    ''' BindGrid.
    ''' </summary>
    Public Sub BindGrid()

        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))

        Try

            Dim sqlSelect As String
            Dim sqlAdapterGet As SqlDataAdapter
            Dim sqlDataGet As DataSet

            conn.Open()

            sqlSelect = "select * from Controller"

            sqlAdapterGet = New SqlDataAdapter(sqlSelect, conn)
            sqlDataGet = New DataSet()
            sqlAdapterGet.Fill(sqlDataGet, "Controller")


            Dim _Table42 As SqlCommand
            Dim _Table42Reader As SqlDataReader
            Dim _Table42Value As String

            ' The count and the whole DataSet are kept in session so the click handler can match
            ' selected tags without querying again.
            Session("DControllerAvailable") = sqlDataGet.Tables("Controller").Rows.Count
            Session("DControllerList") = sqlDataGet

            DataGrid.DataSource = sqlDataGet
            DataGrid.DataBind()

            ' Row ix of the DataSet is selected as grid index ix when its TagName has a match in
            ' Table42, so the page shows the saved state.
            For ix As Integer = 0 To (sqlDataGet.Tables(0).Rows.Count - 1)
                _Table42Value = sqlDataGet.Tables(0).Rows(ix).Item("TagName")


                'check User select grid
                _Table42 = New SqlCommand("select Table42_01 from Table42 Where Table42_01 = @TagName", conn)
                _Table42.Parameters.AddWithValue("@TagName", If(_Table42Value, ""))
                _Table42Reader = _Table42.ExecuteReader()

                If _Table42Reader.Read Then

                    DataGrid.Selection.SelectRow(ix)

                End If

                ' The reader must be closed before the next loop pass runs a command on the same
                ' connection, because an open reader blocks that connection.
                _Table42Reader.Close()
            Next

        Catch ex As Exception

            ' The exception is rethrown unchanged, and the Finally block still closes the
            ' connection.
            Throw

        Finally

            conn.Close()

        End Try


    End Sub


#End Region

#Region "SelectData"

    Protected Sub ASPxCallbackPanel1_Callback(source As Object, e As DevExpress.Web.ASPxClasses.CallbackEventArgsBase) Handles ASPxCallbackPanel1.Callback

        ' The callback chooses the action from the checkbox state on the server: checked selects
        ' all rows, unchecked clears the selection.
        If ASPxCheckBox1.Checked = True Then

            Me.DataGrid.Selection.SelectAll()

        Else

            Me.DataGrid.Selection.UnselectAll()

        End If

    End Sub

#End Region

#Region "ClickEvents"

    Protected Sub btnBack_Click(sender As Object, e As EventArgs) Handles btnBack.Click

        Response.Redirect("~/Main.aspx")

    End Sub

    Protected Sub BtnEdit_Click(sender As Object, e As EventArgs) Handles BtnEdit.Click

        Dim conn As SqlConnection
        Dim conCommand As SqlCommand
        Dim strSQL As String

        ' Every row is deleted first, so after commit Table42 holds exactly the tags inserted
        ' below. If nothing is selected, the table ends empty.
        strSQL = "DELETE FROM Table42"

        conn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim tran As SqlTransaction = Nothing

        Try

            conn.Open()
            tran = conn.BeginTransaction()

            conCommand = New SqlCommand(strSQL, conn, tran)
            conCommand.ExecuteNonQuery()


            'insert Group table42
            Dim _SelectedTagNames As List(Of Object) = DataGrid.GetSelectedFieldValues("TagName")
            Dim _str As New System.Text.StringBuilder(If(_SelectedTagNames.Count > 0, _SelectedTagNames(0).ToString, ""))
            Dim _value As DataSet = Session("DControllerList")
            Dim _iCount As Integer
            Dim _jCount As Integer
            Dim _ToTable42 As SqlCommand

            If _SelectedTagNames.Count > 0 Then


                ' Each selected tag is inserted once for each DataSet row that has the same
                ' TagName. For example, with selection A,C and rows A,B,C, Table42 ends as A,C.
                For i As Integer = 0 To (_SelectedTagNames.Count - 1)

                    For j As Integer = 0 To (_value.Tables(0).Rows.Count - 1)

                        If _value.Tables(0).Rows(j).Item("TagName").ToString = _SelectedTagNames(i).ToString Then

                            strSQL = "INSERT INTO Table42(Table42_01)"
                            strSQL = strSQL + "VALUES (@TagName)"
                            _ToTable42 = New SqlCommand(strSQL, conn, tran)
                            _ToTable42.Parameters.AddWithValue("@TagName", _value.Tables(0).Rows(j).Item("TagName").ToString)
                            _ToTable42.ExecuteNonQuery()

                        End If

                    Next

                Next
            End If

            ' The delete and the inserts commit together. If any of them fails, the rollback keeps
            ' Table42's previous contents.
            tran.Commit()

        Catch ex As Exception

            ' tran is Nothing when Open or BeginTransaction failed, so there is then nothing to
            ' roll back.
            If tran IsNot Nothing Then tran.Rollback()
            Throw

        Finally

            conn.Close()

        End Try

        ' This point is reached only after a commit, because every failure is rethrown above.
        Dim script As String = ""

        script = "<script>"
        script += "alert('Ok');"
        script += "</script>"

        Page.RegisterClientScriptBlock("Alert1", script)


    End Sub

#End Region

End Class
