' Lists the access-control controllers by tag name and, for the chosen one, shows the cards whose
' access level maps to it with a time-zone number other than '00'. The search result is kept as a
' DataSet in Session("DoorCard"). Every later postback rebinds the grid from that DataSet, so the
' rows stay on screen. The PDF and Excel exports are named after the selected controller.
Partial Class Report_DoorAccessAuditReport
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The controller list is filled only on the first request, so a postback keeps the user's
        ' choice.
        If Not Page.IsPostBack Then
            LoadController()
        Else
            Try
                ' Until a search has run, Session("DoorCard") holds nothing, and the grid binds to
                ' an empty source.
                DataGrid.DataSource = Session("DoorCard")
                DataGrid.DataBind()
            Catch ex As Exception

            End Try
        End If
    End Sub

    Protected Sub LoadController()
        cboController.Items.Clear()
        Dim cnsearch As New System.Data.SqlClient.SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        cnsearch.Open()
        Try
            Dim strSQL As String = ""

            strSQL = "Select TagName from Controller Order By TagName"
                Dim cmd As New System.Data.SqlClient.SqlCommand(strSQL, cnsearch)
                Dim datareader As System.Data.SqlClient.SqlDataReader = cmd.ExecuteReader

                Do While datareader.Read
                    cboController.Items.Add(datareader.Item("TagName").ToString)
                Loop
                datareader.Close()

                ' Selects the first tag name when nothing is selected. If the table has no rows,
                ' index 0 raises an error, which the Catch writes to the page.
                If cboController.Text = "" Then
                    cboController.SelectedIndex = 0
                End If

        Catch ex As Exception
            Response.Write(ex.Message.ToString)
        Finally
            cnsearch.Close()
        End Try

    End Sub


    Protected Sub ASPxButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ASPxButton1.Click
        Try


            Dim strsql As String = "Select CardNo,Name, DoorName, TZNo,StaffNo,Department from "

            ' Left joins keep every card even without a matching access level or department. The
            ' DoorName filter then drops cards that have no match.
            strsql = strsql & "(SELECT  CardNo,Name, AccessControllerTmp As DoorName, TZNo,Region As StaffNo,DepartmentDescription As Department"
            strsql = strsql & " FROM  CardDB Left Join  AccessNoTmptbl on CardDB.AccessLevel =  AccessNoTmptbl.AccessNoCardDBTmp Left Join Departmenttbl on CardDB.DepartmentID_ = Departmenttbl.DepartmenID )  as AllCardAccess"

            strsql = strsql & " where DoorName = @DoorName And TZNo <> '00'"

            Dim cn As New SqlClient.SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
            cn.Open()
            Try

            Dim da As New SqlClient.SqlDataAdapter(strsql, cn)
            ' If() passes an empty string when Text is Nothing, so the parameter always has a
            ' value.
            da.SelectCommand.Parameters.AddWithValue("@DoorName", If(cboController.Text, ""))
            Dim ds As New DataSet
            da.Fill(ds, "DoorCard")
            Session("DoorCard") = ds

            DataGrid.DataSource = Session("DoorCard")
            DataGrid.DataBind()
            Finally
            cn.Close()
            End Try


        Catch ex As Exception
            Response.Write(ex.Message.ToString)
        End Try
    End Sub

    Protected Sub btnExpPdf_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExpPdf.Click
        ' With controller "Main", the file name is "CardAudit:-Main".
        ASPxGridViewExporter1.WritePdfToResponse("CardAudit:-" & cboController.Text)
    End Sub

    Protected Sub btnExpXls_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExpXls.Click
        ASPxGridViewExporter1.WriteXlsToResponse("CardAudit:-" & cboController.Text)
    End Sub
End Class
