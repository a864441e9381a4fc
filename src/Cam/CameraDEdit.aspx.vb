Imports System.Data.SqlClient
Imports System.Configuration

Partial Class CameraDEdit
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Runs before controls load, so the language in Session("DL") sets resource lookup and
    ''' formatting for the whole request. A missing session value is Nothing, which VB compares
    ''' equal to "", so it falls back to en-US.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim strUICult As String
        If Not (Session("DL") = "") Then
            strUICult = Session("DL").ToString
        Else
            strUICult = "en-US"
        End If

        UICulture = strUICult
        Culture = strUICult
        ' CreateSpecificCulture turns a neutral name such as "en" into a specific culture, which
        ' formatting on CurrentCulture needs; the UI culture takes the name as it is.
        Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(strUICult)
        Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(strUICult)

        MyBase.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Only on first load: the server list is filled, then Session("CamAction"), set by the calling
    ''' page, decides the mode. Any value other than Edit or Add sends the user to the default page.
    ''' On postback the list and its selection come back from view state.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        If Not Page.IsPostBack Then
            ' Must run before ShowData so that setting cboCamServer.Text can select an item that
            ' is already in the list.
            LoadCamServer()
            Select Case Session("CamAction")
                Case "Edit"
                    ShowData()
                ' Add leaves the form blank for a new camera.
                Case "Add"

                Case Else
                    Response.Redirect("~/Default.aspx")
            End Select

        End If

    End Sub
    ''' <summary>
    ''' Fills the form from the one Table16 row keyed by Session("aID") (server) and Session("aID2")
    ''' (camera name). If no row matches, both fields stay empty.
    ''' </summary>
    Protected Sub ShowData()
        Dim cn As SqlConnection
        Dim cmd As SqlCommand
        Dim dr As SqlDataReader


        cn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        cn.Open()
        cmd = New SqlCommand("Select * from Table16 WHere Table16_01=@aID AND Table16_02=@aID2", cn)
        cmd.Parameters.AddWithValue("@aID", Convert.ToString(Session("aID")))
        cmd.Parameters.AddWithValue("@aID2", Convert.ToString(Session("aID2")))
        dr = cmd.ExecuteReader
        If dr.Read Then
            ' Table16_01 holds a server name that should match one of the Table11_01 items loaded
            ' by LoadCamServer.
            cboCamServer.Text = dr("Table16_01").ToString
            txtCameraName.Text = dr("Table16_02").ToString

        End If
        dr.Close()

        cn.Close()

    End Sub
    ''' <summary>
    ''' Rebuilds the drop-down from every Table11 row, ordered by Table11_01, and uses that column
    ''' as both text and value. The Finally block closes the connection even if the query throws.
    ''' </summary>
    Protected Sub LoadCamServer()
        Dim cn As SqlConnection = Nothing
        Dim cmd As SqlCommand
        Dim dr As SqlDataReader


        Try

            cn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            cn.Open()
            cboCamServer.Items.Clear()
            cmd = New SqlCommand("Select * from Table11 Order By Table11_01", cn)
            dr = cmd.ExecuteReader
            Do While dr.Read
                cboCamServer.Items.Add(dr("Table11_01").ToString, dr("Table11_01").ToString)
            Loop
            dr.Close()

            cn.Close()

        Finally
            If cn IsNot Nothing Then cn.Close()
        End Try
    End Sub

    Protected Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Response.Redirect("CameraView.aspx")

    End Sub

    ''' <summary>
    ''' Saves the form. In Edit mode the UPDATE finds the row by the original key values kept in
    ''' Session, so both key columns can be changed. Any other mode inserts a new row.
    ''' </summary>
    Protected Sub BtnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnEdit.Click
        Dim cn As SqlConnection
        Dim cmd As SqlCommand
        Dim sSQL As String

        ' A server must be chosen, but an empty camera name is accepted.
        If cboCamServer.Text = "" Then
            lblMessage.Text = "Please select the Cam Server !"
            SetFocus(cboCamServer)
            Exit Sub
        End If

        If Session("CamAction") = "Edit" Then

            sSQL = "UPDATE Table16 set "
            sSQL = sSQL & "Table16_01 = @CamServer,"
            sSQL = sSQL & "Table16_02 = @CameraName"
            sSQL = sSQL & " WHere Table16_01=@aID AND Table16_02=@aID2"
        Else
            sSQL = "INSERT INTO Table16(Table16_01,Table16_02)"
            sSQL = sSQL & "VALUES (@CamServer,"
            sSQL = sSQL & "@CameraName)"
        End If

        cn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Try
            cn.Open()

            cmd = New SqlCommand(sSQL, cn)
            cmd.Parameters.AddWithValue("@CamServer", cboCamServer.Text)
            cmd.Parameters.AddWithValue("@CameraName", If(txtCameraName.Text, ""))
            ' Both key parameters are added for either statement; the INSERT text does not
            ' reference them.
            cmd.Parameters.AddWithValue("@aID", Convert.ToString(Session("aID")))
            cmd.Parameters.AddWithValue("@aID2", Convert.ToString(Session("aID2")))
            cmd.ExecuteNonQuery()
        Finally
            cn.Close()
        End Try
        ' Clearing the mode and keys means a later direct visit falls into Case Else and is
        ' redirected, rather than reusing the old row.
        Session("CamAction") = ""
        Session("aID") = ""
        Session("aID2") = ""
        Response.Redirect("CameraView.aspx")
    End Sub

    Public Function CheckCam(ByVal camserver As String, ByVal camName As String) As Boolean

    End Function
End Class
