Imports System.Data.SqlClient
Imports DevExpress.Web.ASPxGridView
Imports DevExpress.Web.ASPxEditors
Imports System.Web.UI
Imports System.Web


Partial Public Class DownloadStatus
    Inherits System.Web.UI.Page

    '''<summary>
    '''ASPxLabel1 control.
    '''</summary>
    Protected WithEvents ASPxLabel1 As Global.DevExpress.Web.ASPxEditors.ASPxLabel

    '''<summary>
    '''ASPxButton1 control.
    '''</summary>
    Protected WithEvents ASPxButton1 As Global.DevExpress.Web.ASPxEditors.ASPxButton

    '''<summary>
    '''ASPxButton3 control.
    '''</summary>
    Protected WithEvents ASPxButton3 As Global.DevExpress.Web.ASPxEditors.ASPxButton

    '''<summary>
    '''ASPxButton2 control.
    '''</summary>
    Protected WithEvents ASPxButton2 As Global.DevExpress.Web.ASPxEditors.ASPxButton

    '''<summary>
    '''ASPxTimerVDC control.
    '''</summary>
    Protected WithEvents ASPxTimerVDC As Global.DevExpress.Web.ASPxTimer.ASPxTimer

    '''<summary>
    '''ASPxTimerCITC control.
    '''</summary>
    Protected WithEvents ASPxTimerCITC As Global.DevExpress.Web.ASPxTimer.ASPxTimer

    '''<summary>
    '''ASPxTimerCITAC control.
    '''</summary>
    Protected WithEvents ASPxTimerCITAC As Global.DevExpress.Web.ASPxTimer.ASPxTimer

    '''<summary>
    '''ASPxTimerCIC control.
    '''</summary>
    Protected WithEvents ASPxTimerCIC As Global.DevExpress.Web.ASPxTimer.ASPxTimer

    '''<summary>
    '''RedirectTimer control.
    '''</summary>
    Protected WithEvents RedirectTimer As Global.DevExpress.Web.ASPxTimer.ASPxTimer

    '''<summary>
    '''ASPxTimerErr control.
    '''</summary>
    Protected WithEvents ASPxTimerErr As Global.DevExpress.Web.ASPxTimer.ASPxTimer

    '''<summary>
    '''ASPxTimerAccess control.
    '''</summary>
    Protected WithEvents ASPxTimerAccess As Global.DevExpress.Web.ASPxTimer.ASPxTimer

    '''<summary>
    '''ASPxCallbackPanel1 control.
    '''</summary>
    Protected WithEvents ASPxCallbackPanel1 As Global.DevExpress.Web.ASPxCallbackPanel.ASPxCallbackPanel

    '''<summary>
    '''lblProgressResult control.
    '''</summary>
    Protected WithEvents lblProgressResult As Global.DevExpress.Web.ASPxEditors.ASPxLabel

    '''<summary>
    '''CallBackPanelProgressBar control.
    '''</summary>
    Protected WithEvents CallBackPanelProgressBar As Global.DevExpress.Web.ASPxCallbackPanel.ASPxCallbackPanel

    '''<summary>
    '''Popup control.
    '''</summary>
    Protected WithEvents Popup As Global.DevExpress.Web.ASPxPopupControl.ASPxPopupControl

    '''<summary>
    '''timer control.
    '''</summary>
    Protected WithEvents timer As Global.DevExpress.Web.ASPxTimer.ASPxTimer

    '''<summary>
    '''ASPxTimerProgressBar control.
    '''</summary>
    Protected WithEvents ASPxTimerProgressBar As Global.DevExpress.Web.ASPxTimer.ASPxTimer

    Dim FCode1, FCode2, FCode3, FCode4, BoolFCode As Integer

    Public Sub New()
    End Sub

    '''<summary>
    '''Profile property.
    '''</summary>
    Protected ReadOnly Property Profile() As Global.System.Web.Profile.DefaultProfile
        Get
            Return CType(Me.Context.Profile, Global.System.Web.Profile.DefaultProfile)
        End Get
    End Property

    '''<summary>
    '''ApplicationInstance property.
    '''</summary>
    Protected ReadOnly Property ApplicationInstance() As Global.System.Web.HttpApplication
        Get
            Return CType(Me.Context.ApplicationInstance, Global.System.Web.HttpApplication)
        End Get
    End Property

    Protected Overrides Sub InitializeCulture()
        Dim lang As String
        ' A missing session value is Nothing, and VB treats Nothing as equal to "", so both
        ' missing and empty values fall back to en-US.
        If Not Session("DL") = "" Then
            lang = Session("DL").ToString
        Else
            lang = "en-US"
        End If

        ' This must run in InitializeCulture, before controls are built, so that localized
        ' resources load in this language.
        UICulture = lang
        Culture = lang
        ' CreateSpecificCulture turns a neutral name such as "fr" into a specific culture for
        ' number and date formats. The UI culture below may stay neutral for resource lookup. An
        ' unknown name throws here.
        Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(lang)
        Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(lang)

        MyBase.InitializeCulture()
    End Sub

    Protected Sub ASPxButton2_Click(sender As Object, e As EventArgs) Handles ASPxButton2.Click
        ' Redirect ends the response by default, so code after it in this handler does not run.
        Response.Redirect("~/Main.aspx")
    End Sub


End Class
