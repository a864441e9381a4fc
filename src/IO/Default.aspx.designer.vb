Public Class IO_Default
    Inherits Global.System.Web.UI.Page
    Implements Global.System.Web.SessionState.IRequiresSessionState

    Protected WithEvents Label2 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label3 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label7 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox1 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label8 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox2 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label9 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox3 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label10 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox4 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label13 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox5 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label14 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox6 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label15 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox7 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label16 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox8 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label17 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox9 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label18 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox10 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label19 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox11 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label20 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox12 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label21 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox13 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label22 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox14 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label23 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox15 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label24 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox16 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label25 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox17 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label26 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox18 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label27 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox19 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label28 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox20 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label29 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox21 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label30 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox22 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label31 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox23 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label32 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox24 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label33 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox25 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label34 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox26 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label35 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox27 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label36 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox28 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label37 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox29 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label38 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox30 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label39 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox31 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label40 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox32 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label1 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label4 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label5 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox33 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label6 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox34 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label11 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox35 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label12 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox36 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label41 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox37 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label42 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox38 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label43 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox39 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label44 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox40 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label45 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox41 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label46 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox42 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label47 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox43 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label48 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox44 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label49 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox45 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label50 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox46 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label51 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox47 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label52 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox48 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label53 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox49 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label54 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox50 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label55 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox51 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label56 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox52 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label57 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox53 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label58 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox54 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label59 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox55 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label60 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox56 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label61 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox57 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label62 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox58 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label63 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox59 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label64 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox60 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label65 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox61 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label66 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox62 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label67 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox63 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents Label68 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxCheckBox64 As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    Protected ReadOnly Property Profile() As Global.System.Web.Profile.DefaultProfile
        Get
            Return CType(Me.Context.Profile, Global.System.Web.Profile.DefaultProfile)
        End Get
    End Property

    Protected ReadOnly Property ApplicationInstance() As Global.System.Web.HttpApplication
        Get
            Return CType(Me.Context.ApplicationInstance, Global.System.Web.HttpApplication)
        End Get
    End Property
End Class
