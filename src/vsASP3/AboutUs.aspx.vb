Imports System.Data.SqlClient
Partial Public Class AboutUs
    Inherits System.Web.UI.Page

    ' Notes to the developer:
    ' Please, do not change the name of this class.
    Protected Overrides Sub InitializeCulture()
        ' Resolves the culture from the "DL" session value before controls load; a missing or
        ' empty value compares equal to "" in VB, so it falls back to en-US.
        Dim DL As String
        If Not Session("DL") = "" Then
            DL = Session("DL").ToString
        Else
            DL = "en-US"
        End If
        UICulture = DL
        Culture = DL
        ' Formatting uses CreateSpecificCulture, which turns a neutral name such as "pt" into a
        ' specific culture, while the UI culture accepts the name as given.
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.CreateSpecificCulture(DL)
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(DL)
        MyBase.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Leaves the About page and returns to Main.aspx.
    ''' </summary>
    Protected Sub ASPxButton4_Click(sender As Object, e As EventArgs) Handles ASPxButton4.Click
        Response.Redirect("~/Main.aspx")
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim util As New Utility
        ' The product title fills both the popup header and the browser title.
        ASPxPopupControl1.HeaderText = util.GetProductTitle
        Title = util.GetProductTitle
        util = Nothing
        ' The licensed-module list is built only on the first request and is not rebuilt on
        ' postbacks.
        If Not Page.IsPostBack Then

            lblModule.Text = ""

            Dim b As New Utility
            If b.CheckAlarm Then
                ' Each enabled check appends one line ending in "<br>". For example, with alarm
                ' and video enabled, 3 controllers and 2 finger devices, the label reads "Alarm
                ' (max 4 Ext) <br>Video<br>Controller : 3<br>Finger Device : 2".
                lblModule.Text = lblModule.Text & "Alarm (max 4 Ext) " & "<br>"
            End If
            If b.CheckCarPark Then
                lblModule.Text = lblModule.Text & "Car Park" & "<br>"
            End If
            If b.CheckFireAlarm Then
                lblModule.Text = lblModule.Text & "Fire Alarm" & "<br>"
            End If
            If b.CheckGlobal Then
                lblModule.Text = lblModule.Text & "Global Antipassback" & "<br>"
            End If
            If b.CheckLCD Then
                lblModule.Text = lblModule.Text & "LCD" & "<br>"
            End If
            If b.CheckLift Then
                lblModule.Text = lblModule.Text & "Lift Access (max 4 Ext)" & "<br>"
            End If

            If b.CheckTime Then
                lblModule.Text = lblModule.Text & "Time Attendance" & "<br>"
            End If

            If b.CheckVideo Then
                lblModule.Text = lblModule.Text & "Video" & "<br>"
            End If
            If b.CheckVisitor Then
                lblModule.Text = lblModule.Text & "Visitor" & "<br>"
            End If
            If b.CheckPTZ Then
                lblModule.Text = lblModule.Text & "SMS Module" & "<br>"
            End If
            ' The two count lines are always shown, whatever the module checks return.
            lblModule.Text = lblModule.Text & "Controller : " & b.CheckQtyController & "<br>"
            lblModule.Text = lblModule.Text & "Finger Device : " & b.CheckQtyFingerPrint


            b = Nothing
        End If

        Try
            ' Runs on every request, postbacks included. Only pt-BR and es-ES replace the designer
            ' texts, and any exception is swallowed.
            If Session("DL") = "pt-BR" Then
                ASPxButton4.Text = "Voltar"
                ASPxRoundPanel1.HeaderText = "Sobre Nos"
                HyperLink1.Text = "Ativar"

            ElseIf Session("DL") = "es-ES" Then
                ASPxButton4.Text = "Volver"
                ASPxRoundPanel1.HeaderText = "Sobre nosotros"
                HyperLink1.Text = "Activar"

            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
