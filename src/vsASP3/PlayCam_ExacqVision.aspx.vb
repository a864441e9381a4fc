Imports Microsoft.VisualBasic

Imports System
Imports System.Web
Imports System.Security.Cryptography
Imports System.Drawing.Color

Imports Verint.VideoSolutions.Business
Imports Verint.VideoSolutions.Business.Interfaces
Imports Verint.VideoSolutions.Business.Types
Imports Verint.VideoSolutions.Security
Imports Verint.VideoSolutions.CommonLibrary


Partial Class PlayCam_ExacqVision
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' These fields are Protected, so code in the page markup can read them. They are filled only
    ''' on first load and start empty on every postback.
    ''' </summary>
    Protected ServerName As String
    Protected LoginID, LoginPassword, CameraID, CameraName As String
    Protected DayFrom, MonthFrom, YearFrom, HourFrom, MinFrom, SecFrom As String
    Protected DayTo, MonthTo, YearTo, HourTo, MinTo, SecTo As String

#Region "Properties"

    Protected ReadOnly Property Profile() As System.Web.Profile.DefaultProfile
        Get
            Return CType(Context.Profile, System.Web.Profile.DefaultProfile)
        End Get
    End Property

    Protected ReadOnly Property ApplicationInstance() As HttpApplication
        Get
            Return Context.ApplicationInstance
        End Get
    End Property

#End Region

#Region "Page events"

    ''' <summary>
    ''' On first load, copies the server, login, camera and from/to time parts from request
    ''' parameters into fields, and shows them in text boxes. On a postback it does nothing, leaving
    ''' the text boxes with their posted values.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            If Page.IsPostBack = False Then
                ' Request.Params searches query string, form, cookies and server variables. A
                ' missing key returns Nothing, and ToString on it throws, so every parameter read
                ' here must be supplied.
                ServerName = Request.Params("ServerName").ToString
                LoginID = Request.Params("LoginID").ToString
                LoginPassword = Request.Params("LoginPwd").ToString
                CameraID = Request.Params("CamID").ToString
                CameraName = Request.Params("CamName").ToString

                DayFrom = Request.Params("DayFrom").ToString
                MonthFrom = Request.Params("MonthFrom").ToString
                YearFrom = Request.Params("YearFrom").ToString
                HourFrom = Request.Params("HourFrom").ToString
                MinFrom = Request.Params("MinFrom").ToString
                SecFrom = Request.Params("SecFrom").ToString

                DayTo = Request.Params("DayTo").ToString
                MonthTo = Request.Params("MonthTo").ToString
                YearTo = Request.Params("YearTo").ToString
                HourTo = Request.Params("HourTo").ToString
                MinTo = Request.Params("MinTo").ToString
                SecTo = Request.Params("SecTo").ToString

                txtCamServer.Text = Request.Params("ServerName").ToString
                txtCamName.Text = Request.Params("CamName").ToString
                txtCamID.Text = Request.Params("CamID").ToString
                ' DoorName, TrxType and CardNo are only displayed and are not kept in any field.
                txtDoorName.Text = Request.Params("DoorName").ToString
                txtTrxType.Text = Request.Params("TrxType").ToString
                txtCardNo.Text = Request.Params("CardNo").ToString
                ' The parts are joined as day/month/year hour:min:sec without padding or
                ' validation. For example, 5, 3, 21, 9, 7 and 0 give "5/3/21 9:7:0".
                txtDateTimeFrom.Text = Request.Params("DayFrom").ToString & "/" & Request.Params("MonthFrom").ToString & "/" & Request.Params("YearFrom").ToString & " " & Request.Params("HourFrom").ToString & ":" & Request.Params("MinFrom").ToString & ":" & Request.Params("SecFrom").ToString
                txtDateTimeTo.Text = Request.Params("DayTo").ToString & "/" & Request.Params("MonthTo").ToString & "/" & Request.Params("YearTo").ToString & " " & Request.Params("HourTo").ToString & ":" & Request.Params("MinTo").ToString & ":" & Request.Params("SecTo").ToString
            End If
        Catch ex As Exception
            ' Throw without an argument rethrows the original exception with its stack trace, so
            ' this handler adds no handling of its own.
            Throw
        End Try
    End Sub


#End Region

End Class
