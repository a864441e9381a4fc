' Button handlers of the shift edit page. Browse clears the fields, then reloads the stored duty
' only in Edit mode. Add leaves the fields blank, and any other value of Session("DutyAction")
' sends the user to Default.aspx. Back returns to the list.
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports DevExpress.Web.ASPxEditors
Imports DevExpress.Web.ASPxGridView
Imports DevExpress.Web.Data
Imports DevExpress.Web.ASPxEditors.ASPxBinaryImage
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports excel = Microsoft.Office.Interop.Excel
Imports System.Web

Imports System.Drawing.Bitmap
Imports System.Drawing.Graphics
Imports System.Drawing.Color


Partial Public Class ShiftOrganizerEdit
    Inherits System.Web.UI.Page

    Protected Sub btnBack_Click(sender As Object, e As System.EventArgs) Handles btnBack.Click

        Response.Redirect("ShiftOrganizer.aspx")

    End Sub


    Protected Sub btnBrowse_Click(sender As Object, e As System.EventArgs) Handles btnBrowse.Click


        ' Clearing first means an Add starts empty and an Edit shows only fresh data.
        Me.ResetField()
        Select Case Session("DutyAction")
            Case "Edit"
                ShowData()
            Case "Add"
            Case Else
                ' Without a valid mode there is no record context, so the user leaves the page.
                Response.Redirect("~/Default.aspx")
        End Select
    End Sub


    Protected Sub ASPxCallbackPanel1_Callback(source As Object, e As DevExpress.Web.ASPxClasses.CallbackEventArgsBase) Handles ASPxCallbackPanel1.Callback

    End Sub


End Class
