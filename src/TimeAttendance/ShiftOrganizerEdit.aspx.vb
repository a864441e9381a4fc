Imports DevExpress.Web.ASPxScheduler.Controls
Imports DevExpress.Web.ASPxScheduler
Imports DevExpress.Web.ASPxEditors

Partial Public Class ShiftOrganizerEdit
    Inherits System.Web.UI.Page

    '''<summary>
    '''Label1 control.
    '''</summary>
    Protected WithEvents Label1 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''txtWorkTimeName control.
    '''</summary>
    Protected WithEvents txtWorkTimeName As Global.DevExpress.Web.ASPxEditors.ASPxTextBox

    '''<summary>
    '''Label2 control.
    '''</summary>
    Protected WithEvents Label2 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''txtDesc control.
    '''</summary>
    Protected WithEvents txtDesc As Global.DevExpress.Web.ASPxEditors.ASPxTextBox

    '''<summary>
    '''Label3 control.
    '''</summary>
    Protected WithEvents Label3 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''cboMonth control.
    '''</summary>
    Protected WithEvents cboMonth As Global.DevExpress.Web.ASPxScheduler.Controls.MonthEdit

    '''<summary>
    '''cboYear control.
    '''</summary>
    Protected WithEvents cboYear As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''btnBrowse control.
    '''</summary>
    Protected WithEvents btnBrowse As Global.DevExpress.Web.ASPxEditors.ASPxButton

    '''<summary>
    '''Label4 control.
    '''</summary>
    Protected WithEvents Label4 As Global.System.Web.UI.WebControls.Label

    ''' <summary>
    ''' ASP.NET compiles the .aspx markup into a class that inherits this one, and it creates each
    ''' page instance through this parameterless constructor.
    ''' </summary>
    Public Sub New()
    End Sub

End Class
