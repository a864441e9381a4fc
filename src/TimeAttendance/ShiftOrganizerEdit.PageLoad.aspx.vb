' Sets the page's display culture from the session language, then on the first request fills the
' year, month and thirty-one work-time drop-downs and either loads existing data or leaves the
' defaults, depending on the session action. InitializeCulture runs before Page_Load, so the
' culture applies to the whole request. The session values "DL" and "DutyAction" must be set
' before this page is reached, and any action other than Edit or Add redirects to the default
' page.
Partial Class ShiftOrganizerEdit
    Inherits System.Web.UI.Page

    '/// <summary>
    '/// Override để thay đổi ngôn ngữ hiển thị (Culture) trang web động
    '/// </summary>
    Protected Overrides Sub InitializeCulture()

        Dim strLang As String
        ' A missing session value compares equal to "" in VB, so it also falls back to en-US.
        If Not Session("DL") = "" Then
            strLang = Session("DL").ToString()
        Else
            strLang = "en-US"
        End If
        Me.UICulture = strLang
        Me.Culture = strLang
        ' CreateSpecificCulture turns a neutral name such as "pt" into a specific culture, which
        ' number and date formatting need.
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.CreateSpecificCulture(strLang)
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(strLang)

        MyBase.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Runs only on the first request, so postbacks keep the user's selections.
        If (Not Page.IsPostBack) Then

            If (Session("DL") = "pt-BR") Then
                Label8.Text = "Proximo Dia"
            End If

            ' Load some values to drop down menu
            InitialField()

            Select Case Session("DutyAction")
                Case "Edit"
                    ShowData()
                ' Add keeps the defaults that InitialField has set.
                Case "Add"

                Case Else
                    Response.Redirect("~/Default.aspx")

            End Select
        End If
    End Sub

    Protected Sub InitialField()
        cboYear.Items.Clear()
        ' The year list covers 2007 through 2050, and the selection defaults to the current year
        ' and month.
        For i As Integer = 2007 To 2050
            cboYear.Items.Add(CStr(i))
        Next
        cboYear.Value = Today.Date.Year
        cboMonth.Value = Today.Date.Month
        LoadWorkTime(cboWT1)
        LoadWorkTime(cboWT2)
        LoadWorkTime(cboWT3)
        LoadWorkTime(cboWT4)
        LoadWorkTime(cboWT5)
        LoadWorkTime(cboWT6)
        LoadWorkTime(cboWT7)
        LoadWorkTime(cboWT8)
        LoadWorkTime(cboWT9)
        LoadWorkTime(cboWT10)
        LoadWorkTime(cboWT11)
        LoadWorkTime(cboWT12)
        LoadWorkTime(cboWT13)
        LoadWorkTime(cboWT14)
        LoadWorkTime(cboWT15)
        LoadWorkTime(cboWT16)
        LoadWorkTime(cboWT17)
        LoadWorkTime(cboWT18)
        LoadWorkTime(cboWT19)
        LoadWorkTime(cboWT20)
        LoadWorkTime(cboWT21)
        LoadWorkTime(cboWT22)
        LoadWorkTime(cboWT23)
        LoadWorkTime(cboWT24)
        LoadWorkTime(cboWT25)
        LoadWorkTime(cboWT26)
        LoadWorkTime(cboWT27)
        LoadWorkTime(cboWT28)
        LoadWorkTime(cboWT29)
        LoadWorkTime(cboWT30)
        LoadWorkTime(cboWT31)
        ' ResetField runs last, after every work-time list is filled.
        ResetField()
    End Sub
End Class
