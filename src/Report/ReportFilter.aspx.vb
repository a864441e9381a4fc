Imports System.Data.SqlClient
Imports System.Configuration

''' <summary>
''' The time attendance report filter: sets the Session keys Report.aspx reads for the report
''' picked and opens it.
''' </summary>
Partial Public Class Report_ReportFilter
    Inherits System.Web.UI.Page

    Protected WithEvents ASPxRoundPanel1 As Global.DevExpress.Web.ASPxRoundPanel.ASPxRoundPanel
    Protected WithEvents cboReport As Global.DevExpress.Web.ASPxEditors.ASPxComboBox
    Protected WithEvents cboDateFrom As Global.DevExpress.Web.ASPxEditors.ASPxDateEdit
    Protected WithEvents cboDateTo As Global.DevExpress.Web.ASPxEditors.ASPxDateEdit
    Protected WithEvents txtCardFrom As Global.DevExpress.Web.ASPxEditors.ASPxTextBox
    Protected WithEvents txtCardTo As Global.DevExpress.Web.ASPxEditors.ASPxTextBox
    Protected WithEvents cboDoor As Global.DevExpress.Web.ASPxEditors.ASPxComboBox
    Protected WithEvents cboDepartment As Global.DevExpress.Web.ASPxEditors.ASPxComboBox
    Protected WithEvents chkFILO As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents btnOk As Global.DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents lblError As Global.System.Web.UI.WebControls.Label

    Protected Overrides Sub InitializeCulture()
        Dim szLang As String = "en-US"
        If Session("DL") <> "" Then
            szLang = Session("DL").ToString
        End If
        UICulture = szLang
        Culture = szLang
        ' CreateSpecificCulture turns a neutral name such as "en" into a specific culture for date
        ' and number formatting. The UI culture, used for resource lookup, takes the name as
        ' given.
        System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(szLang)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(szLang)
        MyBase.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The combos are filled only on the first request, so a postback does not reload them or
        ' reset what the user picked.
        If Not Page.IsPostBack Then
            cboDateFrom.Value = Date.Today
            cboDateTo.Value = Date.Today
            Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            conn.Open()
            Try
                cboDoor.Items.Clear()
                ' The item at index 0 has an empty value. If it stays selected, btnOk_Click stores
                ' "" for the door.
                cboDoor.Items.Add(GetLocalResourceObject("String3").ToString, "")
                Dim dr As SqlDataReader = New SqlCommand("Select TagName from Controller Order By TagName", conn).ExecuteReader
                While dr.Read
                    cboDoor.Items.Add(dr("TagName").ToString, dr("TagName").ToString)
                End While
                dr.Close()
                cboDepartment.Items.Clear()
                cboDepartment.Items.Add(GetLocalResourceObject("String3").ToString, "")
                ' Each department item shows its description but carries its DepartmenID as value.
                ' Both are stored separately in btnOk_Click.
                dr = New SqlCommand("Select DepartmenID, DepartmentDescription from Departmenttbl Order By DepartmentDescription", conn).ExecuteReader
                While dr.Read
                    cboDepartment.Items.Add(dr("DepartmentDescription").ToString, dr("DepartmenID").ToString)
                End While
                dr.Close()
            Finally
                ' This runs whether or not a query throws, so the connection is released either
                ' way.
                conn.Close()
            End Try
            ' The selections are set after loading, so index 0 picks each list's empty-valued
            ' first item.
            cboDoor.SelectedIndex = 0
            cboDepartment.SelectedIndex = 0
            cboReport.SelectedIndex = 0
        End If
    End Sub

    Protected Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' Both dates must be set before the range check below. Each failing check shows its
        ' message and stores nothing.
        If cboDateFrom.Value Is Nothing Or cboDateTo.Value Is Nothing Then
            lblError.Text = GetLocalResourceObject("String1").ToString
            Exit Sub
        End If
        ' Equal dates pass, so a single-day range is allowed.
        If CDate(cboDateFrom.Value) > CDate(cboDateTo.Value) Then
            lblError.Text = GetLocalResourceObject("String2").ToString
            Exit Sub
        End If
        ' Reports 14 to 17 (break and lunch) are read by Report.aspx outside the DAILY type.
        Dim aNo As Integer = CInt(cboReport.Value)
        ' For example, report 15 gives "BREAK" and report 13 gives "DAILY".
        If aNo >= 14 And aNo <= 17 Then
            Session("rReportType") = "BREAK"
        Else
            Session("rReportType") = "DAILY"
        End If
        Session("rReportNo") = aNo
        Session("rDateFrom") = CDate(cboDateFrom.Value).Date
        Session("rDateTo") = CDate(cboDateTo.Value).Date
        Session("rCardFrom") = txtCardFrom.Text.Trim
        Session("rCardTo") = txtCardTo.Text.Trim
        ' Appending "" turns a Nothing value into an empty string, so the session always holds a
        ' string.
        Session("rDoor") = cboDoor.Value & ""
        Session("rDepartment") = cboDepartment.Value & ""
        ' Index 0 is the empty-valued item, so its display text is never stored as a department
        ' name.
        Session("rDepartmentDesc") = If(cboDepartment.SelectedIndex > 0, cboDepartment.Text, "")
        Session("FILO") = chkFILO.Checked
        ' Setting this to Nothing removes any value a previous request left under this key.
        Session("JOAttReport") = Nothing
        Response.Redirect("Report.aspx")
    End Sub
End Class
