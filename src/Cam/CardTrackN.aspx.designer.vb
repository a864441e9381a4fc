Partial Public Class Cam_CardTrackN

    '''<summary>
    '''lbllocation control.
    '''</summary>
    Protected WithEvents lbllocation As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''TimerCallBack control.
    '''</summary>
    Protected WithEvents TimerCallBack As Global.DevExpress.Web.ASPxTimer.ASPxTimer

    '''<summary>
    '''timer control.
    '''</summary>
    Protected WithEvents timer As Global.DevExpress.Web.ASPxTimer.ASPxTimer

    '''<summary>
    '''ASPxCallbackPanel1 control.
    '''</summary>
    Protected WithEvents ASPxCallbackPanel1 As Global.DevExpress.Web.ASPxCallbackPanel.ASPxCallbackPanel

    '''<summary>
    '''ASPxTimer1 control.
    '''</summary>
    Protected WithEvents ASPxTimer1 As Global.DevExpress.Web.ASPxTimer.ASPxTimer

    '''<summary>
    '''form1 control.
    '''</summary>
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

End Class
