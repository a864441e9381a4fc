Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Threading
Imports System.Globalization
Imports DevExpress.Web
Imports DevExpress.Web.Data
Imports DevExpress.Web.ASPxGridView


''' <summary>
''' Lets a signed-in user change their password, with the culture and messages taken from the
''' session language "DL". InitializeCulture runs first and sets the culture, which decides which
''' resource strings the handlers show. Page_Load sends the user to SystemAccessInfo.aspx when the
''' "UpdatePassword" flag is set. On first load it adjusts the popup header and disables cancel when
''' "ChangePassword" is set. BtnSave_Click validates the form, compares the old password with
''' Session("Password"), writes the new one to SystemUser for Session("Username"), refreshes both
''' session values and shows a confirmation popup. Database errors go to info.aspx, with the message
''' left in Session("Error").
''' </summary>
Public Class EditPassword
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    Protected WithEvents lblMsg As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblmsg2 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label1 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtOld As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents Label3 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtNew As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents Label4 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtNew2 As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents BtnSave As Global.DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents btnCancel As Global.DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents Panel2 As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents ASPxPopupControl1 As Global.DevExpress.Web.ASPxPopupControl.ASPxPopupControl
    Protected WithEvents ASPxRoundPanelBody As Global.DevExpress.Web.ASPxRoundPanel.ASPxRoundPanel
    Protected WithEvents Label5 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxButton1 As Global.DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents Panel1 As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents Popup As Global.DevExpress.Web.ASPxPopupControl.ASPxPopupControl

    Protected ReadOnly Property Profile() As Global.System.Web.Profile.DefaultProfile
        Get
            Return CType(Me.Context.Profile, Global.System.Web.Profile.DefaultProfile)
        End Get
    End Property

    Protected ReadOnly Property ApplicationInstance() As Global.System.Web.HttpApplication
        Get
            Return Me.Context.ApplicationInstance
        End Get
    End Property

    ''' <summary>
    ''' Runs before Page_Load, so the culture chosen here applies to every GetLocalResourceObject
    ''' lookup in the handlers. An empty or unset "DL" compares equal to "" under VB's late-bound
    ''' comparison, so it falls back to en-US.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim language As String
        If Not (Session("DL") = "") Then
            language = Session("DL").ToString
        Else
            language = "en-US"
        End If
        Me.UICulture = language
        Me.Culture = language
        ' CreateSpecificCulture turns a neutral name such as "pt" into a specific culture for
        ' number and date formatting, while the UI culture keeps the name as given.
        Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture(language)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(language)
        MyBase.InitializeCulture()
    End Sub


    ''' <summary>
    ''' The checks run in order and the first failure sets a localized message in lblmsg2 and
    ''' returns, so only one message shows per click.
    ''' </summary>
    Protected Sub BtnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnSave.Click
        If txtOld.Text = "" Then
            lblmsg2.Text = Me.GetLocalResourceObject("String2").ToString
            Call SetFocus(txtOld)
            Exit Sub
        End If
        If txtNew.Text = "" Then
            lblmsg2.Text = Me.GetLocalResourceObject("String3").ToString
            Call SetFocus(txtNew)
            Exit Sub
        End If
        If txtNew2.Text = "" Then
            lblmsg2.Text = Me.GetLocalResourceObject("String4").ToString
            Call SetFocus(txtNew2)
            Exit Sub
        End If
        If txtNew2.Text <> txtNew.Text Then
            lblmsg2.Text = Me.GetLocalResourceObject("String5").ToString
            Call SetFocus(txtOld)
            Exit Sub
        End If
        ' The old password is compared with the copy held in session, not read back from the
        ' table.
        If Not Session("Password") = txtOld.Text Then
            lblmsg2.Text = Me.GetLocalResourceObject("String6").ToString
            Call SetFocus(txtOld)
            Exit Sub
        End If
        Try
            Dim cmd As SqlCommand
            Dim sql As String
            ' When the expired-password flag is set, the same UPDATE also resets SystemUser_01 to
            ' 'FALSE' and SystemUser_06 to '0'.
            If Session("ChangePassword") = True Then
                sql = "UPDATE SystemUser set "
                sql &= "Passwd = @Passwd,"
                sql &= "SystemUser_01 = 'FALSE',"
                sql &= "SystemUser_06 = '0'"
                sql &= " Where UserID=@UserID"
            Else
                sql = "UPDATE SystemUser set "
                sql &= "Passwd = @Passwd"
                sql &= " Where UserID=@UserID"
            End If
            Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            conn.Open()
            cmd = New SqlCommand(sql, conn)
            ' Values go in as parameters, so user text never becomes part of the SQL string.
            cmd.Parameters.AddWithValue("@Passwd", txtNew.Text)
            cmd.Parameters.AddWithValue("@UserID", Convert.ToString(Session("Username")))
            cmd.ExecuteNonQuery()
            conn.Close()
            ' Session values change only after ExecuteNonQuery succeeds. The next save on this
            ' page then checks against the new password and updates only Passwd.
            Session("Password") = txtNew.Text
            Session("ChangePassword") = False
            ' Shows the confirmation popup when the response is rendered. Its button leads to
            ' Main.aspx.
            Popup.ShowOnPageLoad = True
        Catch ex As Exception
            ' Any exception from opening, building or running the command ends here, and the user
            ' is redirected with the message in session.
            Session("Error") = ex.Message.ToString
            Response.Redirect("~/info.aspx")
        End Try

    End Sub

    Protected Sub ASPxButton1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ASPxButton1.Click
        Response.Redirect("~/Main.aspx")
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Dim util As New Utility
            ' This is checked before postback handling, so a set flag sends every request, first
            ' load or postback, to SystemAccessInfo.aspx. Response.Redirect throws
            ' ThreadAbortException, which the Catch below also receives and answers with the same
            ' redirect.
            If Session("UpdatePassword") = True Then
                Response.Redirect("~/SystemAccessInfo.aspx")
            End If
            ' The header changes are made only on first load. View state carries them across
            ' postbacks, so the text is not appended twice.
            If Page.IsPostBack = False Then
                If Session("DL") = "pt-BR" Then
                    ASPxPopupControl1.HeaderText = "Usuario – Mudanca de Senha"
                End If
                If Session("ChangePassword") = True Then
                    If Session("DL") = "pt-BR" Then
                        ASPxPopupControl1.HeaderText = ASPxPopupControl1.HeaderText & " - Senha Expirada. Favor atualize sua senha  "
                    Else
                        ASPxPopupControl1.HeaderText = ASPxPopupControl1.HeaderText & " - Password expired ! Please update your new password. "
                    End If
                    btnCancel.Enabled = False
                End If
            End If
        Catch ex As Exception
            Response.Redirect("~/SystemAccessInfo.aspx")
        End Try

    End Sub

    Protected Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Response.Redirect("~/Main.aspx")
    End Sub
End Class
