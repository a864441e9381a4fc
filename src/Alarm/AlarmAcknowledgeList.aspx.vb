Partial Class AlarmAcknowledgeList
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Picks the page and thread culture from the session value "DL"; a missing or empty value
    ''' falls back to en-US, because VB treats Nothing as equal to "" in this comparison.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()

        Dim cultureName As String
        If Session("DL") = "" Then
            cultureName = "en-US"
        Else
            cultureName = Session("DL").ToString
        End If
        Me.UICulture = cultureName
        Me.Culture = cultureName
        ' The formatting culture goes through CreateSpecificCulture, so a neutral name such as
        ' "pt" becomes a specific culture, while the UI culture keeps the name as given.
        System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(cultureName)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(cultureName)

        ' The base call comes after the cultures are set, so it sees the chosen values.
        MyBase.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try


            ' Grid pager and empty-row texts are set only on the first request, and only for pt-BR
            ' and es-ES; any other culture keeps the grid's default texts.
            If Not Page.IsPostBack Then

                If Session("DL") = "pt-BR" Then
                    Me.DataGrid.SettingsPager.Summary.Text = "Pagina {0} de {1} ({2} itens)"
                    Me.DataGrid.SettingsPager.NextPageButton.Text = "Prox >"
                    Me.DataGrid.SettingsPager.PrevPageButton.Text = "< Ant"
                    Me.DataGrid.SettingsText.GroupPanel = "Arraste um cabecalho aqui para agrupar por esta coluna"
                    Me.DataGrid.SettingsText.EmptyDataRow = "Nenhum dado a ser exibido"
                ElseIf Session("DL") = "es-ES" Then
                    Me.DataGrid.SettingsPager.Summary.Text = "Pagina {0} of {1} ({2} items)"
                    Me.DataGrid.SettingsPager.NextPageButton.Text = "Prox >"
                    Me.DataGrid.SettingsPager.PrevPageButton.Text = "< Ant"
                    Me.DataGrid.SettingsText.GroupPanel = "Arrastre un título de columna aquí para agrupar por esa columna"
                    Me.DataGrid.SettingsText.EmptyDataRow = "No hay registros"
                End If
            End If
            ' Rebinds on every request, postbacks included, so the grid holds rows when the button
            ' handlers read FocusedRowIndex and GetRowValues.
            BindGrid()
        Catch ex As Exception
            ' Any failure while loading is shown by storing its message in the session and
            ' redirecting to the info page.
            Session("Error") = ex.Message.ToString
            Response.Redirect("~/info.aspx")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Loads every row of Table40 into a DataSet table named "ADATA" and binds it to the grid; Fill
    ''' opens the closed connection itself and returns it to the closed state.
    ''' </summary>
    Sub BindGrid()
        Dim strSQLr As String
        Dim dsdatar As DataSet
        Dim sdadatar As SqlClient.SqlDataAdapter


        Dim objConnr As New SqlClient.SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))

        strSQLr = "select * from Table40"
        sdadatar = New SqlClient.SqlDataAdapter(strSQLr, objConnr)
        dsdatar = New DataSet
        sdadatar.Fill(dsdatar, "ADATA")


        DataGrid.DataSource = dsdatar
        DataGrid.DataBind()
        objConnr.Close()


    End Sub


    Protected Sub ASPxButton3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ASPxButton3.Click
        Response.Redirect("~/Main.aspx")
    End Sub

    ''' <summary>
    ''' Deletes nothing itself; with a focused row (index not -1) it opens the credential popup,
    ''' whose confirm button does the delete.
    ''' </summary>
    Protected Sub BtnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnDelete.Click

        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record selected for delete."
        Else
            Popup.ShowOnPageLoad = True
        End If
    End Sub

    ''' <summary>
    ''' Confirms a delete: both fields must be filled, the credentials must match a Systemuser row,
    ''' and then the focused alarm row is removed.
    ''' </summary>
    Protected Sub ASPxButton1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ASPxButton1.Click
        If txtUserName.Text = "" Then
            lblMsg.Text = "Please enter the login user name."
            txtUserName.Focus()
            Exit Sub
        End If

        If txtPass.Text = "" Then
            lblMsg.Text = "Please enter your login password."
            txtPass.Focus()
            Exit Sub
        End If

        Dim strSQL As String

        Dim strDoor As String

        Dim strTrDateTime As String

        Dim objConnS As New SqlClient.SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        Dim objCmdS As SqlClient.SqlCommand
        Dim objRD As SqlClient.SqlDataReader
        Dim objConnD As SqlClient.SqlConnection
        Dim dbCmdD As SqlClient.SqlCommand


        Try
            objConnS.Open()

            ' The COLLATE clauses make both comparisons case-sensitive, whatever the columns' own
            ' collation is.
            strSQL = "Select * from Systemuser WHere userid COLLATE Latin1_General_CS_AS = @userid AND passwd COLLATE Latin1_General_CS_AS = @passwd"
            objCmdS = New SqlClient.SqlCommand(strSQL, objConnS)
            objCmdS.Parameters.AddWithValue("@userid", txtUserName.Text)
            objCmdS.Parameters.AddWithValue("@passwd", txtPass.Text)
            objRD = objCmdS.ExecuteReader()
            ' Any one matching row is enough to pass.
            If objRD.Read Then
                lblMsg.Text = ""
            Else
                lblMsg.Text = "Invalid login. Please try again."
                txtUserName.Focus()
                ' Exit Sub inside the Try still runs the Finally block, so the connection is
                ' closed.
                Exit Sub

            End If
        Catch ex As Exception

            lblMsg.Text = "DB Connection Fail."
            txtPass.Focus()
            Exit Sub
        Finally
            objConnS.Close()
        End Try

        Popup.ShowOnPageLoad = False
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record selected for delete."
        Else
            strTrDateTime = ""
            strDoor = ""
            ' The pair Table40_01 and Table40_03, read as strings, identifies the row; every row
            ' matching both values is deleted.
            strDoor = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "Table40_01").ToString
            strTrDateTime = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "Table40_03").ToString
            objConnD = New SqlClient.SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
            Try
                objConnD.Open()
                dbCmdD = New SqlClient.SqlCommand("Delete From Table40 Where Table40_01 = @key01 AND Table40_03 = @key03", objConnD)
                dbCmdD.Parameters.AddWithValue("@key01", strDoor)
                dbCmdD.Parameters.AddWithValue("@key03", strTrDateTime)
                dbCmdD.ExecuteNonQuery()

            Catch ex As Exception
            Finally
                objConnD.Close()
                ' The audit entry sits in Finally, so it is written whether the delete succeeded
                ' or threw; it needs Session("Username") to be set.
                Dim audit As New Utility
                With audit
                    .AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Aknowledge Alarm", "Aknowledge Alarm List", "Delete Alarm Aknowledge " & strDoor & "(" & strTrDateTime & ")")
                End With
            End Try
            ' Redirecting to the same page reloads the list without the deleted row.
            Response.Redirect("AlarmAcknowledgeList.aspx")
        End If
    End Sub
End Class
