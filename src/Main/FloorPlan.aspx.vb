Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Configuration
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Threading
Imports DevExpress.Web.ASPxGridView

Partial Public Class FloorPlan
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Session("DL") holds the culture name; a missing session value compares equal to "" in VB, so
    ''' it also falls back to en-US. The culture must be set before the base call so the page's
    ''' resources and formatting pick it up.
    ''' </summary>
    Protected Overloads Overrides Sub InitializeCulture()
        Dim language As String

        If Not Session("DL") = "" Then
            language = Session("DL").ToString()
        Else
            language = "en-US"
        End If

        'Setting the Current Culture
        Me.UICulture = language
        Me.Culture = language
        ' CreateSpecificCulture turns a neutral name such as "pt" into a specific culture usable
        ' for number and date formatting, while the UI culture keeps the exact name and drives
        ' GetLocalResourceObject lookups.
        Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture(language)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(language)
        MyBase.InitializeCulture()
    End Sub
    ''' <summary>
    ''' Binding runs on every request, postbacks included, and Load fires before the button click
    ''' events, so the click handlers below read FocusedRowIndex and GetRowValues against freshly
    ''' bound data. Any failure is put in Session("Error") for info.aspx to show.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Try
            BindGrid()
        Catch ex As Exception
            Session("Error") = ex.Message.ToString()
            Response.Redirect("~/info.aspx")
        End Try
    End Sub
    ''' <summary>
    ''' Loads every row of MAP into a DataSet table named "MAP". Fill opens and closes the
    ''' connection itself when it is closed, so the grid holds no live connection.
    ''' </summary>
    Public Sub BindGrid()
        Dim objConnection As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim myDataAdapter As New SqlDataAdapter("select * from MAP", objConnection)
        Dim myDataSet As New DataSet
        myDataAdapter.Fill(myDataSet, "MAP")
        DataGrid.DataSource = myDataSet
        DataGrid.DataBind()
        objConnection.Close()
    End Sub


    ''' <summary>
    ''' Only opens the confirmation popup; the rows are removed in btnOk_Click. An index of -1 means
    ''' no row is focused.
    ''' </summary>
    Protected Sub BtnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnDelete.Click
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = GetLocalResourceObject("String2").ToString
        Else
            Popup.ShowOnPageLoad = True
        End If
    End Sub
    Protected Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click
        ' Cleared first so the popup does not reopen when this postback renders.
        Popup.ShowOnPageLoad = False
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = GetLocalResourceObject("String2").ToString
        Else

            ' The focused row's PlanTag is the single key every delete below uses.
            Dim strID As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, New String(0) {"PlanTag"}).ToString

            Session("DAction") = ""
            Dim objConnection As SqlConnection
            objConnection = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            objConnection.Open()
            Dim objTrans As SqlTransaction = Nothing
            ' All eight deletes share one transaction, so a plan and its zone, camera, input and
            ' output rows disappear together or not at all.
            Try
            objTrans = objConnection.BeginTransaction()

            Dim objCommand As SqlCommand

            objCommand = New SqlCommand("Delete From Map Where PlanTag=@PlanTag", objConnection, objTrans)
            objCommand.Parameters.AddWithValue("@PlanTag", strID)
            objCommand.ExecuteNonQuery()
            objCommand.Dispose()

            objCommand = New SqlCommand("Delete From ZonePlan Where PlanTag=@PlanTag", objConnection, objTrans)
            objCommand.Parameters.AddWithValue("@PlanTag", strID)
            objCommand.ExecuteNonQuery()
            objCommand.Dispose()

            objCommand = New SqlCommand("Delete From FloorPlan Where PlanTag=@PlanTag", objConnection, objTrans)
            objCommand.Parameters.AddWithValue("@PlanTag", strID)
            objCommand.ExecuteNonQuery()
            objCommand.Dispose()

            objCommand = New SqlCommand("Delete From CamPlan Where PlanTag=@PlanTag", objConnection, objTrans)
            objCommand.Parameters.AddWithValue("@PlanTag", strID)
            objCommand.ExecuteNonQuery()
            objCommand.Dispose()

            objCommand = New SqlCommand("Delete From InputPlan Where PlanTag=@PlanTag", objConnection, objTrans)
            objCommand.Parameters.AddWithValue("@PlanTag", strID)
            objCommand.ExecuteNonQuery()
            objCommand.Dispose()

            objCommand = New SqlCommand("Delete From OutputPlan Where PlanTag=@PlanTag", objConnection, objTrans)
            objCommand.Parameters.AddWithValue("@PlanTag", strID)
            objCommand.ExecuteNonQuery()
            objCommand.Dispose()

            ' The IO tables store the plan key in TagName rather than PlanTag, so the same value
            ' is matched against that column.
            objCommand = New SqlCommand("Delete From tblIOInput Where TagName=@PlanTag", objConnection, objTrans)
            objCommand.Parameters.AddWithValue("@PlanTag", strID)
            objCommand.ExecuteNonQuery()
            objCommand.Dispose()

            objCommand = New SqlCommand("Delete From tblIOOutput Where TagName=@PlanTag", objConnection, objTrans)
            objCommand.Parameters.AddWithValue("@PlanTag", strID)
            objCommand.ExecuteNonQuery()
            objCommand.Dispose()

            objTrans.Commit()
            Catch
                ' On any failure the deletes are undone and the exception is rethrown; Page_Load's
                ' Try does not cover this click event.
                If objTrans IsNot Nothing Then objTrans.Rollback()
                Throw
            Finally
                objConnection.Close()
            End Try
            ' Reached only after a commit; reloading the page rebinds the grid without the deleted
            ' plan.
            Response.Redirect("FloorPlan.aspx")
        End If
    End Sub
    Protected Sub BtnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnAdd.Click
        ' FloorPlanAdd.aspx reads DAction to tell adding from editing; Add passes no PlanTag.
        Session("DAction") = "Add"
        Response.Redirect("FloorPlanAdd.aspx")
    End Sub
    Protected Sub BtnEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnEdit.Click
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = GetLocalResourceObject("String3").ToString
        Else
            ' Edit hands the focused row's PlanTag to FloorPlanAdd.aspx through the session
            ' alongside the "Edit" action.
            Session("DAction") = "Edit"
            Session("PlanTag") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, New String(0) {"PlanTag"}).ToString
            Response.Redirect("FloorPlanAdd.aspx")
        End If
    End Sub

End Class
