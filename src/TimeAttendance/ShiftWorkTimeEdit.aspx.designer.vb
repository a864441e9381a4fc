Partial Public Class ShiftWorkTimeEdit

    '''<summary>
    '''lblMessage control.
    '''</summary>
    Protected WithEvents lblMessage As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Label1 control.
    '''</summary>
    Protected WithEvents Label1 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''txtWorkTimeName control.
    '''</summary>
    Protected WithEvents txtWorkTimeName As Global.DevExpress.Web.ASPxEditors.ASPxTextBox

    '''<summary>
    '''Label3 control.
    '''</summary>
    Protected WithEvents Label3 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''txtDesc control.
    '''</summary>
    Protected WithEvents txtDesc As Global.DevExpress.Web.ASPxEditors.ASPxTextBox

    '''<summary>
    '''Label17 control.
    '''</summary>
    Protected WithEvents Label17 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Label2 control.
    '''</summary>
    Protected WithEvents Label2 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''txtTimeIn control.
    '''</summary>
    Protected WithEvents txtTimeIn As Global.DevExpress.Web.ASPxEditors.ASPxDateEdit

    '''<summary>
    '''Label12 control.
    '''</summary>
    Protected WithEvents Label12 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''txtTimeOut control.
    '''</summary>
    Protected WithEvents txtTimeOut As Global.DevExpress.Web.ASPxEditors.ASPxDateEdit

    '''<summary>
    '''Label18 control.
    '''</summary>
    Protected WithEvents Label18 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Label13 control.
    '''</summary>
    Protected WithEvents Label13 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''txtLunchOut control.
    '''</summary>
    Protected WithEvents txtLunchOut As Global.DevExpress.Web.ASPxEditors.ASPxDateEdit

    '''<summary>
    '''Label14 control.
    '''</summary>
    Protected WithEvents Label14 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''txtLunchIn control.
    '''</summary>
    Protected WithEvents txtLunchIn As Global.DevExpress.Web.ASPxEditors.ASPxDateEdit

    '''<summary>
    '''Label19 control.
    '''</summary>
    Protected WithEvents Label19 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Label15 control.
    '''</summary>
    Protected WithEvents Label15 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''txtBreakOut control.
    '''</summary>
    Protected WithEvents txtBreakOut As Global.DevExpress.Web.ASPxEditors.ASPxDateEdit

    '''<summary>
    '''Label16 control.
    '''</summary>
    Protected WithEvents Label16 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''txtBreakIn control.
    '''</summary>
    Protected WithEvents txtBreakIn As Global.DevExpress.Web.ASPxEditors.ASPxDateEdit

    '''<summary>
    '''ASPxRoundPanel4 control.
    '''</summary>
    Protected WithEvents ASPxRoundPanel4 As Global.DevExpress.Web.ASPxRoundPanel.ASPxRoundPanel

    '''<summary>
    '''Label4 control.
    '''</summary>
    Protected WithEvents Label4 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''txtGPIn control.
    '''</summary>
    Protected WithEvents txtGPIn As Global.DevExpress.Web.ASPxEditors.ASPxSpinEdit

    '''<summary>
    '''Label7 control.
    '''</summary>
    Protected WithEvents Label7 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Label5 control.
    '''</summary>
    Protected WithEvents Label5 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''txtGPOut control.
    '''</summary>
    Protected WithEvents txtGPOut As Global.DevExpress.Web.ASPxEditors.ASPxSpinEdit

    '''<summary>
    '''Label9 control.
    '''</summary>
    Protected WithEvents Label9 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Label6 control.
    '''</summary>
    Protected WithEvents Label6 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''txtGPMin control.
    '''</summary>
    Protected WithEvents txtGPMin As Global.DevExpress.Web.ASPxEditors.ASPxSpinEdit

    '''<summary>
    '''Label8 control.
    '''</summary>
    Protected WithEvents Label8 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''ASPxRoundPanel2 control.
    '''</summary>
    Protected WithEvents ASPxRoundPanel2 As Global.DevExpress.Web.ASPxRoundPanel.ASPxRoundPanel

    '''<summary>
    '''chkOverTime1 control.
    '''</summary>
    Protected WithEvents chkOverTime1 As Global.DevExpress.Web.ASPxEditors.ASPxRadioButton

    '''<summary>
    '''chkOverTime2 control.
    '''</summary>
    Protected WithEvents chkOverTime2 As Global.DevExpress.Web.ASPxEditors.ASPxRadioButton

    '''<summary>
    '''Label10 control.
    '''</summary>
    Protected WithEvents Label10 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''txtOTMin control.
    '''</summary>
    Protected WithEvents txtOTMin As Global.DevExpress.Web.ASPxEditors.ASPxSpinEdit

    '''<summary>
    '''Label11 control.
    '''</summary>
    Protected WithEvents Label11 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''ASPxRoundPanel3 control.
    '''</summary>
    Protected WithEvents ASPxRoundPanel3 As Global.DevExpress.Web.ASPxRoundPanel.ASPxRoundPanel

    '''<summary>
    '''BtnEdit control.
    '''</summary>
    Protected WithEvents BtnEdit As Global.DevExpress.Web.ASPxEditors.ASPxButton

    '''<summary>
    '''btnCancel control.
    '''</summary>
    Protected WithEvents btnCancel As Global.DevExpress.Web.ASPxEditors.ASPxButton

    '''<summary>
    '''ASPxRoundPanel1 control.
    '''</summary>
    Protected WithEvents ASPxRoundPanel1 As Global.DevExpress.Web.ASPxRoundPanel.ASPxRoundPanel

End Class
