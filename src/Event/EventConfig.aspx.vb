' Lets a user set, for each transaction code in the TrCode table, a display colour and three
' on/off flags (popup, email, SMS). On the first request BindGrid fills the DataGrid, and
' DataGrid_ItemDataBound fills each row's colour list while that bind runs. The four Assign
' methods then walk the bound rows and load each row's stored values through the matching Get
' function, so they must run after BindGrid. BtnEdit_Click writes every row back and returns to
' Main.aspx. Any failure puts the message in Session("Error") and redirects to info.aspx.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Globalization

Public Class EventConfig
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Runs before Load, so the culture chosen here governs formatting and resources for the whole
    ''' request.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim Idioma As String
        ' An unset session value compares equal to "" under VB's late-bound string comparison, so
        ' a missing language also falls back to en-US.
        If Not (Session("DL") = "") Then
            Idioma = Session("DL").ToString
        Else
            Idioma = "en-US"
        End If

        Me.UICulture = Idioma
        Me.Culture = Idioma
        ' CreateSpecificCulture is used for formatting because it also accepts a neutral name such
        ' as "pt" and maps it to a specific culture. The UI culture keeps the name exactly as
        ' given.
        System.Threading.Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture(Idioma)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo(Idioma)
        MyBase.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' On a postback the grid and its controls come back from view state. Rebinding here
            ' would overwrite the user's choices before BtnEdit_Click reads them.
            If Not Page.IsPostBack Then
                BindGrid()
                AssignTrCodeColor()
                AssignPopup()
                AssignEmail()
                AssignSMS()
            End If
        Catch ex As Exception
            Session("Error") = ex.Message.ToString
            Response.Redirect("~/info.aspx")
        End Try
    End Sub
    ''' <summary>
    ''' The grid's first column must be CODE, because every other method takes the code from
    ''' Cells(0) of each row.
    ''' </summary>
    Sub BindGrid()
        Dim strSQL As String = ""
        Dim Cn As New Data.SqlClient.SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        Dim adp As Data.SqlClient.SqlDataAdapter
        Dim ds As Data.DataSet

        Try
            ' Each localized query takes the description from its own translation table through an
            ' INNER JOIN, so a code with no row in that table does not appear in the grid. Any
            ' other or missing language uses TrCode's own TRANSACTIONS column.
            Select Case Session("DL")
                Case "pt-BR"
                    strSQL = "select CODE,Table05.TABLE05_02 AS TRANSACTIONS,TRCODE_02 from TRCODE " & _
                            "INNER JOIN Table05 ON TrCode.Code = Table05.Table05_01 " & _
                            "Order by TRANSACTIONS"

                Case "es-ES"
                    strSQL = "select CODE,Table02.TABLE02_02 AS TRANSACTIONS,TRCODE_02 from TRCODE " & _
                            "INNER JOIN Table02 ON TrCode.Code = Table02.Table02_01 " & _
                            "Order by TRANSACTIONS"

                Case "zh-CN"
                    strSQL = "select CODE,Table04.TABLE04_02 AS TRANSACTIONS,TRCODE_02 from TRCODE " & _
                            "INNER JOIN Table04 ON TrCode.Code = Table04.Table04_01 " & _
                            "Order by TRANSACTIONS"
                Case Else
                    strSQL = "select CODE,TRANSACTIONS,TRCODE_02 from TRCODE " & _
                             "Order by TRANSACTIONS"
            End Select
        Catch ex As Exception
            ' Falls back to the untranslated query if reading the session value fails.
            strSQL = "select CODE,TRANSACTIONS,TRCODE_02 from TRCODE " & _
                            "Order by TRANSACTIONS"
        End Try
        adp = New Data.SqlClient.SqlDataAdapter(strSQL, Cn)
        ds = New Data.DataSet
        ' Fill opens the closed connection itself and closes it again, so the Close below only
        ' covers the connection's final state.
        adp.Fill(ds, "Holiday")
        DataGrid.DataSource = ds
        ' DataBind raises DataGrid_ItemDataBound once for each row, which fills the colour lists
        ' that AssignTrCodeColor selects from.
        DataGrid.DataBind()
        Cn.Close()

    End Sub
    Protected Sub AssignTrCodeColor()
        Dim strCode As String = ""
        If DataGrid.Items.Count > 0 Then
            For intCounter As Integer = 0 To (DataGrid.Items.Count - 1)
                strCode = DataGrid.Items(intCounter).Cells(0).Text.ToString
                Dim TrCode_DropDown As DropDownList
                TrCode_DropDown = DataGrid.Items(intCounter).FindControl("ItemDropDown")
                ' Setting Text selects the list item whose value equals the stored colour. A
                ' stored value outside the six listed colours raises an exception, which Page_Load
                ' catches and sends to info.aspx.
                TrCode_DropDown.Text = GetTrCodeColor(strCode)

                ' No stored colour selects index 1 ("Black") instead of the
                ' blank item at index 0.
                If TrCode_DropDown.Text = "" Then
                    TrCode_DropDown.SelectedIndex = 1
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Runs one GetPopup query per row; for 20 rows that is 20 separate connections.
    ''' </summary>
    Protected Sub AssignPopup()
        Dim strCode As String = ""
        If DataGrid.Items.Count > 0 Then
            For intCounter As Integer = 0 To (DataGrid.Items.Count - 1)
                strCode = DataGrid.Items(intCounter).Cells(0).Text.ToString
                Dim CheckBoxPopup As CheckBox
                CheckBoxPopup = DataGrid.Items(intCounter).FindControl("ItemCheckBox")
                ' FindControl returns Control, and the assignment relies on late binding to
                ' convert it to CheckBox.
                CheckBoxPopup.Checked = GetPopup(strCode)
            Next
        End If

    End Sub

    Protected Sub AssignEmail()
        Dim strCode As String = ""
        If DataGrid.Items.Count > 0 Then
            For intCounter As Integer = 0 To (DataGrid.Items.Count - 1)
                strCode = DataGrid.Items(intCounter).Cells(0).Text.ToString
                Dim CheckBoxEmail As CheckBox
                CheckBoxEmail = DataGrid.Items(intCounter).FindControl("ItemCheckBoxEmail")
                CheckBoxEmail.Checked = GetEmail(strCode)
            Next
        End If


    End Sub

    Protected Sub AssignSMS()
        Dim strCode As String = ""
        If DataGrid.Items.Count > 0 Then
            For intCounter As Integer = 0 To (DataGrid.Items.Count - 1)
                strCode = DataGrid.Items(intCounter).Cells(0).Text.ToString
                Dim CheckBoxSMS As CheckBox
                CheckBoxSMS = DataGrid.Items(intCounter).FindControl("ItemCheckBoxSMS")
                CheckBoxSMS.Checked = GetSMS(strCode)
            Next
        End If


    End Sub
    ''' <summary>
    ''' Returns "" when no row matches; a database error is passed on. Each call opens its own connection, so
    ''' loading 20 rows costs 80 queries across the four Get functions.
    ''' </summary>
    Public Function GetTrCodeColor(ByVal code As String) As String
        ' Only the first row returned for the code is read. If there is no row, the function
        ' returns "".
        Dim strTrCodeColor As String = ""
        Dim SQL As String = ""
        Dim TRCodeColor As String
        Dim Cn As New Data.SqlClient.SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))

        Try

            Cn.Open()

            SQL = "Select TrCode_02 from TrCode Where Code=@Code"
            Dim Cmd As New Data.SqlClient.SqlCommand(SQL, Cn)
            Cmd.Parameters.AddWithValue("@Code", code)
            Dim Dr As Data.SqlClient.SqlDataReader = Cmd.ExecuteReader()
            If Dr.Read Then
                strTrCodeColor = Dr.Item(0).ToString
            End If

            Dr.Close()
            ' TRCodeColor is assigned only on success. On an error the exception leaves the
            ' function before the Return.
            TRCodeColor = strTrCodeColor
        Finally
            Cn.Close()
        End Try

        Return TRCodeColor

    End Function
    Public Function GetPopup(ByVal code As String) As Boolean
        Dim SQL As String = ""
        Dim Acesso As Boolean = False
        ' As in GetTrCodeColor, Popup is set only after a successful read, and errors propagate to
        ' the caller.
        Dim Popup As Boolean
        Dim Cn As New Data.SqlClient.SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))

        Try

            Cn.Open()

            SQL = "Select TrCode_03 from TrCode Where Code=@Code"
            Dim Cmd As New Data.SqlClient.SqlCommand(SQL, Cn)
            Cmd.Parameters.AddWithValue("@Code", code)
            Dim Dr As Data.SqlClient.SqlDataReader = Cmd.ExecuteReader()
            ' Only the exact text "True" counts as set. NULL (which gives ""), "False", any other
            ' text or a missing row all give False. A database error is passed on.
            If Dr.Read Then

                If Dr.Item(0).ToString = "" Then
                    Acesso = False
                ElseIf Dr.Item(0).ToString = "True" Then
                    Acesso = True
                Else
                    Acesso = False
                End If

            End If

            Dr.Close()
            Popup = Acesso
        Finally
            Cn.Close()
        End Try

        Return Popup

    End Function
    ''' <summary>
    ''' Applies the same "True"-only rule as GetPopup, to TrCode_04.
    ''' </summary>
    Public Function GetEmail(ByVal code As String) As Boolean
        Dim SQL As String = ""
        Dim Acesso As Boolean = False
        Dim Email As Boolean
        Dim Cn As New Data.SqlClient.SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))

        Try

            Cn.Open()

            SQL = "Select TrCode_04 from TrCode Where Code=@Code"
            Dim Cmd As New Data.SqlClient.SqlCommand(SQL, Cn)
            Cmd.Parameters.AddWithValue("@Code", code)
            Dim Dr As Data.SqlClient.SqlDataReader = Cmd.ExecuteReader()
            If Dr.Read Then

                If Dr.Item(0).ToString = "" Then
                    Acesso = False
                ElseIf Dr.Item(0).ToString = "True" Then
                    Acesso = True
                Else
                    Acesso = False
                End If

            End If

            Dr.Close()
            Email = Acesso
        Finally
            Cn.Close()
        End Try

        Return Email

    End Function

    ''' <summary>
    ''' Applies the same "True"-only rule as GetPopup, to TrCode_05.
    ''' </summary>
    Public Function GetSMS(ByVal code As String) As Boolean
        Dim sql As String = ""
        Dim Acesso As Boolean = False
        Dim sms As Boolean
        Dim Cn As New Data.SqlClient.SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))

        Try

            Cn.Open()

            sql = "Select TrCode_05 from TrCode Where Code=@Code"
            Dim Cmd As New Data.SqlClient.SqlCommand(sql, Cn)
            Cmd.Parameters.AddWithValue("@Code", code)
            Dim Dr As Data.SqlClient.SqlDataReader = Cmd.ExecuteReader()
            If Dr.Read Then

                If Dr.Item(0).ToString = "" Then
                    Acesso = False
                ElseIf Dr.Item(0).ToString = "True" Then
                    Acesso = True
                Else
                    Acesso = False
                End If

            End If

            Dr.Close()
            sms = Acesso
        Finally
            Cn.Close()
        End Try

        Return sms
    End Function


    ''' <summary>
    ''' Runs for each row while BindGrid's DataBind builds it. Header, footer and other item types
    ''' get no colour list.
    ''' </summary>
    Protected Sub DataGrid_ItemDataBound(ByVal sender As System.Object, ByVal e As System.Web.UI.WebControls.DataGridItemEventArgs)

        If ((e.Item.ItemType = ListItemType.AlternatingItem) Or (e.Item.ItemType = ListItemType.[Item])) Then
            Dim colorDropDown As DropDownList = CType(e.Item.FindControl("ItemDropDown"), DropDownList)
            ' Index 0 is the blank entry and index 1 is "Black", which is the item
            ' AssignTrCodeColor selects when no colour is stored.
            Dim textcolors As String() = {"", "Black", "Blue", "Red", "Orange", "Yellow"}
            colorDropDown.DataSource = textcolors
            colorDropDown.DataBind()
            For intCounter As Integer = 0 To colorDropDown.Items.Count - 1
                ' Each option's background shows its own colour. The blank entry gets
                ' "background-color:" with no value.
                colorDropDown.Items(intCounter).Attributes.Add("style", "background-color:" & colorDropDown.Items(intCounter).Value)
            Next

        ElseIf ((e.Item.ItemType = ListItemType.Header)) Then

        End If

    End Sub

    Protected Sub ASPxButton1_Click(sender As Object, e As EventArgs) Handles ASPxButton1.Click
        ' Leaves without saving; any unsaved edits in the grid are discarded.
        Response.Redirect("~/Main.aspx")
    End Sub


    ''' <summary>
    ''' Saves every row, not only the changed ones, with one UPDATE per row over a single open
    ''' connection. No transaction is used, so rows written before a failure stay written.
    ''' </summary>
    Protected Sub BtnEdit_Click(sender As Object, e As EventArgs) Handles BtnEdit.Click
        Dim strSQL As String = ""
        Dim tr_Code As String = ""
        Dim tr_Color As String
        Dim tr_Popup As String
        Dim tr_Email As String
        Dim tr_SMS As String
        Dim Cn As New Data.SqlClient.SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))

        tr_Color = ""
        tr_Popup = ""
        tr_Email = ""
        tr_SMS = ""
        Try
            Dim Cmd As Data.SqlClient.SqlCommand

            Try

                Cn.Open()

                If DataGrid.Items.Count > 0 Then
                    For intCounter As Integer = 0 To (DataGrid.Items.Count - 1)
                        ' On a postback the code is read from the cell text restored from view
                        ' state.
                        tr_Code = DataGrid.Items(intCounter).Cells(0).Text.ToString
                        '------ COR -------------------------------------------------------------------------------------------------
                        Dim TrCode_DropDown As DropDownList
                        TrCode_DropDown = DataGrid.Items(intCounter).FindControl("ItemDropDown")
                        ' Text returns the selected value, so the blank entry stores "" as the
                        ' colour.
                        tr_Color = TrCode_DropDown.Text

                        '------ POPUP -----------------------------------------------------------------------------------------------
                        Dim CheckBoxPopup As CheckBox
                        CheckBoxPopup = DataGrid.Items(intCounter).FindControl("ItemCheckBox")
                        If CheckBoxPopup.Checked = True Then
                            ' Flags are written as the text "True" or "False", which is exactly
                            ' what GetPopup, GetEmail and GetSMS parse.
                            tr_Popup = "True"
                        Else
                            tr_Popup = "False"
                        End If
                        '------ EMAIL -----------------------------------------------------------------------------------------------
                        Dim CheckBoxEmail As CheckBox
                        CheckBoxEmail = DataGrid.Items(intCounter).FindControl("ItemCheckBoxEmail")
                        If CheckBoxEmail.Checked = True Then
                            tr_Email = "True"
                        Else
                            tr_Email = "False"
                        End If
                        '------ SMS -------------------------------------------------------------------------------------------------
                        Dim CheckBoxSMS As CheckBox
                        CheckBoxSMS = DataGrid.Items(intCounter).FindControl("ItemCheckBoxSMS")
                        If CheckBoxSMS.Checked = True Then
                            tr_SMS = "True"
                        Else
                            tr_SMS = "False"
                        End If
                        '--------------------------------------------------------------------------------------------------------------
                        strSQL = "UPDATE TrCode set "
                        strSQL = strSQL & "TrCode_02 = @Color,"
                        strSQL = strSQL & "TrCode_03 = @Popup," & _
                                 "TrCode_04 = @Email,TrCode_05 = @SMS "
                        strSQL = strSQL & "Where Code=@Code"

                        ' A new command is built for each row, so parameters from earlier rows do
                        ' not carry over.
                        Cmd = New Data.SqlClient.SqlCommand(strSQL, Cn)
                        Cmd.Parameters.AddWithValue("@Color", tr_Color)
                        Cmd.Parameters.AddWithValue("@Popup", tr_Popup)
                        Cmd.Parameters.AddWithValue("@Email", tr_Email)
                        Cmd.Parameters.AddWithValue("@SMS", tr_SMS)
                        Cmd.Parameters.AddWithValue("@Code", tr_Code)
                        Cmd.ExecuteNonQuery()
                    Next
                End If

                ' Redirect ends the request with a ThreadAbortException. The runtime raises that
                ' exception again after any Catch, so the empty ThreadAbortException Catch below
                ' does not stop the redirect.
                Response.Redirect("~/Main.aspx")

            Catch tae As System.Threading.ThreadAbortException
            Catch ex As Exception
                Session("Error") = ex.Message.ToString
                ' This Redirect raises its own ThreadAbortException inside the Catch. That
                ' exception escapes to the outer Try, whose Finally still closes the connection.
                Response.Redirect("~/info.aspx")
            End Try
        Finally
            ' Runs on success, on error and during either redirect. The connection is closed even
            ' if it never opened.
            Cn.Close()
        End Try

    End Sub

End Class
