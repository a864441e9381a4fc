Partial Public Class CamPlaybackV

    '''<summary>
    '''Label5 control.
    '''</summary>
    Protected WithEvents Label5 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Image1 control.
    '''</summary>
    Protected WithEvents Image1 As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''lblTime control.
    '''</summary>
    Protected WithEvents lblTime As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''cboDateProcess control.
    '''</summary>
    Protected WithEvents cboDateProcess As Global.DevExpress.Web.ASPxEditors.ASPxDateEdit

    '''<summary>
    '''ASPxCallbackPanel1 control.
    '''</summary>
    Protected WithEvents ASPxCallbackPanel1 As Global.DevExpress.Web.ASPxCallbackPanel.ASPxCallbackPanel

    '''<summary>
    '''lblSave control.
    '''</summary>
    Protected WithEvents lblSave As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lbldoor control.
    '''</summary>
    Protected WithEvents lbldoor As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''txtDoor control.
    '''</summary>
    Protected WithEvents txtDoor As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''ASPxButton1 control.
    '''</summary>
    Protected WithEvents ASPxButton1 As Global.DevExpress.Web.ASPxEditors.ASPxButton

    '''<summary>
    '''lblTransaction control.
    '''</summary>
    Protected WithEvents lblTransaction As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''txtTransaction control.
    '''</summary>
    Protected WithEvents txtTransaction As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''lblDatetime control.
    '''</summary>
    Protected WithEvents lblDatetime As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''cboDateFrom control.
    '''</summary>
    Protected WithEvents cboDateFrom As Global.DevExpress.Web.ASPxEditors.ASPxDateEdit

    '''<summary>
    '''cboDateTo control.
    '''</summary>
    Protected WithEvents cboDateTo As Global.DevExpress.Web.ASPxEditors.ASPxDateEdit

    '''<summary>
    '''txtDateTime control.
    '''</summary>
    Protected WithEvents txtDateTime As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''timer control.
    '''</summary>
    Protected WithEvents timer As Global.DevExpress.Web.ASPxTimer.ASPxTimer

    '''<summary>
    '''GUID control.
    '''</summary>
    Protected WithEvents GUID As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hURL control.
    '''</summary>
    Protected WithEvents hURL As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hSPASS control.
    '''</summary>
    Protected WithEvents hSPASS As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hSID control.
    '''</summary>
    Protected WithEvents hSID As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''hCAMID control.
    '''</summary>
    Protected WithEvents hCAMID As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''form1 control.
    '''</summary>
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    '''<summary>
    '''Profile property.
    '''</summary>
    Protected ReadOnly Property Profile() As Global.System.Web.Profile.DefaultProfile
        Get
            Return CType(Context.Profile, Global.System.Web.Profile.DefaultProfile)
        End Get
    End Property

    '''<summary>
    '''ApplicationInstance property.
    '''</summary>
    Protected ReadOnly Property ApplicationInstance() As Global.System.Web.HttpApplication
        Get
            Return Context.ApplicationInstance
        End Get
    End Property
End Class
