Partial Public Class ShiftOrganizerEdit
    Inherits System.Web.UI.Page

    '''<summary>
    '''Label5 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Label5 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Label6 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Label6 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Label8 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Label8 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Label7 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Label7 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblDay1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblDay1 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''cboWT1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboWT1 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''chkWD1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkWD1 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''chkND1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkND1 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''cboOT1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboOT1 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''lblDay2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblDay2 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''cboWT2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboWT2 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''chkWD2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkWD2 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''chkND2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkND2 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''cboOT2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboOT2 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''lblDay3 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblDay3 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''cboWT3 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboWT3 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''chkWD3 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkWD3 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''chkND3 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkND3 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''cboOT3 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboOT3 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''lblDay4 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblDay4 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''cboWT4 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboWT4 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''chkWD4 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkWD4 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''chkND4 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkND4 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''cboOT4 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboOT4 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''lblDay5 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblDay5 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''cboWT5 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboWT5 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''chkWD5 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkWD5 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''chkND5 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkND5 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''cboOT5 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboOT5 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''lblDay6 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblDay6 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''cboWT6 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboWT6 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''chkWD6 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkWD6 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''chkND6 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkND6 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''cboOT6 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboOT6 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''lblDay7 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblDay7 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''cboWT7 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboWT7 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''chkWD7 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkWD7 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''chkND7 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkND7 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''cboOT7 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboOT7 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''lblDay8 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblDay8 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''cboWT8 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboWT8 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''chkWD8 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkWD8 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''chkND8 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkND8 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''cboOT8 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboOT8 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''lblDay9 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblDay9 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''cboWT9 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboWT9 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''chkWD9 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkWD9 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''chkND9 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkND9 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''cboOT9 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboOT9 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''lblDay10 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblDay10 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''cboWT10 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboWT10 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''chkWD10 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkWD10 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''chkND10 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkND10 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''cboOT10 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboOT10 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''lblDay11 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblDay11 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''cboWT11 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboWT11 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''chkWD11 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkWD11 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''chkND11 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkND11 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''cboOT11 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboOT11 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''lblDay12 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblDay12 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''cboWT12 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboWT12 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''chkWD12 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkWD12 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''chkND12 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkND12 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''cboOT12 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboOT12 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''lblDay13 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblDay13 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''cboWT13 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboWT13 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''chkWD13 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkWD13 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''chkND13 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkND13 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''cboOT13 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboOT13 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''lblDay14 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblDay14 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''cboWT14 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboWT14 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''chkWD14 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkWD14 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''chkND14 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkND14 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''cboOT14 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboOT14 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''lblDay15 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblDay15 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''cboWT15 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboWT15 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''chkWD15 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkWD15 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''chkND15 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkND15 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''cboOT15 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboOT15 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''lblDay16 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblDay16 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''cboWT16 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboWT16 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''chkWD16 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkWD16 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''chkND16 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkND16 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

End Class
