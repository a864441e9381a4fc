' Sets up a page for choosing which visitor cards to download and how to group them. Page_Load
' requires a DA query parameter and stores it in session. It shows the VisitorDetails rows in a
' grid and caches them in session, so postbacks rebind the grid without querying again. Callbacks
' from the ASPxCallbackPanel keep the range fields and the two grouping checkboxes in step.
' BtnEdit_Click puts the chosen card range and grouping into session keys and redirects to
' DownloadStatus.aspx.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Globalization
Imports System.Threading
Imports DevExpress.Web.ASPxGridView

Partial Public Class DownloadCustomDataVisitor
    Inherits System.Web.UI.Page


    Protected Overrides Sub InitializeCulture()

        ' Uses the language code stored in session under DL, or en-US when it is empty.
        ' CreateSpecificCulture turns a neutral code such as "en" into a specific culture for
        ' formatting.
        Dim lang As String = If(Not Session("DL") = "", Session("DL").ToString, "en-US")
        UICulture = lang
        Culture = lang
        Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture(lang)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(lang)
        MyBase.InitializeCulture()

    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Without DA the single-argument Response.Redirect ends the response, so nothing after it
        ' runs.
        If Request.Params("DA") IsNot Nothing Then
            Session("DA") = Request.Params("DA").ToString
        Else
            Response.Redirect("~/Main.aspx")
        End If


        If Not Page.IsPostBack Then
            ' The startup script forwards the row values it receives to the client-side
            ' SelectAndClosePopup function.
            Dim messageBoxCS As String = "<script language=javascript>" & "function OnGetRowValues(values) { SelectAndClosePopup(values); }" & "</script>"
            If (Not Page.IsStartupScriptRegistered("clientScript")) Then
                Page.RegisterStartupScript("clientScript", messageBoxCS)
            End If

            ' The defaults cover the whole ten-digit card range, so an untouched form selects
            ' every card.
            cboStartCardNo.Value = "0000000000"
            cboEndCardNo.Value = "9999999999"


            BindCardVisitor()
            LoadCbo()
        Else
            Try
                ' Postbacks reuse the DataSet cached in session and query only when the session
                ' entry is gone.
                If Session("tmpCardUser") Is Nothing Then
                    BindCardVisitor()
                Else
                    DataGrid.DataSource = Session("tmpCardUser")
                    DataGrid.DataBind()
                End If
            Catch ex As Exception
                lblMessage.Text = ex.Message
            End Try
        End If

    End Sub

    Sub BindCardVisitor()
        Dim MyConnection As SqlConnection = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim MyCommand As SqlDataAdapter
        Dim DS As DataSet


        Dim SQLstring As String

        SQLstring = "SELECT CardNo, PinCardNo, AccessLevel, Name, IDNo, Company FROM VisitorDetails Order By CardNo"

        MyCommand = New SqlDataAdapter(SQLstring, MyConnection)
        DS = New DataSet
        ' Fill opens and closes the connection itself when it is closed, so Open is not called
        ' here.
        MyCommand.Fill(DS, "aData")

        Session("tmpCardUser") = DS
        DataGrid.DataSource = DS
        DataGrid.DataBind()

        MyConnection.Close()

    End Sub

    Protected Sub LoadCbo()

        Dim MyConnection As SqlConnection = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim MyCommand, myCommand1 As SqlCommand

        MyConnection.Open()


        cboConFrom.Items.Clear()
        cboCOnTo.Items.Clear()
        cboFilFrom.Items.Clear()
        cboFilTo.Items.Clear()

        MyCommand = New SqlCommand("Select UnitNo from Controller", MyConnection)

        Dim DR As SqlDataReader
        DR = MyCommand.ExecuteReader
        While DR.Read
            cboConFrom.Items.Add(DR.Item("UnitNo").ToString)
            cboCOnTo.Items.Add(DR.Item("UnitNo").ToString)
        End While
        DR.Close()

        ' Casting to Int lets DISTINCT merge values that differ only in text form.
        myCommand1 = New SqlCommand("Select DISTINCT Cast(AccessNoCardDBTmp as Int) from AccessNoTmptbl ", MyConnection)

        Dim DR1 As SqlDataReader
        DR1 = myCommand1.ExecuteReader
        While DR1.Read
            ' Format with "00" pads to two digits, so the value 5 becomes "05".
            cboFilFrom.Items.Add(Format(DR1.Item(0), "00"))
            cboFilTo.Items.Add(Format(DR1.Item(0), "00"))
        End While
        DR1.Close()

        ' Each list selects its first item only when it has one, because an empty list has no
        ' index 0.
        If cboConFrom.Items.Count > 0 Then cboConFrom.SelectedIndex = 0
        If cboCOnTo.Items.Count > 0 Then cboCOnTo.SelectedIndex = 0
        If cboFilFrom.Items.Count > 0 Then cboFilFrom.SelectedIndex = 0
        If cboFilTo.Items.Count > 0 Then cboFilTo.SelectedIndex = 0


        MyConnection.Close()
    End Sub


    Protected Sub ASPxButton1_Click(sender As Object, e As EventArgs) Handles ASPxButton1.Click
        Response.Redirect("~/Main.aspx")
    End Sub


    Protected Sub BtnEdit_Click(sender As Object, e As EventArgs) Handles BtnEdit.Click

        If cboStartCardNo.Text = "" Then
            lblMessage.Text = GetLocalResourceObject("String1").ToString
            SetFocus(cboStartCardNo)
            Exit Sub
        End If

        If cboEndCardNo.Text = "" Then
            lblMessage.Text = GetLocalResourceObject("String1").ToString
            SetFocus(cboEndCardNo)
            Exit Sub
        End If


        ' Val compares the numbers, so reversed bounds are swapped. For example, start "500" and
        ' end "100" are stored as StartCardNo "100" and EndCardNo "500".
        If Val(cboStartCardNo.Text) > Val(cboEndCardNo.Text) Then
            Session("StartCardNo") = cboEndCardNo.Text
            Session("EndCardNo") = cboStartCardNo.Text
            Session("CardName") = cboCardName.Text
        Else
            Session("StartCardNo") = cboStartCardNo.Text
            Session("EndCardNo") = cboEndCardNo.Text
            Session("CardName") = cboCardName.Text
        End If


        If ChkAll.Checked Then
            Session("GroupBy") = "Controller"
            Session("From") = cboConFrom.Text
            Session("To") = cboCOnTo.Text
        End If

        ' This block runs after the Controller block, so Filter grouping wins if both boxes are
        ' checked. The callback normally keeps the two boxes exclusive.
        If ChkFilter.Checked Then
            Session("GroupBy") = "Filter"
            Session("From") = cboFilFrom.Text
            Session("To") = cboFilTo.Text
        End If

        ' With neither box checked, GroupBy, From and To are cleared so older values do not carry
        ' over.
        If Not ChkFilter.Checked And Not ChkAll.Checked Then
            Session("GroupBy") = ""
            Session("From") = ""
            Session("To") = ""
        End If

        Response.Redirect("DownloadStatus.aspx")

    End Sub

    Protected Sub ASPxCallbackPanel1_Callback(source As Object, e As DevExpress.Web.ASPxClasses.CallbackEventArgsBase) Handles ASPxCallbackPanel1.Callback

        ' Each callback parameter handles one client event and exits. Any other parameter changes
        ' nothing.
        If e.Parameter.ToString = "Start" Then
            cboEndCardNo.Text = cboStartCardNo.Text
            Exit Sub
        End If

        If e.Parameter.ToString = "ChkAll" Then
            ' Checking one grouping box unchecks the other and enables only its own panel.
            ' Unchecking a box leaves both panels as they are.
            If ChkAll.Checked Then
                ChkFilter.Checked = False
                ASPxRoundPanel3.Enabled = False
                ASPxRoundPanel2.Enabled = True

            End If
            Exit Sub
        End If

        If e.Parameter.ToString = "ChkFil" Then
            If ChkFilter.Checked Then
                ChkAll.Checked = False
                ASPxRoundPanel2.Enabled = False
                ASPxRoundPanel3.Enabled = True
            End If
            Exit Sub
        End If


        If e.Parameter.ToString = "ConFrom" Then
            cboCOnTo.Text = cboConFrom.Text
            Exit Sub
        End If

        If e.Parameter.ToString = "FilFrom" Then
            cboFilTo.Text = cboFilFrom.Text
            Exit Sub
        End If

        If e.Parameter.ToString = "CardName" Then
            ' Both bounds get the same card number, so the range covers just that visitor. If the
            ' name has no match, both fields become empty, and BtnEdit_Click then shows the
            ' String1 message.
            cboStartCardNo.Text = GetCardNo(cboCardName.Text)
            cboEndCardNo.Text = GetCardNo(cboCardName.Text)
            Exit Sub
        End If

    End Sub


    ''' <summary>
    ''' Returns the CardNo of the first VisitorDetails row whose Name matches, or "" when no row
    ''' matches. A Nothing name is sent as "".
    ''' </summary>
    Protected Function GetCardNo(CardName As String) As String
        Dim MyConnection As SqlConnection = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim MyCommand As SqlCommand
        MyConnection.Open()

        GetCardNo = ""

        MyCommand = New SqlCommand("select CardNo from VisitorDetails Where Name=@Name", MyConnection)
        MyCommand.Parameters.AddWithValue("@Name", If(CardName, ""))
        Dim dr As SqlDataReader = MyCommand.ExecuteReader
        If dr.Read Then
            GetCardNo = dr.Item("CardNo").ToString
        End If
        dr.Close()


        MyConnection.Close()
    End Function

End Class
