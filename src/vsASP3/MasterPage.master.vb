Imports System.Data.SqlClient
Imports Verint.VideoSolutions.Security
Imports Verint.VideoSolutions.Business.Client
Imports Verint.VideoSolutions.Business.Common
Imports System.Web.HttpApplication

Imports System.Management
Imports DevExpress.Web.ASPxEditors
Imports System.Configuration


Partial Public Class MasterPage
    Inherits System.Web.UI.MasterPage

    ''' <summary>
    ''' This handler runs for every content page that uses this master. The session check comes
    ''' first, so nothing below runs without a logged-in user.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' OrElse skips the string comparison when the key is missing. An empty user name is
        ' treated the same as an expired session.
        If Session("Username") Is Nothing OrElse Session("Username") = "" Then
            Dim pathSession As New System.Text.StringBuilder

            pathSession = pathSession.Append("")

            ' Both outcomes of the confirm dialog go to the login page, so the dialog only informs
            ' the user.
            pathSession = pathSession.Append("<script>")
            pathSession = pathSession.Append("var answer = confirm('Application Session Expired Detected ! Please Login again .');")

            pathSession = pathSession.Append(" if (answer){")
            pathSession = pathSession.Append("   window.location = '" + ResolveUrl("~/Login.aspx") + "';")
            pathSession = pathSession.Append(" }")
            pathSession = pathSession.Append(" else{")
            pathSession = pathSession.Append("   window.location = '" + ResolveUrl("~/Login.aspx") + "';")
            pathSession = pathSession.Append(" }")

            pathSession = pathSession.Append("</script>")

            ' The script is written straight into the response, and nothing ends the request here,
            ' so the rest of the page still renders after it.
            Response.Write(pathSession.ToString)

        Else

            ' The greeting and menu trimming run only on the first load of each page, not on its
            ' postbacks.
            If Not Page.IsPostBack Then

                Dim conn As SqlConnection

                conn = New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
                Dim cmd As SqlCommand

                Dim UName As String = ""

                Dim strsql As String

                ' The empty Catch swallows any database error. The page then still renders, and
                ' the menu trimming after this block still runs.
                Try
                    conn.Open()

                    strsql = "Select table41_01 from table41"

                    cmd = New SqlCommand(strsql, conn)

                    Dim idr As SqlDataReader = cmd.ExecuteReader
                    If idr.Read Then
                        Me.lblCompany.Text = idr.Item(0).ToString
                    End If
                    idr.Close()

                    ' Any "DL" value other than pt-BR or es-ES, including an empty one, gets the
                    ' English greeting. Every branch replaces the label text set just above.
                    If Session("DL") = "pt-BR" Then
                        lblCompany.Text = "Bem Vindo ," & Session("Username").ToString
                    ElseIf Session("DL") = "es-ES" Then
                        lblCompany.Text = "Bienvenida ," & Session("Username").ToString
                    Else
                        lblCompany.Text = "Welcome , " & Session("Username").ToString
                    End If

                Catch ex As Exception
                Finally
                    conn.Close()
                End Try

                ' Each failed feature check hides menu entries by fixed index paths;
                ' Items(1).Items(13).Items(3), for example, is the fourth child of the fourteenth
                ' entry under the second top item. Adding, removing or reordering items in the
                ' menu markup shifts these positions, so the wrong entries would be hidden.
                Dim u As Utility
                u = New Utility

                If Not u.CheckVisitor Then
                    Me.ASPxMenu2.Items(1).Items(7).Visible = False
                    Me.ASPxMenu2.Items(2).Items(4).Visible = False
                    Me.ASPxMenu2.Items(3).Items(3).Visible = False
                End If

                If Not u.CheckAlarm Then
                    Me.ASPxMenu2.Items(1).Items(15).Visible = False
                    Me.ASPxMenu2.Items(2).Items(7).Visible = False
                    Me.ASPxMenu2.Items(3).Items(0).Items(6).Visible = False
                    Me.ASPxMenu2.Items(3).Items(1).Items(5).Visible = False

                End If

                If Not u.CheckLift Then
                    Me.ASPxMenu2.Items(1).Items(8).Items(2).Visible = False
                    Me.ASPxMenu2.Items(2).Items(5).Items(4).Visible = False
                    Me.ASPxMenu2.Items(3).Items(0).Items(5).Visible = False
                End If

                If Not u.CheckVideo Then
                    Me.ASPxMenu2.Items(1).Items(11).Visible = False
                End If

                If Not u.CheckCarPark Then
                    Me.ASPxMenu2.Items(2).Items(6).Items(1).Visible = False
                    Me.ASPxMenu2.Items(2).Items(6).Items(2).Visible = False
                End If

                If Not u.CheckLCD Then
                    Me.ASPxMenu2.Items(1).Items(5).Visible = False
                    Me.ASPxMenu2.Items(3).Items(0).Items(3).Visible = False
                End If

                If Not u.CheckGlobal Then
                    Me.ASPxMenu2.Items(1).Items(1).Items(1).Visible = False
                    Me.ASPxMenu2.Items(3).Items(1).Items(3).Visible = False
                End If


                If Not u.CheckFireAlarm Then
                    Me.ASPxMenu2.Items(1).Items(1).Items(2).Visible = False
                    Me.ASPxMenu2.Items(3).Items(1).Items(4).Visible = False
                End If

                If Not u.CheckTime Then
                    Me.ASPxMenu2.Items(1).Items(13).Items(3).Visible = False
                    Me.ASPxMenu2.Items(1).Items(13).Items(4).Visible = False
                End If

                ' Or evaluates both comparisons. For Spanish or Portuguese sessions, five entries
                ' under the fifth top menu item are hidden.
                If Session("DL") = "es-ES" Or Session("DL") = "pt-BR" Then
                    Me.ASPxMenu2.Items(4).Items(4).Visible = False
                    Me.ASPxMenu2.Items(4).Items(5).Visible = False
                    Me.ASPxMenu2.Items(4).Items(6).Visible = False
                    Me.ASPxMenu2.Items(4).Items(7).Visible = False
                    Me.ASPxMenu2.Items(4).Items(10).Visible = False
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Toggling the sound checkbox stores the choice in the "SYSSOUND" session value and writes it
    ''' as '1' or '0' to tblGlobalUtility_03. The UPDATE has no WHERE clause, so every row of that
    ''' table gets the value.
    ''' </summary>
    Protected Sub chkSound_CheckedChanged(sender As Object, e As EventArgs)

        Dim i As Integer
        Dim conn As SqlConnection

        Dim chk As ASPxCheckBox
        chk = CType(sender, ASPxCheckBox)

        conn = New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))

        Dim strsql As String = ""

        i = 0

        Try
            conn.Open()

            If chk.Checked = True Then
                i = 1

                ' The session flag is set before the UPDATE runs, and errors are swallowed below.
                ' If the write fails, the session keeps the new setting while the table keeps the
                ' old one.
                Me.Session("SYSSOUND") = True
            ElseIf chk.Checked = False Then
                i = 0
                Me.Session("SYSSOUND") = False
            End If

            strsql = "UPDATE tblGlobalUtility set "
            ' The flag is written as a quoted string, '1' or '0', and never as a user-typed value,
            ' so the SQL text has only these two forms.
            strsql += "tblGlobalUtility_03 = '" & i & "'"
            Dim cmd As SqlCommand

            cmd = New SqlCommand(strsql, conn)

            cmd.ExecuteNonQuery()

        Catch ex As Exception
        Finally

            conn.Close()
        End Try

    End Sub


End Class
