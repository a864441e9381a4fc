' Lists manual time-attendance entries in a DevExpress grid and sends the user on to add, edit or
' delete them. InitializeCulture picks the thread culture from Session("DL") before the page
' builds. Page_Load localizes grid texts on the first request and rebinds the grid from SQL on
' every request; any binding error is put in Session("Error") and shown on info.aspx. Add and Edit
' hand their mode (and, for Edit, the row key) to ManualEntryEdit.aspx through the session.
' Deleting takes two steps: BtnDelete only opens a confirmation popup, and ASPxButton1 runs the
' delete.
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

Partial Public Class ManualEntryView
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
        ' CreateSpecificCulture yields a specific culture even from a neutral name, so number and
        ' date formatting always has a region to use; the UI culture is built from the name as
        ' given.
        Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture(strCulture)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(strCulture)

        MyBase.InitializeCulture()

    End Sub

    Protected Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Try
            ' Grid texts are set only on the first request, and only for pt-BR and es-ES; any
            ' other culture keeps the grid's own texts.
            If Not Page.IsPostBack Then

                If Session("DL") = "pt-BR" Then
                    DataGrid.SettingsPager.Summary.Text = "Pagina {0} of {1} (" & "{2} itens)"

                    DataGrid.SettingsText.GroupPanel = "Arraste um cabecalho aqui para agrupar por esta coluna"

                ElseIf Session("DL") = "es-ES" Then
                    DataGrid.SettingsText.EmptyDataRow = "No hay datos"
                    DataGrid.SettingsPager.Summary.Text = "Pagina {0} of {1} (" & "{2} items)"
                    DataGrid.SettingsPager.NextPageButton.Text = "Prox >"
                    DataGrid.SettingsPager.PrevPageButton.Text = "< Ant"
                    DataGrid.SettingsText.GroupPanel = "Arrastre un título de columna aquí para agrupar por esa columna"
                End If


            End If
        Catch ex As Exception
        End Try


        ' The grid is rebound on postbacks too, so FocusedRowIndex in the button handlers refers
        ' to the freshly loaded rows, newest ManualEntryID first.
        Try
            Call BindGrid()

        Catch ex As Exception
            Session("Error") = ex.Message.ToString
            Response.Redirect("~/info.aspx")
        End Try

    End Sub

    Sub BindGrid()

        Dim objConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))

        ' TrDateTime joins the date and time text with a space. The inner joins drop any entry
        ' whose card, transaction code or reason has no match.
        Dim strSQL As String = "SELECT *, TrTime,TrDate+' '+TrTime as TrDateTime FROM ManualEntrytbl" & _
                               " INNER JOIN CardDB ON ManualEntrytbl.CardNo = CardDB.CardNo " & _
                               " INNER JOIN TrCode ON ManualEntrytbl.TrCode = TrCode.Code " & _
                               " INNER JOIN LateReasontbl ON ManualEntrytbl.Reason = LateReasontbl.LateReasonID" & _
                               " ORDER BY ManualEntryID DESC"
        Try
            ' For pt-BR the code lookup comes from Table05 instead of TrCode, and its columns are
            ' aliased TRANSACTIONS and CODE; if reading the session fails, the Catch falls back to
            ' the default query.
            If Session("DL") = "pt-BR" Then
                strSQL = "SELECT *, TrTime,TrDate+' '+TrTime as TrDateTime,Table05_02 AS TRANSACTIONS , Table05_01 AS CODE FROM ManualEntrytbl" & _
                               " INNER JOIN CardDB ON ManualEntrytbl.CardNo = CardDB.CardNo " & _
                               " INNER JOIN Table05 ON ManualEntrytbl.TrCode = Table05.Table05_01 " & _
                               " INNER JOIN LateReasontbl ON ManualEntrytbl.Reason = LateReasontbl.LateReasonID" & _
                               " ORDER BY ManualEntryID DESC"
            Else

                strSQL = "SELECT *, TrTime,TrDate+' '+TrTime as TrDateTime FROM ManualEntrytbl" & _
                                      " INNER JOIN CardDB ON ManualEntrytbl.CardNo = CardDB.CardNo " & _
                                      " INNER JOIN TrCode ON ManualEntrytbl.TrCode = TrCode.Code " & _
                                      " INNER JOIN LateReasontbl ON ManualEntrytbl.Reason = LateReasontbl.LateReasonID" & _
                                      " ORDER BY ManualEntryID DESC"
            End If
        Catch ex As Exception
            strSQL = "SELECT *, TrTime,TrDate+' '+TrTime as TrDateTime FROM ManualEntrytbl" & _
                                     " INNER JOIN CardDB ON ManualEntrytbl.CardNo = CardDB.CardNo " & _
                                     " INNER JOIN TrCode ON ManualEntrytbl.TrCode = TrCode.Code " & _
                                     " INNER JOIN LateReasontbl ON ManualEntrytbl.Reason = LateReasontbl.LateReasonID" & _
                                     " ORDER BY ManualEntryID DESC"

        End Try

        Dim objDA As SqlDataAdapter = New SqlDataAdapter(strSQL, objConn)

        Dim objDS As DataSet = New DataSet()
        ' Fill opens the closed connection itself and closes it again. The grid binds to the
        ' DataSet, whose only table is "Dept".
        objDA.Fill(objDS, "Dept")


        DataGrid.DataSource = objDS
        DataGrid.DataBind()

        objConn.Close()

    End Sub

    Protected Sub BtnEdit_Click(sender As Object, e As System.EventArgs) Handles BtnEdit.Click


        ' FocusedRowIndex is -1 when no row has focus, so nothing is handed to the edit page.
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record can be edited."
        Else
            Session("DeptAction") = "Edit"
            ' The focused row's ManualEntryID is stored as text in Session("aID"), where the edit
            ' page can find the record.
            Session("aID") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, New String() {"ManualEntryID"}).ToString()
            Response.Redirect("ManualEntryEdit.aspx")
        End If

    End Sub

    Protected Sub BtnAdd_Click(sender As Object, e As System.EventArgs) Handles BtnAdd.Click

        Session("DeptAction") = "Add"

        Response.Redirect("ManualEntryEdit.aspx")
    End Sub

    Protected Sub BtnDelete_Click(sender As Object, e As System.EventArgs) Handles BtnDelete.Click

        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record selected for delete."
        Else
            ' Nothing is deleted here; the popup must be confirmed through ASPxButton1.
            Popup.ShowOnPageLoad = True
        End If
    End Sub

    ''' <summary>
    ''' Runs when the popup is confirmed. It hides the popup and checks the focus again, because the
    ''' grid was rebound on this request.
    ''' </summary>
    Protected Sub ASPxButton1_Click(sender As Object, e As System.EventArgs) Handles ASPxButton1.Click

        Popup.ShowOnPageLoad = False

        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record selected for delete."
        Else
            Dim strID As String

            strID = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, New String() {"ManualEntryID"}).ToString()

            Dim objCmd As SqlCommand
            Dim objConn As SqlConnection


            ' Clears the mode, so a later visit to the edit page does not reuse an Add or Edit.
            Session("DeptAction") = ""

            objConn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            objConn.Open()

            ' Finally closes the connection even if the delete throws; the exception still
            ' propagates and the redirect is skipped.
            Try
                objCmd = New SqlCommand("Delete From ManualEntrytbl" & _
                                    " Where ManualEntryID=@ManualEntryID", objConn)
                objCmd.Parameters.AddWithValue("@ManualEntryID", strID)
                objCmd.ExecuteNonQuery()
            Finally
                objConn.Close()
            End Try

            ' The redirect reloads the list, so the deleted row is gone from the grid.
            Response.Redirect("ManualEntryView.aspx")
        End If

    End Sub
End Class
