' Provides the add/edit page for a floor plan stored as a MAP row, where the session's "DAction"
' value ("Add" or "Edit") decides the mode and "PlanTag" holds the tag being edited. Page_Load
' fills the form in edit mode, and BtnSave_Click validates the input, writes the row, and uploads
' any image into MAP_02. When an edit renames the tag, the save cascades the new tag to the zone,
' floor, camera, input and output plan tables. The save relies on Session("PlanTag") still holding
' the old tag until those updates have run.
Imports System.Data.SqlClient
Imports System.Web.UI
Imports DevExpress.Web


Partial Public Class FloorPlanAdd
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Takes the culture from Session("DL"), for example "fr-FR", and falls back to "en-US" when it
    ''' is empty or missing.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim DefaultCulture As String
        If Session("DL") <> "" Then
            DefaultCulture = Session("DL").ToString()
        Else
            DefaultCulture = "en-US"
        End If

        UICulture = DefaultCulture
        Culture = DefaultCulture

        ' The same culture later formats the MAP_01 timestamp, so the month abbreviation written
        ' there follows the session language.
        System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(DefaultCulture)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(DefaultCulture)
        MyBase.InitializeCulture()
    End Sub

    Protected Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        Dim strSQL As String = ""
        Dim sqlComm As SqlCommand
        Dim cn As SqlConnection

        ' Checks run in a fixed order: a tag is required, Add also needs a file, and any mode
        ' other than Edit rejects a tag that already exists in MAP.
        If txtPlanTag.Text = "" Then
            lblMessage.Text = GetLocalResourceObject("String1").ToString
            SetFocus(txtPlanTag)
            Exit Sub
        End If
        If Session("DAction") = "Add" Then
            If FileUpload1.HasFile = False Then
                lblMessage.Text = GetLocalResourceObject("String2").ToString
                SetFocus(txtPlanTag)
                Exit Sub
            End If
        End If
        If Session("DAction") <> "Edit" Then
            If CheckTag(txtPlanTag.Text) = True Then
                lblMessage.Text = GetLocalResourceObject("String3").ToString
                SetFocus(txtPlanTag)
                Exit Sub
            End If
        End If

        Select Case Session("DAction")
            Case "Add"
                ' MapTag is always written with the same value as PlanTag.
                strSQL = "INSERT INTO MAP(PlanTag,MapTag,MapDesc,MAP_01)"
                strSQL = strSQL & "VALUES (@PlanTag,"
                strSQL = strSQL & "@PlanTag,"
                strSQL = strSQL & "@MapDesc,"
                strSQL = strSQL & "@Map01)"
            Case "Edit"
                strSQL = "UPDATE MAP set "
                strSQL = strSQL & "PlanTag = @PlanTag,"
                strSQL = strSQL & "MapTag = @PlanTag,"
                strSQL = strSQL & "MapDesc = @MapDesc,"
                strSQL = strSQL & "Map_01 = @Map01"
                ' The old tag from the session finds the row, so the tag itself can be changed by
                ' the edit.
                strSQL = strSQL & " Where PlanTag=@OldPlanTag"
        End Select
        cn = New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        cn.Open()
        sqlComm = New SqlCommand(strSQL, cn)
        ' Apostrophes are stripped here and in every later use of the tag, so "A'1" is saved as
        ' "A1" and the cascade and image updates look up the same value.
        sqlComm.Parameters.AddWithValue("@PlanTag", txtPlanTag.Text.Replace("'", ""))
        sqlComm.Parameters.AddWithValue("@MapDesc", TxtPlanDesc.Text)
        ' MAP_01 holds the save time as formatted text, not as a date value.
        sqlComm.Parameters.AddWithValue("@Map01", Date.Now.ToString("dd MMM yyyy hh:mm:ss"))
        ' This parameter is also added for Add, whose INSERT does not reference it.
        sqlComm.Parameters.AddWithValue("@OldPlanTag", Convert.ToString(Session("PlanTag")))
        sqlComm.ExecuteNonQuery()

        Dim sqlComm2 As SqlCommand
        ' The cascade runs only when an edit changes the tag. It reuses the still-open connection
        ' and runs after the MAP update but before the session tag is replaced.
        If Session("DAction") = "Edit" AndAlso txtPlanTag.Text <> Session("PlanTag") Then
            Dim strSQL2 As String = "Update ZonePlan Set PlanTag=@PlanTag Where PlanTag=@OldPlanTag"
            sqlComm2 = New SqlCommand(strSQL2, cn)
            sqlComm2.Parameters.AddWithValue("@PlanTag", txtPlanTag.Text.Replace("'", ""))
            sqlComm2.Parameters.AddWithValue("@OldPlanTag", Convert.ToString(Session("PlanTag")))
            sqlComm2.ExecuteNonQuery()
            sqlComm2.Dispose()

            strSQL2 = "Update FloorPlan Set PlanTag=@PlanTag Where PlanTag=@OldPlanTag"
            sqlComm2 = New SqlCommand(strSQL2, cn)
            sqlComm2.Parameters.AddWithValue("@PlanTag", txtPlanTag.Text.Replace("'", ""))
            sqlComm2.Parameters.AddWithValue("@OldPlanTag", Convert.ToString(Session("PlanTag")))
            sqlComm2.ExecuteNonQuery()
            sqlComm2.Dispose()

            strSQL2 = "Update CamPlan Set PlanTag=@PlanTag Where PlanTag=@OldPlanTag"
            sqlComm2 = New SqlCommand(strSQL2, cn)
            sqlComm2.Parameters.AddWithValue("@PlanTag", txtPlanTag.Text.Replace("'", ""))
            sqlComm2.Parameters.AddWithValue("@OldPlanTag", Convert.ToString(Session("PlanTag")))
            sqlComm2.ExecuteNonQuery()
            sqlComm2.Dispose()

            strSQL2 = "Update InputPlan Set PlanTag=@PlanTag Where PlanTag=@OldPlanTag"
            sqlComm2 = New SqlCommand(strSQL2, cn)
            sqlComm2.Parameters.AddWithValue("@PlanTag", txtPlanTag.Text.Replace("'", ""))
            sqlComm2.Parameters.AddWithValue("@OldPlanTag", Convert.ToString(Session("PlanTag")))
            sqlComm2.ExecuteNonQuery()
            sqlComm2.Dispose()

            strSQL2 = "Update OutputPlan Set PlanTag=@PlanTag Where PlanTag=@OldPlanTag"
            sqlComm2 = New SqlCommand(strSQL2, cn)
            sqlComm2.Parameters.AddWithValue("@PlanTag", txtPlanTag.Text.Replace("'", ""))
            sqlComm2.Parameters.AddWithValue("@OldPlanTag", Convert.ToString(Session("PlanTag")))
            sqlComm2.ExecuteNonQuery()
            sqlComm2.Dispose()
        End If
        cn.Close()
        Dim stream As System.IO.Stream
        Dim iImageSize As Integer
        Dim iBytesRead As Integer
        Dim sPlanTag As String
        Dim bImageBytes As Byte()
        ' This block runs whenever a file was posted, in either mode, so an edit without a new
        ' file keeps the existing image.
        If (Not (FileUpload1.PostedFile) Is Nothing) AndAlso ((FileUpload1.PostedFile.FileName.Trim.Length > 0) And (FileUpload1.PostedFile.ContentLength > 0)) AndAlso (FileUpload1.HasFile) Then
            stream = FileUpload1.PostedFile.InputStream
            ' The image goes to the row under the tag as just saved, which an edit may have renamed.
            sPlanTag = txtPlanTag.Text.Replace("'", "")
            iImageSize = FileUpload1.PostedFile.ContentLength
            ReDim bImageBytes(iImageSize)
            ' The whole upload is read with a single Read call of ContentLength bytes.
            iBytesRead = stream.Read(bImageBytes, 0, iImageSize)

            Dim ImageCopy As Byte() = bImageBytes

            cn = New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
            cn.Open()
            ' The image is stored in a separate UPDATE after the row exists, keyed by the new tag.
            strSQL = "UPDATE MAP SET MAP_02=@PIC WHERE PlanTag=@PlanTag"
            sqlComm = New SqlCommand(strSQL, cn)

            sqlComm.Parameters.AddWithValue("@PIC", ImageCopy)
            sqlComm.Parameters.AddWithValue("@PlanTag", If(sPlanTag, ""))
            sqlComm.ExecuteNonQuery()

            cn.Close()
            Session("PlanTag") = sPlanTag
        End If
        ' This covers renames without an upload, because the image block did not update the
        ' session tag in that case. The next edit then loads the renamed row.
        If Session("DAction") = "Edit" AndAlso txtPlanTag.Text <> Session("PlanTag") Then Session("PlanTag") = txtPlanTag.Text.Replace("'", "")
        ' Opens FloorPlanEdit.aspx in a new window instead of leaving this page.
        Page.RegisterClientScriptBlock("SetVar", "<script>window.open('FloorPlanEdit.aspx','_blank','')</script>")
    End Sub

    Protected Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        Response.Redirect("FloorPlan.aspx")
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The form is filled only on the first request, so a postback keeps the values the user
        ' typed.
        If Page.IsPostBack = False Then
            Select Case Session("DAction")
                Case "Edit"
                    ShowData()
                Case "Add"
                Case Else
                    ' Any request without a recognised DAction is sent back to Default.aspx.
                    Response.Redirect("~/Default.aspx")
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Returns True when at least one MAP row already has the given tag. A Nothing argument is
    ''' searched as an empty string.
    ''' </summary>
    Function CheckTag(strID As String) As Boolean
        Dim sqlSelect, sqlWhere As String
        Dim Check As Boolean = True
        Dim conn = New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()
        sqlSelect = "Select PlanTag from MAP"
        sqlWhere = " WHERE PlanTag=@PlanTag"
        Dim cmd As New SqlCommand(sqlSelect & sqlWhere, conn)
        cmd.Parameters.AddWithValue("@PlanTag", If(strID, ""))
        Dim Reader As SqlDataReader
        Reader = cmd.ExecuteReader()

        If Reader.Read Then
            Check = True
        Else
            Check = False
        End If

        Reader.Close()
        conn.Close()
        Return Check
    End Function

    ''' <summary>
    ''' Copies the tag and description of the first MAP row matching Session("PlanTag") into the
    ''' form. If no row matches, the fields keep their markup defaults.
    ''' </summary>
    Protected Sub ShowData()
        Dim strSQL As String
        Dim sqlComm As SqlCommand
        Dim cn As SqlConnection
        cn = New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        cn.Open()
        strSQL = "Select * from MAP WHere PlanTag=@PlanTag"
        sqlComm = New SqlCommand(strSQL, cn)
        sqlComm.Parameters.AddWithValue("@PlanTag", Convert.ToString(Session("PlanTag")))
        Dim Reader As SqlDataReader
        Reader = sqlComm.ExecuteReader
        If Reader.Read Then
            txtPlanTag.Text = Reader("PlanTag").ToString
            TxtPlanDesc.Text = Reader("MapDesc").ToString
        End If
        Reader.Close()
        cn.Close()
    End Sub
End Class
