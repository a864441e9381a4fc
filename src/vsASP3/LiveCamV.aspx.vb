Imports System.Data.SqlClient
Imports System.Configuration


Partial Public Class LiveCamV
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' On first load only, this resolves the camera's connection details into Session and the
    ''' hidden fields, sets the refresh timer and shows the first snapshot. On postbacks none of
    ''' this runs, and the hidden fields keep their values from view state.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load


        ' ind is greater than 0 only when the request URL has a query string. Without one, the
        ' page reuses the Session values stored by an earlier request.
        Dim ind As Integer = Request.Url.ToString.IndexOf("?")
        If Not Page.IsPostBack Then
            If ind > 0 Then
                Using scon As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
                scon.Open()
                Dim cmduser As New SqlCommand("select *,'tcp://' + Table11_02 + ':' + Table11_04 as aURL from Table11 Inner Join Table16 ON Table11.Table11_01 = Table16.Table16_01 Where Table16.Table16_02=@CamID", scon)
                cmduser.Parameters.AddWithValue("@CamID", Convert.ToString(Request.Params("CamID")))
                Dim drd As SqlDataReader
                drd = cmduser.ExecuteReader
                ' Only the first matching row is used. With no match, every Session key is set to
                ' an empty string, so details from a previously viewed camera do not carry over.
                If drd.Read Then
                    Session("SIP") = drd("aURL").ToString
                    Session("SPORT") = drd("Table11_03").ToString
                    Session("SCAMID") = drd("Table16_03").ToString
                    Session("SID") = drd("Table11_05").ToString
                    Session("SPASS") = drd("Table11_06").ToString
                Else
                    Session("SIP") = ""
                    Session("SPORT") = ""
                    Session("SCAMID") = ""
                    Session("SID") = ""
                    Session("SPASS") = ""
                End If
                drd.Close()
                scon.Close()
                End Using

                ' A fresh GUID is made on each first load and passed to the snapshot page as UID.
                GUID.Value = GetGuid()
                hURL.Value = Session("SIP")
                hSID.Value = Session("SID")
                hSPASS.Value = Session("SPASS")
                hCAMID.Value = Session("SCAMID")
                ' Val returns 0 for a missing or non-numeric setting, so any value at or below
                ' 1000 becomes a 1000 ms interval; for example, "500" gives 1000 and "2500" gives
                ' 2500.
                If Val(ConfigurationManager.AppSettings("VerintInterval")) <= 1000 Then
                    timer.Interval = 1000
                Else
                    timer.Interval = CInt(Val(ConfigurationManager.AppSettings("VerintInterval")))
                End If
                ' The timer stays disabled when no camera address was found, so it never polls an
                ' empty URL.
                If Trim(hURL.Value) = "" Then
                    timer.Enabled = False
                Else
                    timer.Enabled = True
                End If

            Else

                ' This is the same setup as above, but it takes the values left in Session by an
                ' earlier request. A missing SIP entry leaves hURL empty, which disables the
                ' timer.
                GUID.Value = GetGuid()
                hURL.Value = Session("SIP")
                hSID.Value = Session("SID")
                hSPASS.Value = Session("SPASS")
                hCAMID.Value = Session("SCAMID")
                If Val(ConfigurationManager.AppSettings("VerintInterval")) <= 1000 Then
                    timer.Interval = 1000
                Else
                    timer.Interval = CInt(Val(ConfigurationManager.AppSettings("VerintInterval")))
                End If
                If Trim(hURL.Value) = "" Then
                    timer.Enabled = False
                Else
                    timer.Enabled = True
                End If
            End If

            ' The first image URL is built immediately rather than waiting for the first timer
            ' tick.
            RefreshImage2()
        End If

    End Sub
    ''' <summary>
    ''' Each panel callback rebuilds the snapshot URL from the hidden fields, which carry the camera
    ''' details between requests.
    ''' </summary>
    Protected Sub ASPxCallbackPanel1_Callback(ByVal source As Object, ByVal e As DevExpress.Web.ASPxClasses.CallbackEventArgsBase) Handles ASPxCallbackPanel1.Callback
        RefreshImage2()
    End Sub
    Private Sub RefreshImage2()
        Try
            ' The label is cleared first so that, if building the URL throws, the label stays
            ' blank instead of showing an old time.
            lblTime.Text = ""
            ' RND is the current time to the second, for example "14:05:09", so consecutive
            ' refreshes produce different URLs and the browser fetches a new image.
            Image1.ImageUrl = "NextivaSnapshot.aspx?UID=" & GUID.Value & "&AURL=" & hURL.Value & "&ID=" & hSID.Value & "&PASS=" & hSPASS.Value & "&CAMID=" & hCAMID.Value & "&DFROM=1&RND=" & Format(Now, "HH:mm:ss")
            lblTime.Text = Format(Now, "dd-MM-yyyy HH:mm:ss")
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Each call returns a new random GUID in its hyphenated 36-character text form.
    ''' </summary>
    Public Function GetGuid() As String
        Return System.Guid.NewGuid().ToString

    End Function


    Protected Sub ASPxButton1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ASPxButton1.Click
        Try
            lblTime.Text = ""
            ' Unlike RefreshImage2, this URL has no RND value.
            Image1.ImageUrl = "NextivaSnapshot.aspx?UID=" & GUID.Value & "&AURL=" & hURL.Value & "&ID=" & hSID.Value & "&PASS=" & hSPASS.Value & "&CAMID=" & hCAMID.Value & "&DFROM=1"
            ' The label shows the full snapshot URL instead of a timestamp.
            lblTime.Text = "NextivaSnapshot.aspx?UID=" & GUID.Value & "&AURL=" & hURL.Value & "&ID=" & hSID.Value & "&PASS=" & hSPASS.Value & "&CAMID=" & hCAMID.Value & "&DFROM=1"
        Catch ex As Exception

        End Try

    End Sub
End Class
