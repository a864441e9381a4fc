Imports System.Data
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Web.Configuration
Imports System.Web.Security

Partial Class GuardTour_GTScheduleView
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Binds the grid on every request, postbacks included, so the focused row's values can be read
    ''' by the delete handlers. Any error puts its message in Session("Error") and redirects to the
    ''' info page.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            BindGrid()
            If Me.Page.IsPostBack = False Then
                Dim clientScript As String
                ' On first load only, this defines OnGetRowValues, which takes a row's values and
                ' opens the edit page in Edit mode for that ID in a new window.
                clientScript = "<script language=javascript>" _
                               & "function OnGetRowValues(values) { window.open('../GuardTour/GTScheduleEdit.aspx?Mode=Edit&ID=' + values, '_blank', 'scrollbars=1,toolbars=0,location=0,status=1,menubar=0,resizable=1,width=600'); }" _
                               & "</script>"


                ' Checking the key keeps the same startup script from being registered twice.
                If Not Me.Page.IsStartupScriptRegistered("clientScript") Then
                    Me.Page.RegisterStartupScript("clientScript", clientScript)
                End If
            End If
        Catch ex As Exception
            Session("Error") = ex.Message.ToString
            Response.Redirect("~/info.aspx")
        End Try
    End Sub

    ''' <summary>
    ''' Fills a new DataSet with every row of GTTimeSchedule and binds it to the grid. The adapter
    ''' opens and closes the connection itself during Fill.
    ''' </summary>
    Sub BindGrid()
        Dim MyConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim MyAdapter As SqlDataAdapter
        Dim ds As DataSet
        Dim DBSQL As String
        DBSQL = "Select * from GTTimeSchedule"
        MyAdapter = New SqlDataAdapter(DBSQL, MyConn)
        ds = New DataSet
        MyAdapter.Fill(ds, "aData")
        DataGrid.DataSource = ds
        DataGrid.DataBind()
        MyConn.Close()
    End Sub

    Protected Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        ' A focused row index of -1 means no row is selected. In that case nothing happens;
        ' otherwise the confirmation popup is shown when the page renders.
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            Exit Sub
        Else
            Popup.ShowOnPageLoad = True

        End If
    End Sub

    Protected Sub btnOkDelete_Click(sender As Object, e As EventArgs) Handles btnOkDelete.Click
        Popup.ShowOnPageLoad = False
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            Exit Sub
        Else
            ' The delete is keyed by the focused row's SchID, which is passed as a parameter.
            Dim ItemID As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, New String() {"SchID"}).ToString
            Dim cn As SqlConnection
            Dim cm As SqlCommand

            cn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            Try
                cn.Open()
                cm = New SqlCommand("Delete From GTTimeSchedule Where SchID=@SchID", cn)
                cm.Parameters.AddWithValue("@SchID", ItemID)
                cm.ExecuteNonQuery()
            Finally
                ' Closes the connection even if the delete throws. If it throws, the exception
                ' propagates and the redirect is skipped.
                cn.Close()
            End Try
            ' Reloading the page rebinds the grid without the deleted row.
            Response.Redirect("GTScheduleView.aspx")
        End If
    End Sub
End Class
