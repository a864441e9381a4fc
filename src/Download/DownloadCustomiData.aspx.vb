' Lets the user choose a range of card numbers, optionally narrowed by a controller range or a
' filter range, and passes the choice to DownloadStatus.aspx through session keys.
' InitializeCulture picks the culture from Session("DL") before the controls load. Page_Load needs
' a DA request parameter. On first load it localizes the captions, fills the combo boxes and binds
' the card grid, caching the DataSet in session for later postbacks. The callback panel keeps
' paired fields in step and unchecks one grouping checkbox when the other is checked.
' BtnEdit_Click validates the range, orders it, stores it and redirects.
Imports DevExpress.Web.ASPxEditors
Imports DevExpress.Web.ASPxGridView
Imports DevExpress.Web.ASPxDataView
Imports DevExpress.Web.ASPxClasses
Imports DevExpress.Web.ASPxPager
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing.Imaging
Imports Minono
Imports System.Web.Configuration
Imports System.Configuration
Imports System.Data.Sql
Imports System.Web.UI
Imports TorteRix
Imports System.Threading

Partial Class DownloadCustomiData
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Runs before the controls are created, so the culture set here also drives resource lookups
    ''' such as GetLocalResourceObject. A missing DL key compares equal to "" under Visual Basic
    ''' string comparison, so it also falls back to en-US.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()

        Dim language As String

        If Not Session("DL") = "" Then
            language = Session("DL").ToString()
        Else
            language = "en-US"
        End If

        UICulture = language
        Culture = language
        ' CreateSpecificCulture is used for the formatting culture because a neutral culture
        ' cannot format numbers and dates; the UI culture only needs to match resource files.
        System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(language)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(language)

        MyBase.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim clientScript As String

        ' Without DA the user is sent to Main.aspx, and Response.Redirect ends the request, so
        ' nothing below runs.
        If Not Request.Params("DA") Is Nothing Then
            Session("DA") = Request.Params("DA").ToString()
        Else
            Response.Redirect("~/Main.aspx")
        End If

        If Not (Page.IsPostBack) Then
            ' Only pt-BR gets translated grid and pager texts here; every other culture keeps the
            ' markup defaults and gets English titles below.
            If Session("DL") = "pt-BR" Then
                Me.DataGrid.Columns(0).Caption = "Cartao Nr"
                Me.DataGrid.Columns(1).Caption = "Nome"

                Me.DataGrid.SettingsText.EmptyDataRow = "Nenhum dado a ser exibido"
                Me.DataGrid.SettingsPager.Summary.Text = "Pagina {0} de {1} ({2} itens)"
                Me.DataGrid.SettingsPager.NextPageButton.Text = "Prox >"
                Me.DataGrid.SettingsPager.PrevPageButton.Text = "< Ant"

                If Not Session("DA") = "" Then
                    ' Only CIC, CDC and CUC set a title; any other DA value leaves Label2
                    ' unchanged.
                    Select Case Session("DA")
                        Case "CIC"
                            Label2.Text = "Download (Instalar Cartao)"
                        Case "CDC"
                            Label2.Text = "Download (Apagar Cartao)"
                        Case "CUC"
                            Label2.Text = "Download (Atualizar Cartao)"
                    End Select
                End If

            Else
                If Not Session("DA") = "" Then
                    Select Case Session("DA")
                        Case "CIC"
                            Label2.Text = "Download (Install Card)"
                        Case "CDC"
                            Label2.Text = "Download (Delete Card)"
                        Case "CUC"
                            Label2.Text = "Download (Update Card)"
                    End Select
                End If

            End If

            ' LoadCbo clears the filter combos and selects their first items, so it must run
            ' before the AC preset below or the preset would be overwritten.
            LoadCbo()

            ' An AC parameter preselects that one filter value as both ends of the range and turns
            ' filter grouping on.
            If Not Request.Params("AC") Is Nothing Then
                ChkFilter.Checked = True
                cboFilFrom.Value = Request.Params("AC").ToString()
                cboFilTo.Value = Request.Params("AC").ToString()
            End If

            BindGrid()

            ' Defines the client function that receives grid row values and passes them to
            ' SelectAndClosePopup; the key check keeps it from being registered twice.
            clientScript = "<script language=javascript>" & "function OnGetRowValues(values) " & "{ SelectAndClosePopup(values); }" & "</script>"
            If Not (Page.IsStartupScriptRegistered("clientScript")) Then
                Page.RegisterStartupScript("clientScript", clientScript)
            End If

            If Not Session("DA") = "" Then
                Select Case Session("DA")
                    ' For the known actions the card range defaults to the widest ten-digit span,
                    ' so an untouched form covers every card number.
                    Case "CIC", "CDC", "CDC", "CUC"
                        cboStartCardNo.Value = "0000000000"
                        cboEndCardNo.Value = "9999999999"
                End Select
            End If


        Else
            ' The grid is bound in code, so on a postback it is given the cached set again instead
            ' of querying the database; only a missing set is queried again.
            Try
                If Session("tmpCardUser") Is Nothing Then
                    BindGrid()
                Else
                    DataGrid.DataSource = Session("tmpCardUser")
                    DataGrid.DataBind()
                End If
            Catch ex As Exception
                ' A failed rebind is shown in lblMessage instead of ending the request with an
                ' error page.
                lblMessage.Text = ex.Message
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Fills the controller and filter combo pairs from two readers that run in turn on one open
    ''' connection. The first reader is closed before the second command executes.
    ''' </summary>
    Protected Sub LoadCbo()
        Dim myConn As New SqlConnection(ConfigurationManager.AppSettings.Item("ConnStr"))
        Dim mysqlcmd As SqlCommand
        Dim myReader As SqlDataReader

        myConn.Open()

        cboCardName.Items.Clear()
        cboConFrom.Items.Clear()
        cboConTo.Items.Clear()
        cboFilFrom.Items.Clear()
        cboFilTo.Items.Clear()

        Dim StartTime As DateTime = System.DateTime.Now

        mysqlcmd = New SqlCommand("Select CAST(UnitNo AS Int) AS UnitNo, TagName from Controller Order By UnitNo", myConn)

        myReader = mysqlcmd.ExecuteReader()
        Do While myReader.Read()
            'Update the values inside the dropdown
            cboConFrom.Items.Add((Format(myReader(0), "0000") & " - " _
                                  & myReader(1).ToString()), _
                                 Format(myReader(0), "0000"))

            cboConTo.Items.Add((Format(myReader(0), "0000") & " - " _
                                  & myReader(1).ToString()), _
                                 Format(myReader(0), "0000"))
        Loop

        myReader.Close()

        Dim mysqlcmd_1 As SqlCommand
        Dim myReader_1 As SqlDataReader

        ' DISTINCT removes repeated number and name pairs; each filter number is padded to two
        ' digits below, so 3 becomes "03".
        mysqlcmd_1 = New SqlCommand("Select DISTINCT Cast(AccessNoCardDBTmp as Int),AccessNoTmptbl_01 from AccessNoTmptbl ", myConn)

        myReader_1 = mysqlcmd_1.ExecuteReader()
        Do While myReader_1.Read()
            'Update the values inside the dropdown
            cboFilFrom.Items.Add((Format(myReader_1(0), "00") & " - " _
                                  & myReader_1(1).ToString()), _
                                 Format(myReader_1(0), "00"))

            cboFilTo.Items.Add((Format(myReader_1(0), "00") & " - " _
                                  & myReader_1(1).ToString()), _
                                 Format(myReader_1(0), "00"))
        Loop

        myReader_1.Close()

        Dim EndTime As DateTime = System.DateTime.Now
        Dim Difference As TimeSpan = EndTime.Subtract(StartTime)


        ' Selecting the first item gives each range a default; an empty table leaves its combo
        ' with no selection.
        If cboConFrom.Items.Count > 0 Then
            cboConFrom.SelectedIndex = 0
        End If

        If cboConTo.Items.Count > 0 Then
            cboConTo.SelectedIndex = 0
        End If

        If cboFilFrom.Items.Count > 0 Then
            cboFilFrom.SelectedIndex = 0
        End If

        If cboFilTo.Items.Count > 0 Then
            cboFilTo.SelectedIndex = 0
        End If


        myConn.Close()
    End Sub
    ''' <summary>
    ''' Loads every card ordered by CardNo into table "aData" and caches the DataSet in
    ''' Session("tmpCardUser"), which postbacks rebind from. Fill opens the closed connection itself
    ''' and closes it again afterwards.
    ''' </summary>
    Sub BindGrid()

        Dim conn As SqlConnection = New SqlConnection(ConfigurationManager.AppSettings.Item("ConnStr"))
        Dim strSQL As String

        strSQL = "Select CardNo,Name from CardDB Order By CardNo"

        Dim dsCmd As SqlDataAdapter = New SqlDataAdapter(strSQL, conn)

        Dim mydata As DataSet = New DataSet
        dsCmd.Fill(mydata, "aData")

        Session("tmpCardUser") = mydata
        DataGrid.DataSource = mydata
        DataGrid.DataBind()

        conn.Close()

    End Sub
    Protected Sub ASPxButton1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ASPxButton1.Click
        Response.Redirect("~/Main.aspx")
    End Sub

    ''' <summary>
    ''' Both ends of the card range are required; an empty end shows the localized String1 message
    ''' and moves focus to that box.
    ''' </summary>
    Protected Sub BtnEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnEdit.Click

        If cboStartCardNo.Text = "" Then
            lblMessage.Text = Me.GetLocalResourceObject("String1").ToString
            SetFocus(cboStartCardNo)
        ElseIf cboEndCardNo.Text = "" Then
            lblMessage.Text = Me.GetLocalResourceObject("String1").ToString
            SetFocus(cboEndCardNo)
        Else

            ' Val compares the ends as numbers, so the stored range is always low to high: start
            ' "500" and end "20" store StartCardNo "20" and EndCardNo "500". The texts are stored
            ' as typed.
            If Val(cboStartCardNo.Text) > Val(cboEndCardNo.Text) Then
                Session("StartCardNo") = cboEndCardNo.Text
                Session("EndCardNo") = cboStartCardNo.Text
                Session("CardName") = cboCardName.Text
            Else
                Session("StartCardNo") = cboStartCardNo.Text
                Session("EndCardNo") = cboEndCardNo.Text
                Session("CardName") = cboCardName.Text
            End If

            If ChkAll.Checked = True Then
                Session("GroupBy") = "Controller"
                Session("From") = cboConFrom.Value
                Session("To") = cboConTo.Value
            End If

            ' When both boxes are checked, filter grouping wins because it is assigned last.
            If ChkFilter.Checked = True Then
                Session("GroupBy") = "Filter"
                Session("From") = cboFilFrom.Value
                Session("To") = cboFilTo.Value
            End If

            ' With no grouping, the three keys are set to empty strings so values from an earlier
            ' request are not reused.
            If ChkFilter.Checked = False And ChkAll.Checked = False Then
                Session("GroupBy") = ""
                Session("From") = ""
                Session("To") = ""
            End If

            ' The range and grouping travel only through the session keys set above; nothing is
            ' added to the URL.
            Response.Redirect("DownloadStatus.aspx")
        End If
    End Sub

    ''' <summary>
    ''' The callback parameter names the field the client changed. Checking either grouping box
    ''' clears the other and swaps which round panel is enabled. Unchecking a box changes nothing.
    ''' </summary>
    Protected Sub ASPxCallbackPanel1_Callback(ByVal source As Object, ByVal e As CallbackEventArgsBase) Handles ASPxCallbackPanel1.Callback
        If e.Parameter.ToString = "Start" Then
            cboEndCardNo.Text = cboStartCardNo.Text
        ElseIf e.Parameter.ToString = "ChkAll" Then
            If ChkAll.Checked = True Then
                ChkFilter.Checked = False
                ASPxRoundPanel3.Enabled = False
                ASPxRoundPanel2.Enabled = True
            End If
        ElseIf e.Parameter.ToString = "ChkFil" Then
            If ChkFilter.Checked = True Then
                ChkAll.Checked = False
                ASPxRoundPanel2.Enabled = False
                ASPxRoundPanel3.Enabled = True
            End If
        ElseIf e.Parameter.ToString = "ConFrom" Then
            ' Picking a start controller or filter copies it to the end, so the default range
            ' covers that one entry.
            cboConTo.Text = cboConFrom.Text
        ElseIf e.Parameter.ToString = "FilFrom" Then
            cboFilTo.Text = cboFilFrom.Text
        ElseIf e.Parameter.ToString = "CardName" Then

            ' Both ends get the card number of the chosen name, so the range targets that single
            ' card. An unknown name gives "" for both, which BtnEdit_Click then rejects.
            cboStartCardNo.Text = GetCardNo(cboCardName.Text)
            cboEndCardNo.Text = GetCardNo(cboCardName.Text)

        End If
    End Sub
    ''' <summary>
    ''' Returns the CardNo of the first row whose Name matches, or "" when none does. A Nothing name
    ''' is searched as an empty string.
    ''' </summary>
    Protected Function GetCardNo(ByVal CardName As String) As String
        Dim myConn As New SqlConnection(ConfigurationManager.AppSettings.Item("ConnStr"))
        Dim mysqlcmd As SqlCommand
        Dim myReader As SqlDataReader

        Dim StrRet As String

        myConn.Open()

        StrRet = ""
        mysqlcmd = New SqlCommand("select CardNo from CardDB Where Name=@Name", myConn)
        mysqlcmd.Parameters.AddWithValue("@Name", If(CardName, ""))
        myReader = mysqlcmd.ExecuteReader()
        If myReader.Read() Then
            StrRet = myReader("CardNo").ToString()
        End If
        myReader.Close()

        myConn.Close()
        Return StrRet
    End Function

End Class
