' Lists controllers whose access numbers fall in a chosen range, shown through a report viewer. On
' the first request the two dropdowns are filled with "01" to "255", and the full range is
' preselected. Every load, including postbacks, builds a join of AccessNoTmptbl and Controller
' filtered by that range. The rows go into a DataSet kept in session, which feeds a Controller
' report together with the language. Any failure stores the message in session and redirects to
' the info page.
Imports System.Data.SqlClient
Imports System.Configuration

Partial Public Class ControllerReport
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Takes the culture from Session("DL"), or "en-US" if it is empty, so that formatting and
    ''' resources follow the user's language.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim strLang As String
        If Not (Session("DL") = "") Then
            strLang = Session("DL").ToString()
        Else
            strLang = "en-US"
        End If
        Me.UICulture = strLang
        Me.Culture = strLang
        Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(strLang)
        Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(strLang)
        MyBase.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If (Page.IsPostBack = False) Then
            cboFrom.Items.Clear()
            cboTo.Items.Clear()
            For I As Integer = 1 To 255
                ' "00" pads to at least two digits, so 7 becomes "07" and 123 stays "123".
                cboFrom.Items.Add(Format(I, "00"))
                cboTo.Items.Add(Format(I, "00"))
            Next
            cboFrom.SelectedIndex = 0
            cboTo.SelectedIndex = cboTo.Items.Count - 1
        End If
        Try
            Dim myConnection As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            Dim SelectString As String
            SelectString = "SELECT * FROM AccessNoTmptbl INNER JOIN " & _
                "Controller ON AccessNoTmptbl.AccessControllerTmp = Controller.TagName "
            ' The first number opens the WHERE clause and each later one adds an OR. For example,
            ' 03 to 05 gives ='03' Or ='04' Or ='05'. If From is above To the loop is skipped and
            ' no filter is added.
            For I As Integer = CInt(Val(cboFrom.Text)) To CInt(Val(cboTo.Text))
                If I > Val(cboFrom.Text) Then
                    SelectString = SelectString & " Or AccessNoCardDBTmp ='" & Format(I, "00").ToString & "'"

                Else
                    SelectString = SelectString & "Where AccessNoCardDBTmp ='" & Format(I, "00").ToString & "'"

                End If
            Next

            SelectString = SelectString & " Order By Controller.UnitNo"
            Dim ControllerAdapter As New SqlDataAdapter(SelectString, myConnection)
            Dim DS As New DataSet
            ControllerAdapter.Fill(DS, "RController")
            Session("RController") = DS
            myConnection.Close()
            Dim rpt As New Controller(Session("RController"), Session("DL"))
            Me.ReportViewer1.Report = rpt

        Catch ex As Exception
            ' The info page reads this message.
            Session("Error") = ex.Message.ToString
            Response.Redirect("~/info.aspx")
        End Try
    End Sub

    Protected Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click

    End Sub
End Class
