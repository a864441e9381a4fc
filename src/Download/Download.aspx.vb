' Lists controllers from the Controller table, filtered by the download type that arrives in the
' DA request parameter, so the user can choose which ones go on to DownloadStatus.aspx.
' InitializeCulture reads the language from Session("DL") before the page loads, and Page_Load
' then localizes the grid text. Page_Load stores DA in session, and BindGrid uses it to pick the
' query. On Edit, each selected TagName becomes a row in a DController table, with its IP and
' DOORID looked up one tag at a time. That table goes into session and the browser is redirected,
' while a callback panel selects or clears every grid row.
Imports System.Data.SqlClient
Imports System.Configuration

Imports System
Imports System.Data
Imports System.Text

Imports DevExpress
Imports DevExpress.Web
Imports DevExpress.Web.ASPxClasses
Imports DevExpress.Web.ASPxEditors
Imports DevExpress.Web.ASPxCallbackPanel
Imports DevExpress.Web.ASPxRoundPanel
Imports DevExpress.Web.ASPxGridView


Partial Class Download
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Runs before Page_Load, so the thread culture is set before any localized resource is read. A
    ''' missing or empty Session("DL") falls back to en-US, because VB compares Nothing as equal to
    ''' "".
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim selectedLanguage As String
        If Session("DL") <> "" Then
            selectedLanguage = Session("DL").ToString
        Else
            selectedLanguage = "en-US"
        End If
        UICulture = selectedLanguage
        Culture = selectedLanguage
        ' CreateSpecificCulture turns a neutral name such as "pt" into a specific culture for
        ' number and date formatting. The UI culture accepts the name as given.
        System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(selectedLanguage)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(selectedLanguage)
        MyBase.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Pager and empty-grid texts are set only on the first request, not on postbacks. The grid
        ' fills {0}, {1} and {2} in the summary itself.
        If Not Page.IsPostBack Then
            If Session("DL") = "pt-BR" Then   'PORTUGUES
                DataGrid.SettingsPager.Summary.Text = "Pagina {0} de {1} ({2} porta)"
                DataGrid.SettingsPager.NextPageButton.Text = "Prox >"
                DataGrid.SettingsPager.PrevPageButton.Text = "< Ant"

                DataGrid.SettingsText.GroupPanel = "Arraste um cabecalho aqui para agrupar por esta coluna"
                DataGrid.SettingsText.EmptyDataRow = "Nenhum dado a ser exibido"
            Else   ' ENGLISH
                DataGrid.SettingsPager.Summary.Text = "Page {0} of {1} ({2} controller)"
            End If
        End If

        ' DA is needed on every request, postbacks included. Request.Params also searches form
        ' fields and cookies. Without DA the user is sent back to Main.aspx.
        If Request.Params("DA") IsNot Nothing Then
            Session("DA") = Request.Params("DA").ToString
        Else
            Response.Redirect("~/Main.aspx")
        End If

        ' Rebinding on every request gives the grid its rows before the Edit click reads the
        ' selection or a callback changes it.
        BindGrid()
    End Sub

    Sub BindGrid()
        Dim conn As SqlConnection = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim Cmd As String

        ' For example, DA=LiftAccess lists only controllers whose LiftMode is '1', and an
        ' unrecognized code lists every controller.
        Select Case Session("DA")
            Case "AOAP", "AOAA", "AODA", "AOAO", "AODO", "AlarmHoliday", "IOAO", "IODO"
                Cmd = "select * from Controller Where AlarmMode='1'"
            Case "DLAC", "LiftAccess"
                Cmd = "select * from Controller Where LiftMode='1'"
            Case "DLCD"
                Cmd = "select * from Controller Where Controller_08='1'"
            Case "IOOutputTriggerGroup", "IOOutputType", "IOInputConfig", "IOOutputConfig"
                Cmd = "select * from Controller Where AlarmMode='1' OR Controller_15='1'"
            Case Else
                Cmd = "select * from Controller"
        End Select

        Dim Adapter As SqlDataAdapter = New SqlDataAdapter(Cmd, conn)
        Dim DS As New DataSet
        Adapter.Fill(DS, "Controller")
        ' Stores the number of listed controllers for other pages to read.
        Session("ControllerAvailable") = DS.Tables("Controller").Rows.Count
        DataGrid.DataSource = DS
        DataGrid.DataBind()
    End Sub

    Protected Sub ASPxCallbackPanel1_Callback(ByVal source As Object, ByVal e As DevExpress.Web.ASPxClasses.CallbackEventArgsBase) Handles ASPxCallbackPanel1.Callback
        ' The checkbox state posted with the callback decides whether every row is selected or
        ' every row is cleared.
        If ASPxCheckBox1.Checked Then
            DataGrid.Selection.SelectAll()
        Else
            DataGrid.Selection.UnselectAll()
        End If
    End Sub

    Protected Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Response.Redirect("~/Main.aspx")
    End Sub

    Protected Sub BtnEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnEdit.Click
        Dim SelectedItemList As List(Of Object)
        Dim dTable As DataTable = New DataTable("DController")
        dTable.Columns.Add("TagName", Type.GetType("System.String"))
        dTable.Columns.Add("IP", Type.GetType("System.String"))
        dTable.Columns.Add("DOORID", Type.GetType("System.String"))

        Dim Tag As StringBuilder
        ' The field values come back in selection order, one per selected row.
        If DataGrid.Selection.Count > 0 Then
            SelectedItemList = DataGrid.GetSelectedFieldValues("TagName")

            Tag = New StringBuilder(SelectedItemList(0).ToString)
            If SelectedItemList.Count > 0 Then
                Dim NewRow As DataRow
                Dim Idx As Integer

                ' Each selected tag adds one row and costs two extra queries. For example, three
                ' selected controllers give three rows and six queries.
                For Idx = 0 To SelectedItemList.Count - 1
                    NewRow = dTable.NewRow()
                    NewRow("TagName") = SelectedItemList(Idx).ToString
                    NewRow("IP") = GetIP(SelectedItemList(Idx).ToString)
                    NewRow("DOORID") = GetDOORID(SelectedItemList(Idx).ToString)
                    dTable.Rows.Add(NewRow)
                Next
            End If
            ' DownloadStatus.aspx picks up the table from session after the redirect.
            Session("DController") = dTable
            Response.Redirect("DownloadStatus.aspx")
        Else
            ' With nothing selected, the page writes an alert with the localized String1 message
            ' into the response and stays where it is.
            Dim msg As String = ""
            msg = "<script>"
            msg += "alert('" + Me.GetLocalResourceObject("String1").ToString + "');"
            msg += "<" & "/script>"
            Response.Write(msg)
        End If
    End Sub

    ''' <summary>
    ''' Returns Controller_01 from the first row whose TagName matches, or "" when no row matches. A
    ''' Nothing tag is sent as "".
    ''' </summary>
    Protected Function GetIP(ByVal TagName As String) As String
        Dim conn As SqlConnection = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim myCMD As SqlCommand

        conn.Open()

        Dim IP As String = ""
        myCMD = New SqlCommand("select Controller_01 from Controller Where TagName=@TagName", conn)
        myCMD.Parameters.AddWithValue("@TagName", If(TagName, ""))
        Dim myReader As SqlDataReader
        myReader = myCMD.ExecuteReader()
        If (myReader.Read) Then
            IP = myReader("Controller_01").ToString
        End If
        myReader.Close()
        conn.Close()

        GetIP = IP
    End Function

    ''' <summary>
    ''' Works like GetIP but returns Controller_02, again taking only the first matching row.
    ''' </summary>
    Protected Function GetDOORID(ByVal TagName As String) As String
        Dim conn As SqlConnection = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim myCMD As SqlCommand

        conn.Open()

        Dim DOORID As String = ""
        myCMD = New SqlCommand("select Controller_02 from Controller Where TagName=@TagName", conn)
        myCMD.Parameters.AddWithValue("@TagName", If(TagName, ""))
        Dim myReader As SqlDataReader
        myReader = myCMD.ExecuteReader()
        If (myReader.Read) Then
            DOORID = myReader("Controller_02").ToString
        End If
        myReader.Close()
        conn.Close()

        GetDOORID = DOORID
    End Function

End Class
