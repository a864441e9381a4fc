' Lets a user pick controllers and, in the card-upload modes, a card-number range, then passes
' that selection to UploadStatus.aspx through session state. Page_Load needs a DA request
' parameter, stores it in session and rebinds the controller grid on each request. On first load
' it also fills the card grid from CardDB or VisitorDetails and caches that DataSet in session, so
' postbacks can rebind it without querying. BtnEdit_Click turns the selected controller TagNames
' into a DataTable, looking up each controller's IP and door value, and saves it with the card
' range before redirecting.
Imports System.Data.SqlClient
Imports System.Web

Imports System.Text
Imports System.Collections.Generic

Imports NetMinono
Imports NetMinono.Classes

Imports DevExpress.Web.ASPxTabControl
Imports System.Configuration

Partial Public Class Upload
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Takes the culture from session DL and falls back to en-US when it is empty; a missing
    ''' session value also compares equal to "" in VB, so it falls back too.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim CultureLang As String
        If (Not (Session("DL") = "")) Then
            CultureLang = Session("DL").ToString()
        Else
            CultureLang = "en-US"
        End If
        UICulture = CultureLang
        Culture = CultureLang
        ' CreateSpecificCulture turns a neutral name such as "fr" into a specific culture for
        ' number and date formatting, while the UI culture keeps the name as given for resource
        ' lookup.
        System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(CultureLang)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(CultureLang)
        MyBase.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' DA selects the page mode; it is copied to session because BindGrid and BtnEdit_Click
        ' read it from there rather than from the request.
        If Request.Params("DA") IsNot Nothing Then
            Session("DA") = Request.Params("DA").ToString()
        Else
            Response.Redirect("~/Main.aspx")
        End If
        ' Runs on postbacks as well, so the grid has rows bound before the callback or
        ' BtnEdit_Click reads its selection.
        BindGrid()
        If Me.Page.IsPostBack = False Then

            ' Defines the client function OnGetRowValues that forwards row values to
            ' SelectAndClosePopup, registered only once per page.
            Dim script As String = "<script language=javascript>function OnGetRowValues(values) { SelectAndClosePopup(values); }</script>"

            If Not Me.Page.IsStartupScriptRegistered("clientScript") Then
                Me.Page.RegisterStartupScript("clientScript", script)
            End If
            ' The default range spans every ten-digit card number, from 0000000000 to 9999999999.
            cboStartCardNo.Value = "0000000000"
            cboEndCardNo.Value = "9999999999"
            If Session("DA") = "UCU" Then
                Panel1.Visible = True
                BindCardDB()
            ElseIf Session("DA") = "UVU" Then
                Panel1.Visible = True
                BindCardVisitor()
            Else
                Panel1.Visible = False
            End If

        Else
            ' On postback the card grid is rebound from the DataSet cached under tmpCardUser, not
            ' from the database.
            Try
                If Session("DA") = "UCU" Then
                    Panel1.Visible = True
                    DataGridCard.DataSource = Session("tmpCardUser")
                    DataGridCard.DataBind()
                ElseIf Session("DA") = "UVU" Then
                    Panel1.Visible = True
                    DataGridCard.DataSource = Session("tmpCardUser")
                    DataGridCard.DataBind()
                Else
                    Panel1.Visible = False
                End If
            Catch ex As Exception

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Loads every CardDB card number and name sorted by CardNo and caches the DataSet in session
    ''' for later postbacks; Fill opens the closed connection itself.
    ''' </summary>
    Sub BindCardDB()

        Dim con As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim sSQL As String = ""
        sSQL = "Select CardNo,Name from CardDB Order By CardNo"

        Dim da As SqlDataAdapter = New SqlDataAdapter(sSQL, con)
        Dim ds As DataSet = New DataSet
        da.Fill(ds, "aData")
        Session("tmpCardUser") = ds
        DataGridCard.DataSource = ds
        DataGridCard.DataBind()
        con.Close()
    End Sub
    ''' <summary>
    ''' Same as BindCardDB for visitor records; it uses the same session key, so the postback branch
    ''' in Page_Load treats both modes alike.
    ''' </summary>
    Sub BindCardVisitor()

        Dim con As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim sSQL As String = ""

        sSQL = "SELECT CardNo, PinCardNo, AccessLevel, Name, IDNo, Company FROM VisitorDetails Order By CardNo"
        Dim da As SqlDataAdapter = New SqlDataAdapter(sSQL, con)
        Dim ds As DataSet = New DataSet
        da.Fill(ds, "aData")
        Session("tmpCardUser") = ds
        DataGridCard.DataSource = ds
        DataGridCard.DataBind()
        con.Close()
    End Sub

    ''' <summary>
    ''' For the alarm and IO modes only controllers with AlarmMode='1' or Controller_15='1' are
    ''' listed; every other mode lists all controllers. The row count is kept in session as
    ''' ControllerAvailable.
    ''' </summary>
    Sub BindGrid()


        Dim con As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim sSQL As String = ""
        Select Case Session("DA")
            Case "AP", "IOOutputTriggerGroup", "IOOutputType", "IOInputConfig", "IOOutputConfig"
                sSQL = "select * from Controller Where AlarmMode='1' OR Controller_15='1'"
            Case Else
                sSQL = "select * from Controller"
        End Select


        Dim da As SqlDataAdapter = New SqlDataAdapter(sSQL, con)
        Dim ds As DataSet = New DataSet
        da.Fill(ds, "Controller")
        Session("ControllerAvailable") = ds.Tables("Controller").Rows.Count
        DataGrid.DataSource = ds
        DataGrid.DataBind()

    End Sub

    Protected Sub ASPxCallbackPanel1_Callback(ByVal source As Object, _
                                ByVal e As DevExpress.Web.ASPxClasses.CallbackEventArgsBase) _
                                Handles ASPxCallbackPanel1.Callback
        ' "Start" copies the start number into the end box, so the range becomes a single card,
        ' e.g. 0000001234 to 0000001234.
        If e.Parameter.ToString = "Start" Then
            cboEndCardNo.Text = cboStartCardNo.Text
        ElseIf e.Parameter.ToString = "CardName" Then

        End If
        ' The checkbox state is applied to the grid on each callback, selecting or clearing every
        ' row.
        If ASPxCheckBox1.Checked = True Then
            DataGrid.Selection.SelectAll()
        Else
            DataGrid.Selection.UnselectAll()
        End If
    End Sub

    ''' <summary>
    ''' Returns the CardNo of the first CardDB row whose Name matches, or an empty string when none
    ''' does; a null name is sent as an empty string.
    ''' </summary>
    Protected Function GetCardNo(ByVal CardName As String) As String
        Dim CardNo As String

        Using cn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        cn.Open()

        CardNo = ""

        Dim cmd As New SqlCommand("select CardNo from CardDB Where Name=@Name", cn)
        cmd.Parameters.AddWithValue("@Name", If(CardName, ""))
        Using sdr As SqlDataReader = cmd.ExecuteReader
        If sdr.Read Then
            CardNo = sdr.Item("CardNo").ToString
        End If
        sdr.Close()
        End Using
        cn.Close()
        End Using

        Return CardNo
    End Function

    ''' <summary>
    ''' Same lookup as GetCardNo but against VisitorDetails.
    ''' </summary>
    Protected Function GetCardNoV(ByVal CardName As String) As String
        Dim CardNo As String

        Using cn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        cn.Open()

        CardNo = ""

        Dim cmd As New SqlCommand("select CardNo from VisitorDetails Where Name=@Name", cn)
        cmd.Parameters.AddWithValue("@Name", If(CardName, ""))
        Using sdr As SqlDataReader = cmd.ExecuteReader
        If sdr.Read Then
            CardNo = sdr.Item("CardNo").ToString
        End If
        sdr.Close()
        End Using
        cn.Close()
        End Using

        Return CardNo
    End Function

    Protected Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Response.Redirect("~/Main.aspx")
    End Sub

    Protected Sub BtnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnEdit.Click

        Dim dTab As DataTable = New DataTable("DController")
        Dim dRow As DataRow

        dTab.Columns.Add("TagName", GetType(String))
        dTab.Columns.Add("IP", GetType(String))
        dTab.Columns.Add("DOORID", GetType(String))

        If DataGrid.Selection.Count > 0 Then

            ' Holds one TagName per selected grid row.
            Dim valuesCol As List(Of Object) = DataGrid.GetSelectedFieldValues("TagName")
            Dim sTagName As StringBuilder = New StringBuilder(valuesCol(0).ToString)

            If valuesCol.Count > 0 Then
                ' Each selected controller costs two extra queries, one through GetIP and one
                ' through GetDOORID.
                For i As Integer = 0 To valuesCol.Count - 1

                    dRow = dTab.NewRow

                    dRow("TagName") = valuesCol(i).ToString
                    dRow("IP") = GetIP(valuesCol(i).ToString)
                    dRow("DOORID") = GetDOORID(valuesCol(i).ToString)

                    dTab.Rows.Add(dRow)

                Next i
            End If

            Session("DController") = dTab

            ' The card range is saved only in the card-upload modes; other modes pass just the
            ' controller table.
            If Session("DA") = "UCU" Or Session("DA") = "UVU" Then
                Session("From") = cboStartCardNo.Text
                Session("To") = cboEndCardNo.Text
            End If

            Response.Redirect("UploadStatus.aspx")

        Else

            ' With no row selected, a localized alert from resource String1 is written into the
            ' response and the page stays.
            Dim script As String = ""
            script = "<script>"
            script = script & "alert('" & GetLocalResourceObject("String1").ToString & "');"
            script = script & "</script>"
            Response.Write(script)


        End If


    End Sub

    ''' <summary>
    ''' Returns Controller_01 for the first controller with the given TagName, or an empty string if
    ''' none matches.
    ''' </summary>
    Protected Function GetIP(ByVal TagName As String) As String
        Dim IP As String

        Using cn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        cn.Open()

        IP = ""

        Dim cmd As New SqlCommand("select Controller_01 from Controller Where TagName=@TagName", cn)
        cmd.Parameters.AddWithValue("@TagName", If(TagName, ""))
        Using sdr As SqlDataReader = cmd.ExecuteReader
        If sdr.Read Then
            IP = sdr.Item("Controller_01").ToString
        End If
        sdr.Close()
        End Using
        cn.Close()
        End Using

        Return IP
    End Function

    ''' <summary>
    ''' Returns Controller_02 for the first matching TagName, or an empty string; BtnEdit_Click
    ''' stores it as DOORID.
    ''' </summary>
    Protected Function GetDOORID(ByVal TagName As String) As String
        Dim DOORID As String

        Using cn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        cn.Open()

        DOORID = ""

        Dim cmd As New SqlCommand("select Controller_02 from Controller Where TagName=@TagName", cn)
        cmd.Parameters.AddWithValue("@TagName", If(TagName, ""))
        Using sdr As SqlDataReader = cmd.ExecuteReader
        If sdr.Read Then
            DOORID = sdr.Item("Controller_02").ToString
        End If
        sdr.Close()
        End Using
        cn.Close()
        End Using

        Return DOORID
    End Function

End Class
