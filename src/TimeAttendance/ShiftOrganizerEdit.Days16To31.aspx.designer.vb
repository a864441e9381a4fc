Option Strict On
Option Explicit On


Partial Public Class ShiftOrganizerEdit
    Inherits System.Web.UI.Page

    '''<summary>
    '''cboOT16 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboOT16 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''lblDay17 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblDay17 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''cboWT17 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboWT17 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''chkWD17 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkWD17 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''chkND17 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkND17 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''cboOT17 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboOT17 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''lblDay18 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblDay18 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''cboWT18 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboWT18 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''chkWD18 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkWD18 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''chkND18 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkND18 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''cboOT18 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboOT18 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''lblDay19 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblDay19 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''cboWT19 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboWT19 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''chkWD19 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkWD19 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''chkND19 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkND19 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''cboOT19 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboOT19 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''lblDay20 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblDay20 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''cboWT20 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboWT20 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''chkWD20 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkWD20 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''chkND20 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkND20 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''cboOT20 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboOT20 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''lblDay21 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblDay21 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''cboWT21 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboWT21 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''chkWD21 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkWD21 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''chkND21 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkND21 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''cboOT21 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboOT21 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''lblDay22 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblDay22 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''cboWT22 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboWT22 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''chkWD22 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkWD22 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''chkND22 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkND22 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''cboOT22 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboOT22 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''lblDay23 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblDay23 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''cboWT23 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboWT23 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''chkWD23 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkWD23 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''chkND23 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkND23 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''cboOT23 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboOT23 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''lblDay24 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblDay24 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''cboWT24 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboWT24 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''chkWD24 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkWD24 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''chkND24 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkND24 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''cboOT24 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboOT24 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''lblDay25 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblDay25 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''cboWT25 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboWT25 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''chkWD25 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkWD25 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''chkND25 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkND25 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''cboOT25 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboOT25 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''lblDay26 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblDay26 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''cboWT26 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboWT26 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''chkWD26 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkWD26 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''chkND26 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkND26 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''cboOT26 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboOT26 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''lblDay27 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblDay27 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''cboWT27 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboWT27 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''chkWD27 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkWD27 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''chkND27 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkND27 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''cboOT27 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboOT27 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''lblDay28 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblDay28 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''cboWT28 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboWT28 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''chkWD28 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkWD28 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''chkND28 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkND28 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''cboOT28 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboOT28 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''lblDay29 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblDay29 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''cboWT29 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboWT29 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''chkWD29 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkWD29 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''chkND29 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkND29 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''cboOT29 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboOT29 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''lblDay30 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblDay30 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''cboWT30 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboWT30 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''chkWD30 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkWD30 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''chkND30 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkND30 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''cboOT30 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboOT30 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''lblDay31 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblDay31 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''cboWT31 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboWT31 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''chkWD31 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkWD31 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''chkND31 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents chkND31 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox

    '''<summary>
    '''cboOT31 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cboOT31 As Global.DevExpress.Web.ASPxEditors.ASPxComboBox

    '''<summary>
    '''ASPxCallbackPanel1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ASPxCallbackPanel1 As Global.DevExpress.Web.ASPxCallbackPanel.ASPxCallbackPanel

    '''<summary>
    '''btnSave control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnSave As Global.DevExpress.Web.ASPxEditors.ASPxButton

    '''<summary>
    '''btnBack control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btnBack As Global.DevExpress.Web.ASPxEditors.ASPxButton

    '''<summary>
    '''ASPxRoundPanel1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ASPxRoundPanel1 As Global.DevExpress.Web.ASPxRoundPanel.ASPxRoundPanel
End Class
