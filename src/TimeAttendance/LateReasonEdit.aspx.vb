' Adds or edits one row of LateReasontbl, with the mode chosen by Session("DeptAction") and the
' row chosen by Session("aID"), both set before the user arrives. On the first request, Edit mode
' loads the row into the textboxes, Add mode leaves them blank, and any other mode sends the user
' to Default.aspx. Saving builds either an UPDATE or an INSERT from the same two textboxes. After
' a successful save, both session keys are cleared and the user returns to LateReasonView.aspx.
Imports System.Data.SqlClient
Imports System.Configuration

Partial Class LateReasonEdit
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Takes the culture from Session("DL") and falls back to en-US when that value is empty.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim strlang As String
        If Session("DL") <> "" Then
            strlang = Session("DL").ToString
        Else
            strlang = "en-US"
        End If
        Me.UICulture = strlang
        Me.Culture = strlang
        System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(strlang)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(strlang)
        MyBase.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Loading only on the first request keeps postbacks from overwriting what the user typed.
        If Page.IsPostBack = False Then
            Select Case Session("DeptAction")
                Case "Edit"
                    ShowData()
                Case "Add"
                ' Add needs no loading, and an empty or unknown mode redirects away.
                Case Else
                    Response.Redirect("~/Default.aspx")
            End Select

        End If
    End Sub
    Protected Sub ShowData()
        Dim oConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        oConn.Open()

        Dim cmd As New SqlCommand("Select * from LateReasontbl WHere LateReasonID=@ID", oConn)
        cmd.Parameters.AddWithValue("@ID", Session("aID"))
        Dim dr As SqlDataReader
        dr = cmd.ExecuteReader
        ' If no row matches the id, both textboxes stay empty.
        If dr.Read() Then
            txtCode.Text = dr("LateReasonCode").ToString
            txtDesc.Text = dr("LateReasonDescription").ToString
        End If
        dr.Close()
        oConn.Close()
    End Sub

    Protected Sub BtnEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnEdit.Click
        ' Only the code is required, so the description may be saved empty.
        If txtCode.Text = "" Then
            lblMessage.Text = "Please enter the Late Reason code."
            SetFocus(txtCode)
            Exit Sub
        End If

        Dim oSQLstring As String
        Dim isEdit As Boolean = False
        If Session("DeptAction") = "Edit" Then
            isEdit = True
            oSQLstring = "UPDATE LateReasontbl set "
            oSQLstring = oSQLstring & "LateReasonCode = @Code,"
            oSQLstring = oSQLstring & "LateReasonDescription = @Desc"
            oSQLstring = oSQLstring & " Where LateReasonID=@ID"
        Else
            oSQLstring = "INSERT INTO LateReasontbl(LateReasonCode,LateReasonDescription)"
            oSQLstring = oSQLstring & "VALUES (@Code,"
            oSQLstring = oSQLstring & "@Desc)"
        End If

        Dim oConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        oConn.Open()
        Dim cmd As SqlCommand = New SqlCommand(oSQLstring, oConn)
        cmd.Parameters.AddWithValue("@Code", txtCode.Text)
        cmd.Parameters.AddWithValue("@Desc", txtDesc.Text)
        ' Only the UPDATE text contains an @ID placeholder.
        If isEdit Then
            cmd.Parameters.AddWithValue("@ID", Session("aID"))
        End If
        Try
            cmd.ExecuteNonQuery()
        Finally
            oConn.Close()
        End Try
        ' With the mode cleared, reopening this page without setting it again leads to
        ' Default.aspx.
        Session("DeptAction") = ""
        Session("aID") = ""
        Response.Redirect("LateReasonView.aspx")
    End Sub

    ''' <summary>
    ''' Cancel leaves the session keys unchanged.
    ''' </summary>
    Protected Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Response.Redirect("LateReasonView.aspx")
    End Sub

End Class
