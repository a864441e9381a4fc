Option Strict On
Option Explicit On


Partial Public Class LiveCamN

    '''<summary>
    '''ASPxTimer1 控制項。
    '''</summary>
    '''<remarks>
    '''自動產生的欄位。
    '''修改: 將欄位宣告從設計檔案正式宣告移至程式碼後置檔案。
    '''</remarks>
    Protected WithEvents ASPxTimer1 As Global.DevExpress.Web.ASPxTimer.ASPxTimer

    '''<summary>
    '''form1 控制項。
    '''</summary>
    '''<remarks>
    '''自動產生的欄位。
    '''修改: 將欄位宣告從設計檔案正式宣告移至程式碼後置檔案。
    '''</remarks>
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    '''<summary>
    '''Profile 屬性。
    '''</summary>
    '''<remarks>
    '''自動產生的屬性。
    '''</remarks>
    Protected ReadOnly Property Profile() As System.Web.Profile.DefaultProfile
        Get
            Return CType(Me.Context.Profile, System.Web.Profile.DefaultProfile)
        End Get
    End Property

    '''<summary>
    '''ApplicationInstance 屬性。
    '''</summary>
    '''<remarks>
    '''自動產生的屬性。
    '''</remarks>
    Protected ReadOnly Property ApplicationInstance() As System.Web.HttpApplication
        Get
            Return Me.Context.ApplicationInstance
        End Get
    End Property
End Class
