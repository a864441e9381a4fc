Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports DevExpress.Web.ASPxMenu
Imports System.Data.SqlClient
Imports System.Configuration

Partial Class GuardTour_GTEventEdit
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Page.IsPostBack Then
            ' The value is HTML-encoded because the label writes its text into the page as markup,
            ' and the raw value comes straight from the request.
            lblMode.Text = Server.HtmlEncode(Me.Request.Params("Mode").ToString)
            ' Mode must be present in the query string or form, since ToString is called on it
            ' directly. Only "Edit" and "New" change the page, and any other value leaves the form
            ' untouched.
            Select Case Me.Request.Params("Mode").ToString
                Case "Edit"
                    txtEventID.Enabled = False
                    Call ShowData()
                Case "New"
                    ' The ID box is locked in New mode as well, because the INSERT in SaveData
                    ' supplies only EventDesc and never reads txtEventID.
                    txtEventID.Enabled = False
                    lblHeaderModule.Text = "Event Code : New &nbsp;&nbsp;"
                Case Else

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Loads the row whose EventID matches the ID request value into the two text boxes and the
    ''' header. If no row matches, the boxes stay blank and the header keeps its markup default. The
    ''' Finally block closes the connection even when the query or the reader throws.
    ''' </summary>
    Protected Sub ShowData()
        Dim con As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        con.Open()
        Try
        Dim comms As SqlCommand = New SqlCommand("Select * from GTEventCode where EventID=@EventID", con)
        comms.Parameters.AddWithValue("@EventID", Me.Request.Params("ID").ToString)
        Dim dtr As SqlDataReader

        dtr = comms.ExecuteReader()
        If dtr.Read() Then
            txtEventID.Text = dtr("EventID").ToString
            txtEventDesc.Text = dtr("EventDesc").ToString
            ' EventID is encoded for the label, which renders HTML, while the text boxes are given
            ' the raw value.
            lblHeaderModule.Text = "Event Code : " & Server.HtmlEncode(dtr("EventID").ToString) & " &nbsp;&nbsp;"
        End If
        dtr.Close()
        Finally
        con.Close()
        End Try

    End Sub

    ''' <summary>
    ''' The popup script is registered only when SaveData returns True. On a failed check, SaveData
    ''' has already registered its own alert instead.
    ''' </summary>
    Protected Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If Me.SaveData = True Then
            Page.RegisterClientScriptBlock("RefreshScr", "<script language=javascript>window.opener.location.reload();window.close();</script>")
        End If
    End Sub

    ''' <summary>
    ''' Returns False only when the description is exactly empty, so whitespace passes the check.
    ''' Otherwise it builds an UPDATE for Edit or an INSERT for New, runs it and returns True. A
    ''' database exception leaves the method after the connection is closed, so no True is returned
    ''' and no refresh script is sent.
    ''' </summary>
    Protected Function SaveData() As Boolean
        If txtEventDesc.Text = "" Then
            Page.RegisterClientScriptBlock("alert", "<script language=javascript>alert('Please enter the value for Event Description !');</script>")
            Call SetFocus(txtEventDesc)
            Return False
        Else
            Dim strSql As String = ""
            If Me.Request.Params("Mode").ToString = "Edit" Then
                strSql = "UPDATE GTEventCode set "
                strSql = strSql + "EventDesc = @EventDesc"
                strSql = strSql + " where EventID=@EventID"

            ElseIf Me.Request.Params("Mode").ToString = "New" Then
                strSql = "INSERT INTO GTEventCode(EventDesc)"
                strSql = strSql + "VALUES ("
                strSql = strSql + "@EventDesc)"

            End If

            Dim con As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            Dim comms As SqlCommand

            con.Open()
            Try
            comms = New SqlCommand(strSql, con)
            comms.Parameters.AddWithValue("@EventDesc", txtEventDesc.Text)
            ' @EventID is added only for Edit, because the INSERT text has no such placeholder.
            If Me.Request.Params("Mode").ToString = "Edit" Then
                comms.Parameters.AddWithValue("@EventID", Me.Request.Params("ID").ToString)
            End If
            comms.ExecuteNonQuery()
            Finally
            con.Close()
            End Try

            Return True
        End If

    End Function

    ''' <summary>
    ''' Save and Save2 repeat the button's path, saving and then reloading the opener window and
    ''' closing this one. New and Close do no server-side work here.
    ''' </summary>
    Protected Sub ASPxMenu2_ItemClick(source As Object, e As MenuItemEventArgs) Handles ASPxMenu2.ItemClick
        Select Case e.Item.Name.ToString
            Case "New"

            Case "Save"
                If Me.SaveData = True Then
                    Page.RegisterClientScriptBlock("RefreshScr", "<script language=javascript>window.opener.location.reload();window.close();</script>")
                End If
            Case "Save2"
                If Me.SaveData = True Then
                    Page.RegisterClientScriptBlock("RefreshScr", "<script language=javascript>window.opener.location.reload();window.close();</script>")
                End If
            Case "Close"

            Case Else

        End Select

    End Sub

End Class
