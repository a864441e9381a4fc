' Lets a user set the pointer on the door controller whose address and tag are kept in session. On
' save, it reads the controller's current pointer through a COM client. If that value differs from
' the entered one, and is not zero, it logs in, writes the new pointer and logs out. It then shows
' a localized alert and writes an audit entry. The page culture comes from session key "DL" and
' defaults to en-US.
Imports System.Globalization
Imports System.Threading
Imports System.Runtime.InteropServices
Imports TorteRix

Partial Public Class DoorPointer
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    Protected ReadOnly Property Profile() As System.Web.Profile.DefaultProfile
        Get
            Return DirectCast(Context.Profile, System.Web.Profile.DefaultProfile)
        End Get
    End Property

    Protected ReadOnly Property ApplicationInstance() As System.Web.HttpApplication
        Get
            Return Context.ApplicationInstance
        End Get
    End Property

    ''' <summary>
    ''' A missing or empty "DL" session value falls back to en-US, and the chosen culture drives the
    ''' GetLocalResourceObject lookups used on save.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim lang As String
        If Not Session("DL") = "" Then
            lang = Session("DL").ToString()
        Else
            lang = "en-US"
        End If

        UICulture = lang
        Culture = lang
        Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture(lang)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(lang)
        MyBase.InitializeCulture()
    End Sub


    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Session("PTag") must already be set, because calling ToString on a missing value throws.
        txtController.Text = Session("PTag").ToString()
    End Sub

    Protected Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        Response.Redirect("~/Main.aspx")
    End Sub

    Protected Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        Dim display As String
        Dim script As String
        Dim ErrorCode As Integer
        Dim ProductCode As String

        Dim CurDoor As Integer
        Dim PntDoor As Integer

        Dim sdk = New Utility
        sdk.UseSDK()

        Dim falco As TorteRix.FalcoCommandClient

        falco = New TorteRix.FalcoCommandClient
        ErrorCode = 0
        ProductCode = ""

        ' The call fills CurDoor and PntDoor by reference, and a result of zero means the read
        ' succeeded.
        ErrorCode = falco.FalcoGetTrPtr(Session("PDoorIP").ToString(), 2003, 0, CurDoor, PntDoor, ProductCode)
        If ErrorCode = 0 Then
            ' A write happens only when the entered pointer differs and the controller's pointer
            ' is nonzero. For example, current 5 and entered 5 skips the write, but the alert is
            ' still shown without " !".
            If CurDoor <> txtPointer.Value And CurDoor <> 0 Then
                ErrorCode = falco.FalcoLogin(Session("PDoorIP").ToString(), 2003, 0, "0123456789", ProductCode)
                If ErrorCode = 0 Then
                    ErrorCode = falco.FalcoSetTrPtr(Session("PDoorIP").ToString(), 2003, 0, CInt(txtPointer.Value), PntDoor, ProductCode)
                    If ErrorCode = 0 Then
                    End If
                End If
                ' Logout runs after every login attempt, including one that failed.
                ErrorCode = falco.FalcoLogout(Session("PDoorIP").ToString(), 2003, 0, ProductCode)
            End If
            display = GetLocalResourceObject("String1").ToString() & txtController.Text
        Else
            ' The trailing " !" marks a failed read of the current pointer.
            display = GetLocalResourceObject("String1").ToString() & txtController.Text & " !"
        End If
        Marshal.ReleaseComObject(falco)

        script = ""
        script = "<script>"
        ' The message is escaped so it cannot end the quoted JavaScript string.
        script += "alert('" & JsStringEncode(display) & "');"
        script += "</script>"
        Response.Write(script)

        sdk.ReleaseSDK()
        sdk = Nothing

        Dim Audit = New Utility()
        ' The audit entry is written whether or not the pointer was changed.
        Audit.AuditTrial(Request.UserHostName.ToString(), Session("Username").ToString(), "Door Pointer", "Door Controller Pointer", "Reset Door Pointer at : " & txtController.Text & "  (" & txtPointer.Value & ")")
        Audit = Nothing
    End Sub

    Private Shared Function JsStringEncode(ByVal value As String) As String
        If value Is Nothing Then Return String.Empty
        Dim sb As New System.Text.StringBuilder()
        For Each c As Char In value
            If Char.IsLetterOrDigit(c) OrElse c = " "c Then
                sb.Append(c)
            Else
                sb.AppendFormat("\u{0:x4}", Convert.ToInt32(c))
            End If
        Next
        Return sb.ToString()
    End Function

End Class
