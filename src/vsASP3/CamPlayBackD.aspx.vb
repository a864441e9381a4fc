Imports System.Data
Imports System.Data.SqlClient
Imports Verint.VideoSolutions.Business.Client
Imports System.Web.HttpApplication
Imports DevExpress.Web.ASPxGridView

Imports DevExpress.XtraPrinting
Imports DevExpress.Web.ASPxEditors

Imports System.Globalization
Imports System.Threading
Imports System.Text
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraReports.Web


Partial Public Class CamPlayBackD
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Culture comes from the session "DL" value; a missing or empty value falls back to "en-US",
    ''' because VB treats Nothing as equal to "" in this comparison. Running here, before controls
    ''' are built, lets resource lookups and date parsing below use it.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim selectedLanguage As String
        If Not Session("DL") = "" Then
            selectedLanguage = Session("DL").ToString()
        Else
            selectedLanguage = "en-US"
        End If

        UICulture = selectedLanguage
        Culture = selectedLanguage
        ' CreateSpecificCulture turns even a neutral name such as "pt" into a specific culture,
        ' which date and number formatting need.
        Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture(selectedLanguage)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(selectedLanguage)

        MyBase.InitializeCulture()

    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' These session values are set before this page is opened. "wTime" is shown as text here
        ' and is also converted to a DateTime below, so it has to be a value the current culture
        ' can convert.
        txtDateTime.Text = CType(Session.Item("wTime"), String)
        txtTransaction.Text = CType(Session.Item("wTransaction"), String)
        txtDoor.Text = CType(Session.Item("wDoor"), String)

        Dim DC As DateTime = CType(Session.Item("wTime"), DateTime)
        Dim CamName As String
        Dim conn As SqlConnection
        Dim cmd As SqlCommand
        Dim ServerName As String
        Dim aCAMIP As String
        Dim aCAMPORT As String
        Dim aCAMPUSER As String = ""
        Dim aCAMPASS As String = ""
        Dim RawAuth As Byte()
        Dim RawAuth2 As Byte()
        Dim aCamConnStr As String = ""
        ' The playback window is one second long: a time of 14:05:30 gives a start of 14:05:30 and
        ' an end of 14:05:31. AddSeconds works on the whole DateTime, so 23:59:59 carries the end
        ' into the next day.
        Dim StartTime As String = Format(DC, "MM/dd/yyyy HH:mm:ss")
        Dim aCam As String
        Dim EndingTime As String

        EndingTime = Format(DC.AddSeconds(1), "MM/dd/yyyy HH:mm:ss")

        ' The join finds the recording server that owns the camera named in "wCamName", and only
        ' the first matching row is read. With no match, the server name, address and port stay
        ' Nothing, and the user and password stay "".
        conn = New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        Try
        conn.Open()
        cmd = New SqlCommand("select * from Table11 Inner Join Table16 ON Table11.Table11_01 = Table16.Table16_01 Where Table16.Table16_02=@CamName", conn)
        cmd.Parameters.AddWithValue("@CamName", Convert.ToString(Session.Item("wCamName")))
        Dim dr As SqlDataReader = cmd.ExecuteReader
        If dr.Read Then
            ServerName = dr("Table11_01").ToString
            aCAMIP = dr("Table11_02").ToString
            aCAMPORT = dr("Table11_03").ToString

            aCAMPUSER = dr("Table11_05").ToString
            aCAMPASS = dr("Table11_06").ToString
        End If
        dr.Close()
        Finally
        conn.Close()
        End Try

        ' The credentials are Base64-encoded UTF-8. Base64 output has no commas or colons, so
        ' these values cannot break the comma-separated "key:value" connection string. Empty
        ' credentials encode to "".
        RawAuth = System.Text.Encoding.UTF8.GetBytes(aCAMPUSER)
        RawAuth2 = System.Text.Encoding.UTF8.GetBytes(aCAMPASS)

        aCamConnStr = ""
        ' The string has the form "NA:<server>,AD:<ip>,PO:<port>,US:<b64 user>,PW:<b64
        ' password>,CM:1", built from the columns read above.
        aCamConnStr = "NA:" & ServerName & ",AD:" & aCAMIP & ",PO:" & aCAMPORT & ",US:" & Convert.ToBase64String(RawAuth) & ",PW:" & Convert.ToBase64String(RawAuth2) & ",CM:1"

        ' The camera is named together with its server, so the player can find it through the
        ' connection string above.
        CamName = "NA:" & Session("wCamName") & ",SV:" & ServerName & ""
        aCam = ""

        ' The player control is emitted as an HTML object tag. The connection, the camera and the
        ' start and end times reach it only through these param values.
        aCam += "<object classid='clsid:845981D8-8351-4942-9013-ED8784360912' codebase='XDigiPlayback.OCX#6,3,0,0' width=600 height=780 align=center hspace=0 vspace=0>"
        aCam += "<param name='ConnectionString' value='" & aCamConnStr & "' />"
        aCam += "<param name='Language' value='2' />"
        aCam += "<param name='AutoLoadCameras' value='" & CamName & "' />"
        aCam += "<param name='PlaybackInitialDateTime' value='" & StartTime & "' />"
        aCam += "<param name='PlaybackFinalDateTime' value='" & EndingTime & "' />"
        aCam += "<param name='AutoLoadScreenStyleID' value='1399' />"
        aCam += "</object>"

        ' Response.Write during Load puts the tag in the output ahead of the page's own rendered
        ' markup.
        Response.Write(aCam)

    End Sub
End Class
