' Code-behind for a page that edits one GTTimeSchedule row: a description plus seven start times
' and seven end times, each shown as two text boxes. On first load the Mode request parameter
' chooses between filling the form from the row named by the ID parameter (Edit) and leaving it
' blank (New). Saving, from either the Save button or the menu, goes through SaveData, which reads
' Mode again to build an UPDATE or an INSERT. On success the page registers a script that reloads
' the window that opened it and closes itself. Mode must be present on every request, because both
' Page_Load and SaveData call ToString on it.
Imports System.Data.SqlClient
Imports System.Configuration
Imports DevExpress.Web.ASPxEditors
Imports DevExpress.Web.ASPxTabControl

Partial Class GuardTour_GTScheduleEdit
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load


        ' Filling only on the first request keeps ShowData from overwriting values the user typed
        ' before a postback.
        If Not Page.IsPostBack Then
            ' Mode comes straight from the request, so it is HTML-encoded before it is shown in
            ' the label.
            lblMode.Text = Server.HtmlEncode(Request.Params("Mode").ToString)

            ' The match is case-sensitive, so a value such as "edit" falls to Case Else and leaves
            ' the form and header untouched.
            Select Case Request.Params("Mode").ToString

                Case "Edit"

                    txtSchID.Enabled = False
                    ShowData()


                Case "New"

                    ' The INSERT in SaveData has no SchID column, so this box never supplies a key
                    ' for a new row.
                    txtSchID.Enabled = False
                    lblHeaderModule.Text = "Time Schedule : New &nbsp;&nbsp;"

                Case Else

            End Select
        End If

    End Sub
    ''' <summary>
    ''' Loads the row whose SchID equals the ID request parameter into the form, splitting each
    ''' stored time back into its two boxes.
    ''' </summary>
    Protected Sub ShowData()

        Dim cn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        cn.Open()
        Try
        Dim Cmd As New SqlCommand("Select * from GTTimeSchedule where SchID=@SchID", cn)
        Cmd.Parameters.AddWithValue("@SchID", Request.Params("ID").ToString)
        Dim rd1 As SqlDataReader = Cmd.ExecuteReader()
        Dim arrSTime() As String

        ' If no row matches, the controls keep their markup defaults and the header is left as it
        ' was.
        If rd1.Read Then

            txtSchID.Text = rd1("SchID").ToString
            txtSchDesc.Text = rd1("SchDesc").ToString

            ' Each time column is read as text and split on the colon, so "08:30" puts "08" in the
            ' Min box and "30" in the Sec box. A stored value needs a colon, because index 1 must
            ' exist.
            arrSTime = rd1("StartTime1").ToString.Split(":"c)
            STMin1.Text = arrSTime(0)
            STSec1.Text = arrSTime(1)

            arrSTime = rd1("StartTime2").ToString.Split(":"c)
            STMin2.Text = arrSTime(0)
            STSec2.Text = arrSTime(1)

            arrSTime = rd1("StartTime3").ToString.Split(":"c)
            STMin3.Text = arrSTime(0)
            STSec3.Text = arrSTime(1)

            arrSTime = rd1("StartTime4").ToString.Split(":"c)
            STMin4.Text = arrSTime(0)
            STSec4.Text = arrSTime(1)

            arrSTime = rd1("StartTime5").ToString.Split(":"c)
            STMin5.Text = arrSTime(0)
            STSec5.Text = arrSTime(1)

            arrSTime = rd1("StartTime6").ToString.Split(":"c)
            STMin6.Text = arrSTime(0)
            STSec6.Text = arrSTime(1)

            arrSTime = rd1("StartTime7").ToString.Split(":"c)
            STMin7.Text = arrSTime(0)
            STSec7.Text = arrSTime(1)

            arrSTime = rd1("EndTime1").ToString.Split(":"c)
            ETMin1.Text = arrSTime(0)
            ETSec1.Text = arrSTime(1)

            arrSTime = rd1("EndTime2").ToString.Split(":"c)
            ETMin2.Text = arrSTime(0)
            ETSec2.Text = arrSTime(1)

            arrSTime = rd1("EndTime3").ToString.Split(":"c)
            ETMin3.Text = arrSTime(0)
            ETSec3.Text = arrSTime(1)

            arrSTime = rd1("EndTime4").ToString.Split(":"c)
            ETMin4.Text = arrSTime(0)
            ETSec4.Text = arrSTime(1)

            arrSTime = rd1("EndTime5").ToString.Split(":"c)
            ETMin5.Text = arrSTime(0)
            ETSec5.Text = arrSTime(1)

            arrSTime = rd1("EndTime6").ToString.Split(":"c)
            ETMin6.Text = arrSTime(0)
            ETSec6.Text = arrSTime(1)

            arrSTime = rd1("EndTime7").ToString.Split(":"c)
            ETMin7.Text = arrSTime(0)
            ETSec7.Text = arrSTime(1)

            ' The key comes from the database but is still HTML-encoded, since the label renders
            ' its text as markup.
            lblHeaderModule.Text = "Time Schedule : " & Server.HtmlEncode(rd1("SchID").ToString) & " &nbsp;&nbsp;"
        End If

        rd1.Close()
        Finally
            cn.Close()
        End Try
    End Sub
    Protected Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click

        If SaveData() Then

            ' The reload-and-close script is added only after a successful save, so a failed
            ' validation leaves the window open with its alert.
            Page.RegisterClientScriptBlock("RefreshScr", "<script language=javascript>window.opener.location.reload();window.close();</script>")
        End If
    End Sub
    ''' <summary>
    ''' Returns False only when the description is empty. Database errors are not caught here and
    ''' reach the caller as exceptions.
    ''' </summary>
    Protected Function SaveData() As Boolean
        Dim strSQL As String
        Dim cmd As SqlCommand

        ' Only the description is checked. The time boxes are joined as they stand, without any
        ' check.
        If txtSchDesc.Text = "" Then
            Page.RegisterClientScriptBlock("alert", "<script language=javascript>alert('Please enter the description for Time Schedule !');</script>")
            SetFocus(txtSchDesc)
            Return False

        Else
            ' If Mode is neither Edit nor New, strSQL is still empty when the command runs.
            strSQL = ""
            If Request.Params("Mode").ToString = "Edit" Then
                strSQL = "UPDATE GTTimeSchedule set "
                strSQL += "SchDesc = @SchDesc,"
                strSQL += "StartTime1 = @StartTime1,"
                strSQL += "StartTime2 = @StartTime2,"
                strSQL += "StartTime3 = @StartTime3,"
                strSQL += "StartTime4 = @StartTime4,"
                strSQL += "StartTime5 = @StartTime5,"
                strSQL += "StartTime6 = @StartTime6,"
                strSQL += "StartTime7 = @StartTime7,"
                strSQL += "EndTime1 = @EndTime1,"
                strSQL += "EndTime2 = @EndTime2,"
                strSQL += "EndTime3 = @EndTime3,"
                strSQL += "EndTime4 = @EndTime4,"
                strSQL += "EndTime5 = @EndTime5,"
                strSQL += "EndTime6 = @EndTime6,"
                strSQL += "EndTime7 = @EndTime7"

                strSQL += " where SchID=@SchID"

            ElseIf Request.Params("Mode").ToString = "New" Then
                ' Column order here must match the VALUES list built below.
                strSQL = "INSERT INTO GTTimeSchedule(SchDesc,StartTime1,StartTime2,StartTime3,StartTime4,StartTime5,StartTime6,StartTime7,EndTime1,EndTime2,EndTime3,EndTime4,EndTime5,EndTime6,EndTime7)"
                strSQL += "VALUES ("
                strSQL += "@SchDesc,"
                strSQL += "@StartTime1,"
                strSQL += "@StartTime2,"
                strSQL += "@StartTime3,"
                strSQL += "@StartTime4,"
                strSQL += "@StartTime5,"
                strSQL += "@StartTime6,"
                strSQL += "@StartTime7,"
                strSQL += "@EndTime1,"
                strSQL += "@EndTime2,"
                strSQL += "@EndTime3,"
                strSQL += "@EndTime4,"
                strSQL += "@EndTime5,"
                strSQL += "@EndTime6,"
                strSQL += "@EndTime7)"
            End If

            Dim con As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            con.Open()
            Try
            cmd = New SqlCommand(strSQL, con)
            cmd.Parameters.AddWithValue("@SchDesc", txtSchDesc.Text)
            ' This is the reverse of the split in ShowData: "8" and "5" become "8:5", with no zero
            ' padding added.
            cmd.Parameters.AddWithValue("@StartTime1", STMin1.Text & ":" & STSec1.Text)
            cmd.Parameters.AddWithValue("@StartTime2", STMin2.Text & ":" & STSec2.Text)
            cmd.Parameters.AddWithValue("@StartTime3", STMin3.Text & ":" & STSec3.Text)
            cmd.Parameters.AddWithValue("@StartTime4", STMin4.Text & ":" & STSec4.Text)
            cmd.Parameters.AddWithValue("@StartTime5", STMin5.Text & ":" & STSec5.Text)
            cmd.Parameters.AddWithValue("@StartTime6", STMin6.Text & ":" & STSec6.Text)
            cmd.Parameters.AddWithValue("@StartTime7", STMin7.Text & ":" & STSec7.Text)
            cmd.Parameters.AddWithValue("@EndTime1", ETMin1.Text & ":" & ETSec1.Text)
            cmd.Parameters.AddWithValue("@EndTime2", ETMin2.Text & ":" & ETSec2.Text)
            cmd.Parameters.AddWithValue("@EndTime3", ETMin3.Text & ":" & ETSec3.Text)
            cmd.Parameters.AddWithValue("@EndTime4", ETMin4.Text & ":" & ETSec4.Text)
            cmd.Parameters.AddWithValue("@EndTime5", ETMin5.Text & ":" & ETSec5.Text)
            cmd.Parameters.AddWithValue("@EndTime6", ETMin6.Text & ":" & ETSec6.Text)
            cmd.Parameters.AddWithValue("@EndTime7", ETMin7.Text & ":" & ETSec7.Text)
            ' Only the UPDATE text refers to @SchID, so the parameter is added only in Edit mode.
            If Request.Params("Mode").ToString = "Edit" Then
                cmd.Parameters.AddWithValue("@SchID", Request.Params("ID").ToString)
            End If
            cmd.ExecuteNonQuery()
            Finally
                con.Close()
            End Try

            ' Reached once ExecuteNonQuery returns. The affected-row count is not checked, so an
            ' UPDATE that matches no row still returns True.
            Return True
        End If

    End Function
    ''' <summary>
    ''' The Save and Save2 menu items act the same as btnSave. New, Close and any other item do
    ''' nothing on the server.
    ''' </summary>
    Protected Sub ASPxMenu2_ItemClick(source As Object, e As DevExpress.Web.ASPxMenu.MenuItemEventArgs) Handles ASPxMenu2.ItemClick

        Select Case e.Item.Name.ToString

            Case "New"

            Case "Save"
                If SaveData() Then
                    Page.RegisterClientScriptBlock("RefreshScr", "<script language=javascript>window.opener.location.reload();window.close();</script>")
                End If

            Case "Save2"
                If SaveData() Then
                    Page.RegisterClientScriptBlock("RefreshScr", "<script language=javascript>window.opener.location.reload();window.close();</script>")
                End If

            Case "Close"

            Case Else

        End Select

    End Sub
End Class
