Option Strict On
Option Explicit On

Partial Public Class EditHoliday

    Protected WithEvents lblMessage As Global.System.Web.UI.WebControls.Label

    Protected WithEvents Label1 As Global.System.Web.UI.WebControls.Label

    Protected WithEvents txtHolidayNo As Global.DevExpress.Web.ASPxEditors.ASPxSpinEdit

    Protected WithEvents Label3 As Global.System.Web.UI.WebControls.Label

    Protected WithEvents txtDesc As Global.System.Web.UI.WebControls.TextBox

    Protected WithEvents Label4 As Global.System.Web.UI.WebControls.Label

    Protected WithEvents txtMonth As Global.DevExpress.Web.ASPxEditors.ASPxSpinEdit

    Protected WithEvents Label5 As Global.System.Web.UI.WebControls.Label

    Protected WithEvents txtDay As Global.DevExpress.Web.ASPxEditors.ASPxSpinEdit

    Protected WithEvents Label6 As Global.System.Web.UI.WebControls.Label

    Protected WithEvents txtTimeSet As Global.System.Web.UI.WebControls.DropDownList

    Protected WithEvents BtnEdit As Global.DevExpress.Web.ASPxEditors.ASPxButton

    Protected WithEvents ASPxButton1 As Global.DevExpress.Web.ASPxEditors.ASPxButton

    Protected WithEvents ASPxRoundPanelBody As Global.DevExpress.Web.ASPxRoundPanel.ASPxRoundPanel

    Protected WithEvents Label7 As Global.System.Web.UI.WebControls.Label

    Protected WithEvents ASPxButton2 As Global.DevExpress.Web.ASPxEditors.ASPxButton

    Protected WithEvents ASPxButton3 As Global.DevExpress.Web.ASPxEditors.ASPxButton

    Protected WithEvents Panel1 As Global.System.Web.UI.WebControls.Panel

    Protected WithEvents Popup As Global.DevExpress.Web.ASPxPopupControl.ASPxPopupControl
End Class
