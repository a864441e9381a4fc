' Lists the DutyTable shifts in a DevExpress grid, following the same add, edit and delete flow as
' the manual-entry list. The culture comes from Session("DL"), and the grid is rebound on every
' request. Add and Edit pass their mode in Session("DutyAction") and, for Edit, the key in
' Session("DutyID") to ShiftOrganizerEdit.aspx. BtnDelete only opens a popup; ASPxButton1 then
' deletes the focused row.
Imports System.Configuration
Imports System.Data.SqlClient
Imports System.Data
Imports System.Net.Mail
Imports DevExpress.Web.ASPxEditors
Imports DevExpress.Web.ASPxGridView
Imports DevExpress.Web.Data
Imports DevExpress.Web.ASPxEditors.ASPxBinaryImage
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports excel = Microsoft.Office.Interop.Excel
Imports System.Globalization
Imports System.Web

Imports System.Drawing.Bitmap
Imports System.Drawing.Graphics
Imports System.Drawing.Color
Imports System.Threading

Partial Public Class ShiftOrganizer
    Inherits System.Web.UI.Page


    Protected Overrides Sub InitializeCulture()

        Dim strCulture As String
        ' A blank or absent language value falls back to en-US.
        If Not Session("DL") = "" Then
            strCulture = Session("DL").ToString()
        Else
            strCulture = "en-US"
        End If

        UICulture = strCulture
        Culture = strCulture
        Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture(strCulture)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(strCulture)

        MyBase.InitializeCulture()



    End Sub

    Protected Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load


        Try
            ' Any load failure moves the message to Session("Error") and redirects to info.aspx.
            Call BindGrid()

        Catch ex As Exception
            Session("Error") = ex.Message.ToString
            Response.Redirect("~/info.aspx")
        End Try

    End Sub


    Sub BindGrid()

        Dim objConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))

        ' All rows are loaded unsorted, so the grid shows whatever order the database returns.
        Dim strSQL As String = "SELECT * From DutyTable"

        Dim objDA As SqlDataAdapter = New SqlDataAdapter(strSQL, objConn)

        Dim objDS As DataSet = New DataSet()
        ' Fill opens and closes the connection itself.
        objDA.Fill(objDS, "DutyTable")


        DataGrid.DataSource = objDS
        DataGrid.DataBind()

        objConn.Close()

    End Sub

    Protected Sub BtnEdit_Click(sender As Object, e As System.EventArgs) Handles BtnEdit.Click


        ' FocusedRowIndex is -1 when no row has focus.
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record can be edited."
        Else
            Session("DutyAction") = "Edit"
            ' The edit page reads this key to find which duty to load.
            Session("DutyID") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, New String() {"DutyID"}).ToString()
            Response.Redirect("ShiftOrganizerEdit.aspx")
        End If

    End Sub

    Protected Sub BtnAdd_Click(sender As Object, e As System.EventArgs) Handles BtnAdd.Click

        Session("DutyAction") = "Add"

        Response.Redirect("ShiftOrganizerEdit.aspx")
    End Sub

    Protected Sub BtnDelete_Click(sender As Object, e As System.EventArgs) Handles BtnDelete.Click

        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record selected for delete."
        Else
            ' Only shows the confirmation; the delete happens in ASPxButton1_Click.
            Popup.ShowOnPageLoad = True
        End If
    End Sub

    Protected Sub ASPxButton1_Click(sender As Object, e As System.EventArgs) Handles ASPxButton1.Click

        Popup.ShowOnPageLoad = False

        ' The focus is checked again because the grid was rebound on this postback.
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record selected for delete."
        Else
            Dim strID As String

            strID = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, New String() {"DutyID"}).ToString()

            Dim objCmd As SqlCommand
            Dim objConn As SqlConnection


            ' Clears the mode so the edit page does not reuse a stale action.
            Session("DutyAction") = ""

            objConn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            objConn.Open()
            ' The connection is closed even if the delete fails; the error then propagates and
            ' skips the redirect.
            Try


            objCmd = New SqlCommand("Delete From DutyTable" & _
                                " Where DutyID=@DutyID", objConn)
            objCmd.Parameters.AddWithValue("@DutyID", strID)
            objCmd.ExecuteNonQuery()

            Finally
                objConn.Close()
            End Try

            Response.Redirect("ShiftOrganizer.aspx")
        End If

    End Sub
End Class
