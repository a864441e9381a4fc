Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.Configuration
Imports DevExpress.Web.ASPxGridView
Imports DevExpress.Web.ASPxEditors
Imports Verint.VideoSolutions.Business.Client
Imports Verint.VideoSolutions.Business.Common

Public Class CameraView
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Each control field is declared WithEvents so the Handles clauses on this page's event
    ''' handlers can attach to it, and ASP.NET assigns it from the control with the same ID in the
    ''' page markup.
    ''' </summary>
    Protected WithEvents Label2 As System.Web.UI.WebControls.Label
    Protected WithEvents DataGrid As DevExpress.Web.ASPxGridView.ASPxGridView
    Protected WithEvents lblError As System.Web.UI.WebControls.Label
    Protected WithEvents BtnAdd As DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents BtnEdit As DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents btnRefresh As DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents BtnDelete As DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents Label1 As System.Web.UI.WebControls.Label
    Protected WithEvents ASPxButton1 As DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents ASPxButton2 As DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents Panel1 As System.Web.UI.WebControls.Panel
    ''' <summary>
    ''' Delete confirmation popup. BtnDelete_Click only shows it, and the delete runs when
    ''' ASPxButton1 posts back.
    ''' </summary>
    Protected WithEvents Popup As DevExpress.Web.ASPxPopupControl.ASPxPopupControl
    Protected WithEvents lblMessage As System.Web.UI.WebControls.Label
    Protected WithEvents Label3 As System.Web.UI.WebControls.Label
    Protected WithEvents cboCamServer As DevExpress.Web.ASPxEditors.ASPxComboBox
    Protected WithEvents Label4 As System.Web.UI.WebControls.Label
    Protected WithEvents txtCameraName As DevExpress.Web.ASPxEditors.ASPxTextBox
    Protected WithEvents Label5 As System.Web.UI.WebControls.Label
    Protected WithEvents txtCamID As DevExpress.Web.ASPxEditors.ASPxSpinEdit
    Protected WithEvents ASPxButton3 As DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents btnCancel As DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents Panel2 As System.Web.UI.WebControls.Panel
    ''' <summary>
    ''' Add/edit popup for the "G" and "A" CamServer modes. It holds cboCamServer, txtCameraName and
    ''' txtCamID and is saved by ASPxButton3_Click.
    ''' </summary>
    Protected WithEvents PopupControlCamera As DevExpress.Web.ASPxPopupControl.ASPxPopupControl
    Protected WithEvents Label6 As System.Web.UI.WebControls.Label
    Protected WithEvents Label7 As System.Web.UI.WebControls.Label
    Protected WithEvents cboCamServerVerint As DevExpress.Web.ASPxEditors.ASPxComboBox
    Protected WithEvents Label8 As System.Web.UI.WebControls.Label
    Protected WithEvents cboCamVerint As DevExpress.Web.ASPxEditors.ASPxComboBox
    Protected WithEvents btnSaveVerintCam As DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents ASPxButton5 As DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents Panel3 As System.Web.UI.WebControls.Panel
    ''' <summary>
    ''' Add/edit popup for the "V" CamServer mode. The camera list in cboCamVerint is filled by
    ''' LoadVerintCamera, and btnSaveVerintCam saves the choice.
    ''' </summary>
    Protected WithEvents PopupVerint As DevExpress.Web.ASPxPopupControl.ASPxPopupControl
    Protected WithEvents Label9 As System.Web.UI.WebControls.Label
    Protected WithEvents Label10 As System.Web.UI.WebControls.Label
    Protected WithEvents cboCamServerExacq As DevExpress.Web.ASPxEditors.ASPxComboBox
    Protected WithEvents ASPxButton4 As DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents Label11 As System.Web.UI.WebControls.Label
    Protected WithEvents cboCamExacq As DevExpress.Web.ASPxEditors.ASPxComboBox
    Protected WithEvents btnSaveExac As DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents ASPxButton6 As DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents Panel4 As System.Web.UI.WebControls.Panel
    ''' <summary>
    ''' Add/edit popup for the "E" CamServer mode. The server list comes from LoadCamServer, and
    ''' btnSaveExac saves the choice.
    ''' </summary>
    Protected WithEvents PopupExacq As DevExpress.Web.ASPxPopupControl.ASPxPopupControl

    ''' <summary>
    ''' Runs before the controls are loaded, so the culture chosen here governs every localized
    ''' resource read later, such as GetLocalResourceObject in the button handlers.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim aLanguage As String

        'check for localization
        If Not Session("DL") = "" Then
            aLanguage = Session("DL").ToString()
        Else
            aLanguage = "en-US"
        End If

        ' Culture creation for the selected language
        UICulture = aLanguage
        Culture = aLanguage
        ' CreateSpecificCulture turns a neutral name into a specific culture that can format
        ' numbers and dates; the UI culture only drives resource lookup, so a neutral culture is
        ' enough for it.
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.CreateSpecificCulture(aLanguage)
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(aLanguage)
        MyBase.InitializeCulture()
    End Sub


    ''' <summary>
    ''' The combos and grid pager text are set only on the first request; view state keeps them
    ''' across postbacks. The grid is rebound on every request because the click handlers run after
    ''' Load and read rows through DataGrid.GetRowValues and FocusedRowIndex.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Try
            If Not Page.IsPostBack Then
                LoadCamServer()

                ' Only pt-BR and es-ES get custom pager and group panel text; every other culture
                ' keeps the grid's built-in strings. In the summary, {0}, {1} and {2} are filled
                ' by the grid with the page number, page count and item count.
                If Session("DL") = "pt-BR" Then
                    Me.DataGrid.SettingsPager.Summary.Text = "Pagina {0} of {1} ({2} itens)"
                    Me.DataGrid.SettingsPager.NextPageButton.Text = "Prox >"
                    Me.DataGrid.SettingsPager.PrevPageButton.Text = "< Ant"
                    Me.DataGrid.SettingsText.GroupPanel = "Arraste um cabecalho aqui para agrupar por esta coluna"
                ElseIf Session("DL") = "es-ES" Then
                    Me.DataGrid.SettingsPager.Summary.Text = "Pagina {0} of {1} ({2} items)"
                    Me.DataGrid.SettingsPager.NextPageButton.Text = "Prox >"
                    Me.DataGrid.SettingsPager.PrevPageButton.Text = "< Ant"
                    Me.DataGrid.SettingsText.GroupPanel = "Arrastre un título de columna aquí para agrupar por esa columna"
                End If
            End If

        Catch ex As Exception
        End Try

        ' A grid binding failure is not shown on this page. The message goes into Session("Error")
        ' for info.aspx to display, and the user is redirected there.
        Try
            BindGrid()
        Catch ex As Exception
            Session("Error") = ex.Message.ToString
            Response.Redirect("~/info.aspx")
        End Try


    End Sub


    ''' <summary>
    ''' Fills all three server combos in a single pass over Table11, ordered by Table11_01, so the
    ''' same server list appears in every popup.
    ''' </summary>
    Protected Sub LoadCamServer()
        Try
            Dim DBConn As SqlConnection = New SqlConnection(ConfigurationSettings.AppSettings("ConnStr"))
            Dim DbCommand As SqlCommand
            Dim DbReader As SqlDataReader

            DBConn.Open()

            'load cam server
            Me.cboCamServer.Items.Clear()
            Me.cboCamServerVerint.Items.Clear()
            ' The "-- NULL --" entry sits at index 0 of the V server combo, and LoadVerintCamera
            ' treats index 0 as "no server chosen".
            Me.cboCamServerVerint.Items.Add("-- NULL --")

            ' The info column joins Table11_05 and Table11_06 with ';'. If either column is NULL,
            ' SQL Server's + gives NULL, and ToString on DBNull then yields "".
            DbCommand = New SqlCommand("Select Table11_01,Table11_05 + ';' + Table11_06 as info from Table11 Order By Table11_01", DBConn)
            DbReader = DbCommand.ExecuteReader()
            While DbReader.Read()
                Me.cboCamServer.Items.Add(DbReader("Table11_01").ToString)
                Me.cboCamServerVerint.Items.Add(DbReader("Table11_01").ToString)
                ' In the E combo the server id is the display text and the joined info string is
                ' the item value.
                Me.cboCamServerExacq.Items.Add(DbReader("Table11_01").ToString, DbReader("info").ToString)
            End While
            DbReader.Close()
            DBConn.Close()

        Catch ex As Exception
            ' Errors are written straight into the response, so the page still renders with
            ' whatever items were added before the failure.
            Response.Write(ex.Message.ToString())
        End Try
    End Sub


    ''' <summary>
    ''' Loads every Table16 row into a DataSet table named "Camera", and the grid binds to it.
    ''' SqlDataAdapter.Fill opens the connection itself and closes it again when it finds it closed.
    ''' </summary>
    Public Sub BindGrid()
        Dim objconn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))

        Dim dscmd As New SqlDataAdapter("select * from Table16", objconn)
        Dim ds As New DataSet()

        dscmd.Fill(ds, "Camera")
        Me.DataGrid.DataSource = ds
        Me.DataGrid.DataBind()
        objconn.Close()
    End Sub

    ''' <summary>
    ''' Edit behaviour depends on the CamServer app setting. "G", "A", "V" and "E" prefill an
    ''' in-page popup from the focused row; "D" redirects; any other value opens CameraEdit2.aspx
    ''' through client script.
    ''' </summary>
    Protected Sub BtnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEdit.Click

        Dim aURL As String
        Dim aScheme As String
        Dim aPort As String

        ' FocusedRowIndex is -1 when no grid row has focus. Without a selected row there is
        ' nothing to edit, so a localized message is shown instead.
        If VB.Val(Me.DataGrid.FocusedRowIndex) = -1 Then
            Me.lblError.Text = GetLocalResourceObject("String2").ToString
            Exit Sub
        End If


        If ConfigurationManager.AppSettings("CamServer") = "G" Then
            'AG no new page
            Session("CamAction") = "Edit"
            ' Table16_01 holds the server, Table16_02 the camera name and Table16_03 the camera
            ' id; the same three columns are used across this page.
            Me.cboCamServer.Text = Me.DataGrid.GetRowValues(Me.DataGrid.FocusedRowIndex, "Table16_01").ToString
            Me.txtCameraName.Text = Me.DataGrid.GetRowValues(Me.DataGrid.FocusedRowIndex, "Table16_02").ToString
            ' VB.Val reads the leading number from the text, so "7" gives 7 and non-numeric text
            ' gives 0.
            Me.txtCamID.Value = VB.Val(Me.DataGrid.GetRowValues(Me.DataGrid.FocusedRowIndex, "Table16_03").ToString)
            Me.lblMessage.Text = ""
            Me.PopupControlCamera.ShowOnPageLoad = True

        ElseIf ConfigurationManager.AppSettings("CamServer") = "A" Then
            Session("CamAction") = "Edit"
            Me.cboCamServer.Text = Me.DataGrid.GetRowValues(Me.DataGrid.FocusedRowIndex, "Table16_01").ToString
            Me.txtCameraName.Text = Me.DataGrid.GetRowValues(Me.DataGrid.FocusedRowIndex, "Table16_02").ToString
            Me.txtCamID.Value = VB.Val(Me.DataGrid.GetRowValues(Me.DataGrid.FocusedRowIndex, "Table16_03").ToString)
            Me.lblMessage.Text = ""
            Me.PopupControlCamera.ShowOnPageLoad = True

        ElseIf ConfigurationManager.AppSettings("CamServer") = "V" Then
            Session("CamAction") = "Edit"
            Me.cboCamServerVerint.Text = Me.DataGrid.GetRowValues(Me.DataGrid.FocusedRowIndex, "Table16_01").ToString()
            ' The server text is set first so LoadVerintCamera fetches that server's camera list.
            ' That call clears and refills cboCamVerint, so the stored camera can only be selected
            ' after it returns.
            Call LoadVerintCamera()

            Me.cboCamVerint.Text = Me.DataGrid.GetRowValues(Me.DataGrid.FocusedRowIndex, "Table16_02").ToString()
            ' The stored camera id is set as the combo value, matching the ResourceID values that
            ' LoadVerintCamera puts on its items.
            Me.cboCamVerint.Value = VB.Val(Me.DataGrid.GetRowValues(Me.DataGrid.FocusedRowIndex, "Table16_03").ToString)

            Me.Label6.Text = ""
            Me.PopupVerint.ShowOnPageLoad = True

        ElseIf ConfigurationManager.AppSettings("CamServer") = "E" Then
            Session("CamAction") = "Edit"
            Me.cboCamServerExacq.Text = Me.DataGrid.GetRowValues(Me.DataGrid.FocusedRowIndex, "Table16_01").ToString()

            ' E mode has no camera loader here. When the combo is empty, the stored row is added
            ' as its only item (name as text, numeric id as value) so the popup can show it.
            If Me.cboCamExacq.Items.Count <= 0 Then
                Me.cboCamExacq.Items.Add(Me.DataGrid.GetRowValues(Me.DataGrid.FocusedRowIndex, "Table16_02").ToString(), VB.Val(Me.DataGrid.GetRowValues(Me.DataGrid.FocusedRowIndex, "Table16_03").ToString))
            End If
            Me.cboCamExacq.Text = Me.DataGrid.GetRowValues(Me.DataGrid.FocusedRowIndex, "Table16_02").ToString
            Me.Label9.Text = ""
            Me.PopupExacq.ShowOnPageLoad = True

        Else

            ' Cache is shared by the whole application, while Session is per user. The row keys go
            ' into both stores so the edit pages can read them from either one.
            Cache("CamAction") = "Edit"
            Cache("aID") = Me.DataGrid.GetRowValues(Me.DataGrid.FocusedRowIndex, "Table16_01").ToString
            Cache("aID2") = Me.DataGrid.GetRowValues(Me.DataGrid.FocusedRowIndex, "Table16_02").ToString

            Session("CamAction") = "Edit"
            Session("aID") = Me.DataGrid.GetRowValues(Me.DataGrid.FocusedRowIndex, "Table16_01").ToString
            Session("aID2") = Me.DataGrid.GetRowValues(Me.DataGrid.FocusedRowIndex, "Table16_02").ToString

            ' The "D" mode uses its own edit page, found by the same relative redirect that
            ' BtnAdd_Click uses.
            If ConfigurationManager.AppSettings("CamServer") = "D" Then
                Response.Redirect("CameraDEdit.aspx")
                Exit Sub
            End If


            aScheme = "http://"
            aPort = Request.ServerVariables("SERVER_PORT")
            aPort = ":" & aPort
            aURL = aScheme + Request.ServerVariables("SERVER_NAME") + aPort + Request.ApplicationPath + "/Cam/CameraEdit2.aspx"
            ' The URL is passed to the client-side VBScript routine ViewHtml2. Registering under
            ' the key "AAA" emits the block only once per request.
            Page.RegisterClientScriptBlock("AAA", "<Script Language=""VBSCRIPT"">Call ViewHtml2( """ + aURL + """, false )</Script>")

        End If

    End Sub


    ''' <summary>
    ''' Session("CamAction") is set to "Add" before any branch. The save handlers read it on a later
    ''' postback to choose INSERT over UPDATE.
    ''' </summary>
    Protected Sub BtnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        Dim aURL As String
        Dim aScheme As String
        Dim aPort As String

        Session("CamAction") = "Add"
        Cache("CamAction") = "Add"

        If ConfigurationManager.AppSettings("CamServer") = "D" Then
            Response.Redirect("CameraDEdit.aspx")

        ElseIf ConfigurationManager.AppSettings("CamServer") = "M" Then
            Response.Redirect("CameraEdit.aspx")

        ElseIf ConfigurationManager.AppSettings("CamServer") = "G" Then
            ' G/A adds start with a blank name and camera id 1. The server combo keeps its current
            ' selection.
            Me.txtCameraName.Text = ""
            Me.txtCamID.Value = 1
            Me.lblMessage.Text = ""
            Me.PopupControlCamera.ShowOnPageLoad = True

        ElseIf ConfigurationManager.AppSettings("CamServer") = "A" Then
            Me.txtCameraName.Text = ""
            Me.txtCamID.Value = 1
            Me.lblMessage.Text = ""
            Me.PopupControlCamera.ShowOnPageLoad = True

        ElseIf ConfigurationManager.AppSettings("CamServer") = "V" Then
            ' V and E adds only clear the popup message; the combos keep whatever they held from
            ' earlier requests.
            Me.Label6.Text = ""
            Me.PopupVerint.ShowOnPageLoad = True

        ElseIf ConfigurationManager.AppSettings("CamServer") = "E" Then

            Me.Label9.Text = ""
            Me.PopupExacq.ShowOnPageLoad = True

        Else
            ' Modes other than D, M, G, A, V and E open CameraEdit2.aspx in the same way as the
            ' edit fallback.
            aScheme = "http://"
            aPort = Request.ServerVariables("SERVER_PORT")
            aPort = ":" & aPort
            aURL = aScheme + Request.ServerVariables("SERVER_NAME") + aPort + Request.ApplicationPath + "/Cam/CameraEdit2.aspx"
            Page.RegisterClientScriptBlock("AAA", "<Script Language=""VBSCRIPT"">Call ViewHtml2( """ + aURL + """, false )</Script>")

        End If
    End Sub

    ''' <summary>
    ''' Only asks for confirmation. The delete itself happens in ASPxButton1_Click, which checks the
    ''' focused row again because it runs on a separate postback.
    ''' </summary>
    Protected Sub BtnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDelete.Click
        If VB.Val(Me.DataGrid.FocusedRowIndex) = -1 Then
            Me.lblError.Text = GetLocalResourceObject("String1").ToString
            Exit Sub
        End If

        Me.Popup.ShowOnPageLoad = True
    End Sub

    ''' <summary>
    ''' Handles the confirmed delete. It closes the popup, records an audit entry and deletes the
    ''' focused row's rows from Table16, then reloads the page.
    ''' </summary>
    Protected Sub ASPxButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ASPxButton1.Click

        Dim objconn As SqlConnection
        Dim objCmd As SqlCommand
        Dim aSQL As String
        Dim aID As String
        Dim aID2 As String

        'grab the info before the connection


        Me.Popup.ShowOnPageLoad = False
        If VB.Val(Me.DataGrid.FocusedRowIndex) = -1 Then
            Me.lblError.Text = GetLocalResourceObject("String1").ToString
            Exit Sub
        End If
        ' The audit entry is written before the delete and names the camera from Table16_02.
        ' Session("Username") must hold a value, because ToString on a missing entry throws.
        Dim obj As New Utility
        obj.AuditTrial(Request.UserHostName.ToString(), Session("Username").ToString(), "Camera", "Camera Management", "Delete Camera " + Me.DataGrid.GetRowValues(Me.DataGrid.FocusedRowIndex, "Table16_02").ToString)
        obj = Nothing

        aID = Me.DataGrid.GetRowValues(Me.DataGrid.FocusedRowIndex, "Table16_01").ToString
        aID2 = Me.DataGrid.GetRowValues(Me.DataGrid.FocusedRowIndex, "Table16_02").ToString

        ' Clearing CamAction means a save posted after a delete matches neither the "Add" nor the
        ' "Edit" branch.
        Session("CamAction") = ""


        objconn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        objconn.Open()

        ' The delete matches on server and name, so every row sharing both values is removed. For
        ' example, (S1, "Door", 3) and (S1, "Door", 4) would both go.
        aSQL = "Delete From table16 Where Table16_01=@ID AND Table16_02=@ID2"
        objCmd = New SqlCommand(aSQL, objconn)
        objCmd.Parameters.AddWithValue("@ID", aID)
        objCmd.Parameters.AddWithValue("@ID2", aID2)
        Try
            objCmd.ExecuteNonQuery()
        Finally
            objconn.Close()
        End Try

        ' Redirecting gives a fresh GET, so IsPostBack is false, the combos reload and the grid
        ' shows the table without the deleted rows.
        Response.Redirect("CameraView.aspx")


    End Sub

    ''' <summary>
    ''' The "No" column shows a 1-based running number taken from the visible row index, so visible
    ''' index 0 displays "1".
    ''' </summary>
    Protected Sub DataGrid_CustomColumnDisplayText(ByVal Sender As Object, ByVal e As DevExpress.Web.ASPxGridView.ASPxGridViewColumnDisplayTextEventArgs) Handles DataGrid.CustomColumnDisplayText
        If e.Column.FieldName = "No" Then
            Try
                e.DisplayText = CStr((e.VisibleRowIndex + 1))
            Catch ex As Exception
            End Try
            Return
        End If
    End Sub

    ''' <summary>
    ''' A redirect rather than a direct BindGrid call makes the first-load path in Page_Load run
    ''' again, which also reloads the server combos.
    ''' </summary>
    Protected Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Response.Redirect("CameraView.aspx")
    End Sub


    ''' <summary>
    ''' Saves the G/A popup in three steps: required fields, then a duplicate check, then an INSERT
    ''' or UPDATE chosen by Session("CamAction"). The first failure sets lblMessage and moves focus
    ''' to the offending control.
    ''' </summary>
    Protected Sub ASPxButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ASPxButton3.Click
        Dim strSQL As String
        Dim objCmd As SqlCommand
        Dim objConn As SqlConnection

        'check
        If Me.cboCamServer.Text = "" Then
            Me.lblMessage.Text = "Please select the Cam Server !"
            Call SetFocus(cboCamServer)
            Exit Sub
        End If

        If Me.txtCameraName.Text = "" Then
            Me.lblMessage.Text = "Please enter the Camera Name !"
            Call SetFocus(txtCameraName)
            Exit Sub
        End If


        ' When editing, the duplicate check runs only if the server or camera id changed from the
        ' focused row. A name-only edit skips it.
        If Session("CamAction") = "Edit" Then
            'check index
            If Me.cboCamServer.Text <> Me.DataGrid.GetRowValues(Me.DataGrid.FocusedRowIndex, "Table16_01").ToString Or Me.txtCamID.Value <> VB.Val(Me.DataGrid.GetRowValues(Me.DataGrid.FocusedRowIndex, "Table16_03").ToString) Then
                If CheckCamServer() = True Then
                    lblMessage.Text = "This camera already exist in current camera list !"
                    Call SetFocus(cboCamServer)
                    Exit Sub
                End If
            End If

        Else
            ' For a new camera the check always runs. CheckCamServer reports a duplicate only when
            ' server, name and id all match an existing row.
            If CheckCamServer() = True Then
                lblMessage.Text = "This camera already exist in current camera list !"
                Call SetFocus(cboCamServer)
                Exit Sub
            End If

        End If


        If Session("CamAction") = "Add" Then
            strSQL = "INSERT INTO Table16(Table16_01,Table16_02,Table16_03)"
            strSQL = strSQL & "VALUES (@Server,"
            strSQL = strSQL & "@Name,"
            strSQL = strSQL & "@CamID)"

        ElseIf Session("CamAction") = "Edit" Then
            strSQL = "UPDATE Table16 set "
            strSQL = strSQL & "Table16_01 = @Server,"
            strSQL = strSQL & "Table16_02 = @Name,"
            strSQL = strSQL & "Table16_03 = @CamID"

            ' The UPDATE finds the old row by its original server and camera id from the focused
            ' grid row, not by name. Every row with that pair is rewritten.
            strSQL = strSQL & " WHere Table16_01=@OldServer AND Table16_03=@OldCamID"

        End If


        objConn = New SqlConnection(ConfigurationSettings.AppSettings("ConnStr"))
        objConn.Open()

        objCmd = New SqlCommand(strSQL, objConn)
        objCmd.Parameters.AddWithValue("@Server", Me.cboCamServer.Text)
        ' Apostrophes are removed from the stored name, so "Bob's Cam" is saved as "Bobs Cam".
        objCmd.Parameters.AddWithValue("@Name", Me.txtCameraName.Text.Replace("'", ""))
        ' The spin value is stored as text, so 3 is written as "3".
        objCmd.Parameters.AddWithValue("@CamID", Convert.ToString(Me.txtCamID.Value))
        If Session("CamAction") = "Edit" Then
            objCmd.Parameters.AddWithValue("@OldServer", Me.DataGrid.GetRowValues(Me.DataGrid.FocusedRowIndex, "Table16_01").ToString)
            ' The old camera id is passed through VB.Val and then CStr, so the parameter is the
            ' numeric form of the stored text.
            objCmd.Parameters.AddWithValue("@OldCamID", CStr(VB.Val(Me.DataGrid.GetRowValues(Me.DataGrid.FocusedRowIndex, "Table16_03").ToString)))
        End If
        Try
            objCmd.ExecuteNonQuery()
        Finally
            objConn.Close()
        End Try

        ' The popup is hidden before the redirect, which then reloads the grid with the saved row.
        Me.PopupControlCamera.ShowOnPageLoad = False

        'Reload the datagrid
        Response.Redirect("CameraView.aspx")

    End Sub

    ''' <summary>
    ''' Returns True when at least one Table16 row matches the G/A popup's server, name and camera
    ''' id exactly; only the first row is read.
    ''' </summary>
    Public Function CheckCamServer() As Boolean
        Dim strName = ""
        Dim DBConn As SqlConnection
        Dim DbCommand As SqlCommand
        Dim DbReader As SqlDataReader
        Dim aFound As Boolean

        aFound = False

        DBConn = New SqlConnection(ConfigurationSettings.AppSettings("ConnStr"))
        DBConn.Open()

        'load cam server
        DbCommand = New SqlCommand("Select * from Table16 Where Table16_01=@Server AND Table16_02=@Name AND Table16_03=@CamID", DBConn)
        DbCommand.Parameters.AddWithValue("@Server", Me.cboCamServer.Text)
        DbCommand.Parameters.AddWithValue("@Name", Me.txtCameraName.Text)
        DbCommand.Parameters.AddWithValue("@CamID", Convert.ToString(Me.txtCamID.Value))
        DbReader = DbCommand.ExecuteReader()
        If DbReader.Read() Then
            aFound = True
        End If
        DbReader.Close()
        DBConn.Close()
        DBConn.Dispose()
        Return aFound
    End Function

    ''' <summary>
    ''' Picking another server in the V popup reloads its camera list at once.
    ''' </summary>
    Protected Sub cboCamServerVerint_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCamServerVerint.SelectedIndexChanged
        Call LoadVerintCamera()

    End Sub

    ''' <summary>
    ''' Reads the selected server's connection details from Table11, logs in through NextivaSite and
    ''' fills cboCamVerint with that server's cameras. Failures are reported in Label6 and never
    ''' thrown.
    ''' </summary>
    Public Sub LoadVerintCamera()
        Try

            Dim DBConn As SqlConnection
            Dim DbCommand As SqlCommand
            Dim DbReader As SqlDataReader
            Dim aID As String
            Dim aPass As String
            Dim aURL As String

            ' Index 0 is the "-- NULL --" placeholder added by LoadCamServer. Choosing it empties
            ' the camera list and skips the database and the server.
            If Me.cboCamServerVerint.SelectedIndex = 0 Then
                Me.cboCamVerint.Items.Clear()
                Me.cboCamVerint.Text = "-- NULL --"
                Exit Sub
            End If


            'get the info
            DBConn = New SqlConnection(ConfigurationSettings.AppSettings("ConnStr"))
            DBConn.Open()

            DbCommand = New SqlCommand("Select Table11_01 , 'tcp://' + Table11_02 + ':' + Table11_04 as aURL, Table11_05 as aID, Table11_06 as aPass from Table11 Where Table11_01=@Server", DBConn)
            DbCommand.Parameters.AddWithValue("@Server", Me.cboCamServerVerint.Text)
            DbReader = DbCommand.ExecuteReader()
            If DbReader.Read() Then
                aURL = DbReader("aURL").ToString()
                aID = DbReader("aID").ToString()
                aPass = DbReader("aPass").ToString()
            End If
            DBConn.Close()
            DBConn.Dispose()

            'load camera list
            If aURL = "" Then
                Exit Sub
            End If


            Dim m_site As NextivaSite
            m_site = New NextivaSite()
            ' Initialize must come before Login, and the credentials are the ones read from
            ' Table11 for this server.
            m_site.Initialize(aURL)

            'Login and get cameras
            If (m_site.Login(aID, aPass)) Then

                If (m_site IsNot Nothing) Then
                    Me.cboCamVerint.Items.Clear()
                    ' Get the Camera Manager
                    Dim m_cameraManager As ICameraManager = TryCast(m_site.GetObject("730FFF56-0FD7-4AA1-BAC4-32C58E599DDE"), ICameraManager)
                    For Each m_camera As ICamera In m_cameraManager.GetAllCameras
                        ' Each camera's name becomes the item text and its ResourceID the item
                        ' value. The save and check handlers store that value as Table16_03.
                        cboCamVerint.Items.Add(m_camera.Name, m_camera.ResourceID)
                    Next
                    If Me.cboCamVerint.Items.Count > 0 Then
                        ' The first camera is preselected so Save has a value even if the user
                        ' does not pick one.
                        Me.cboCamVerint.SelectedIndex = 0
                    End If

                End If

                ' Logout runs only after a successful login; the failed-login branch never reaches
                ' it.
                m_site.Logout()

            Else
                Me.Label6.Text = "Fail to connect to Verint server"
                Me.cboCamVerint.Items.Clear()
                Me.cboCamVerint.Text = "-- NULL --"

            End If


        Catch ex As Exception
            ' Any exception, including a connection failure while logging in, ends up as its
            ' message in Label6.
            Me.Label6.Text = ex.Message.ToString
        End Try
    End Sub


    ''' <summary>
    ''' Saves the V popup in the same steps as ASPxButton3_Click. The camera name comes from the
    ''' combo text and the id from the selected item's value. Missing selections are reported in
    ''' lblMessage and duplicates in Label6.
    ''' </summary>
    Protected Sub btnSaveVerintCam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveVerintCam.Click
        Dim strSQL As String
        Dim objCmd As SqlCommand
        Dim objConn As SqlConnection

        'check

        Me.Label6.Text = ""
        If Me.cboCamServerVerint.Text = "" Then
            Me.lblMessage.Text = "Please select the Cam Server !"
            Call SetFocus(cboCamServerVerint)
            Exit Sub
        End If

        If Me.cboCamVerint.Text = "" Then
            Me.lblMessage.Text = "Please select the Camera available !"
            Call SetFocus(Me.cboCamVerint)
            Exit Sub
        End If


        If Session("CamAction") = "Edit" Then
            'check index
            If Me.cboCamServerVerint.Text <> Me.DataGrid.GetRowValues(Me.DataGrid.FocusedRowIndex, "Table16_01").ToString Or Me.cboCamVerint.Value <> VB.Val(Me.DataGrid.GetRowValues(Me.DataGrid.FocusedRowIndex, "Table16_03").ToString) Then
                If CheckCamServerVerint() = True Then
                    Me.Label6.Text = "This camera already exist in current camera list !"
                    Call SetFocus(cboCamServerVerint)
                    Exit Sub
                End If
            End If

        Else
            If CheckCamServerVerint() = True Then
                Me.Label6.Text = "This camera already exist in current camera list !"
                Call SetFocus(cboCamServerVerint)
                Exit Sub
            End If

        End If


        If Session("CamAction") = "Add" Then
            strSQL = "INSERT INTO Table16(Table16_01,Table16_02,Table16_03)"
            strSQL = strSQL & "VALUES (@Server,"
            strSQL = strSQL & "@Name,"
            strSQL = strSQL & "@CamID)"

        ElseIf Session("CamAction") = "Edit" Then
            strSQL = "UPDATE Table16 set "
            strSQL = strSQL & "Table16_01 = @Server,"
            strSQL = strSQL & "Table16_02 = @Name,"
            strSQL = strSQL & "Table16_03 = @CamID"

            ' The UPDATE is keyed by the focused row's original server and camera id, the same as
            ' the G/A save.
            strSQL = strSQL & " WHere Table16_01=@OldServer AND Table16_03=@OldCamID"

        End If


        objConn = New SqlConnection(ConfigurationSettings.AppSettings("ConnStr"))
        objConn.Open()

        objCmd = New SqlCommand(strSQL, objConn)
        objCmd.Parameters.AddWithValue("@Server", Me.cboCamServerVerint.Text)
        objCmd.Parameters.AddWithValue("@Name", Me.cboCamVerint.Text.Replace("'", ""))
        ' The selected camera's ResourceID, as text, becomes Table16_03.
        objCmd.Parameters.AddWithValue("@CamID", Convert.ToString(Me.cboCamVerint.Value))
        If Session("CamAction") = "Edit" Then
            objCmd.Parameters.AddWithValue("@OldServer", Me.DataGrid.GetRowValues(Me.DataGrid.FocusedRowIndex, "Table16_01").ToString)
            objCmd.Parameters.AddWithValue("@OldCamID", CStr(VB.Val(Me.DataGrid.GetRowValues(Me.DataGrid.FocusedRowIndex, "Table16_03").ToString)))
        End If
        Try
            objCmd.ExecuteNonQuery()
        Finally
            objConn.Close()
        End Try

        Me.PopupVerint.ShowOnPageLoad = False

        'Reload the datagrid
        Response.Redirect("CameraView.aspx")

    End Sub

    ''' <summary>
    ''' Returns True when a Table16 row matches the V popup's server, camera name and camera value
    ''' exactly.
    ''' </summary>
    Public Function CheckCamServerVerint() As Boolean
        Dim strName = ""
        Dim DBConn As SqlConnection
        Dim DbCommand As SqlCommand
        Dim DbReader As SqlDataReader
        Dim aFound As Boolean

        aFound = False

        DBConn = New SqlConnection(ConfigurationSettings.AppSettings("ConnStr"))
        DBConn.Open()

        'load cam server
        DbCommand = New SqlCommand("Select * from Table16 Where Table16_01=@Server AND Table16_02=@Name AND Table16_03=@CamID", DBConn)
        DbCommand.Parameters.AddWithValue("@Server", Me.cboCamServerVerint.Text)
        DbCommand.Parameters.AddWithValue("@Name", Me.cboCamVerint.Text)
        DbCommand.Parameters.AddWithValue("@CamID", Convert.ToString(Me.cboCamVerint.Value))
        DbReader = DbCommand.ExecuteReader()
        If DbReader.Read() Then
            aFound = True
        End If
        DbReader.Close()
        DBConn.Close()
        DBConn.Dispose()
        Return aFound
    End Function

    ''' <summary>
    ''' Returns True when a Table16 row matches the E popup's server, camera name and camera value
    ''' exactly.
    ''' </summary>
    Public Function CheckCamServerExacq() As Boolean
        Dim strName = ""
        Dim DBConn As SqlConnection
        Dim DbCommand As SqlCommand
        Dim DbReader As SqlDataReader
        Dim aFound As Boolean

        aFound = False

        DBConn = New SqlConnection(ConfigurationSettings.AppSettings("ConnStr"))
        DBConn.Open()

        'load cam server
        DbCommand = New SqlCommand("Select * from Table16 Where Table16_01=@Server AND Table16_02=@Name AND Table16_03=@CamID", DBConn)
        DbCommand.Parameters.AddWithValue("@Server", Me.cboCamServerExacq.Text)
        DbCommand.Parameters.AddWithValue("@Name", Me.cboCamExacq.Text)
        DbCommand.Parameters.AddWithValue("@CamID", Convert.ToString(Me.cboCamExacq.Value))
        DbReader = DbCommand.ExecuteReader()
        If DbReader.Read() Then
            aFound = True
        End If
        DbReader.Close()
        DBConn.Close()
        DBConn.Dispose()
        Return aFound
    End Function


    ''' <summary>
    ''' Saves the E popup in the same steps as the other save handlers, with every validation and
    ''' duplicate message shown in Label9.
    ''' </summary>
    Protected Sub btnSaveExac_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveExac.Click
        Dim strSQL As String
        Dim objCmd As SqlCommand
        Dim objConn As SqlConnection

        'check

        Me.Label9.Text = ""
        If Me.cboCamServerExacq.Text = "" Then
            Me.Label9.Text = "Please select the Cam Server !"
            Call SetFocus(cboCamServerExacq)
            Exit Sub
        End If

        If Me.cboCamExacq.Text = "" Then
            Me.Label9.Text = "Please select the Camera available !"
            Call SetFocus(cboCamExacq)
            Exit Sub
        End If


        If Session("CamAction") = "Edit" Then
            'check index
            If Me.cboCamServerExacq.Text <> Me.DataGrid.GetRowValues(Me.DataGrid.FocusedRowIndex, "Table16_01").ToString Or Me.cboCamExacq.Value <> VB.Val(Me.DataGrid.GetRowValues(Me.DataGrid.FocusedRowIndex, "Table16_03").ToString) Then
                If CheckCamServerExacq() = True Then
                    Me.Label9.Text = "This camera already exist in current camera list !"
                    Call SetFocus(cboCamServerExacq)
                    Exit Sub
                End If
            End If

        Else
            If CheckCamServerExacq() = True Then
                Me.Label9.Text = "This camera already exist in current camera list !"
                Call SetFocus(cboCamServerExacq)
                Exit Sub
            End If

        End If


        If Session("CamAction") = "Add" Then
            strSQL = "INSERT INTO Table16(Table16_01,Table16_02,Table16_03)"
            strSQL = strSQL & "VALUES (@Server,"
            strSQL = strSQL & "@Name,"
            strSQL = strSQL & "@CamID)"

        ElseIf Session("CamAction") = "Edit" Then
            strSQL = "UPDATE Table16 set "
            strSQL = strSQL & "Table16_01 = @Server,"
            strSQL = strSQL & "Table16_02 = @Name,"
            strSQL = strSQL & "Table16_03 = @CamID"

            ' The UPDATE finds the old row by its original server and camera id from the focused
            ' grid row.
            strSQL = strSQL & " WHere Table16_01=@OldServer AND Table16_03=@OldCamID"

        End If


        objConn = New SqlConnection(ConfigurationSettings.AppSettings("ConnStr"))
        objConn.Open()

        objCmd = New SqlCommand(strSQL, objConn)
        objCmd.Parameters.AddWithValue("@Server", Me.cboCamServerExacq.Text)
        objCmd.Parameters.AddWithValue("@Name", Me.cboCamExacq.Text.Replace("'", ""))
        ' Table16_03 receives the selected item's value as text. For an edited row this is the
        ' numeric id BtnEdit_Click placed on the single item it added.
        objCmd.Parameters.AddWithValue("@CamID", Convert.ToString(Me.cboCamExacq.Value))
        If Session("CamAction") = "Edit" Then
            objCmd.Parameters.AddWithValue("@OldServer", Me.DataGrid.GetRowValues(Me.DataGrid.FocusedRowIndex, "Table16_01").ToString)
            objCmd.Parameters.AddWithValue("@OldCamID", CStr(VB.Val(Me.DataGrid.GetRowValues(Me.DataGrid.FocusedRowIndex, "Table16_03").ToString)))
        End If
        Try
            objCmd.ExecuteNonQuery()
        Finally
            objConn.Close()
        End Try

        Me.PopupVerint.ShowOnPageLoad = False

        'Reload the datagrid
        Response.Redirect("CameraView.aspx")

    End Sub
End Class
