Imports System.Web.Profile
Imports System.Data.SqlClient

Partial Public Class CamPlaybackV
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Runs only on the first request; postbacks skip it, so the hidden fields and date controls
    ''' must keep their values across round trips. It sets Portuguese labels when Lang is pt-BR,
    ''' copies the event details from session, and opens a playback window. It then looks up the
    ''' camera, stores its connection details and shows the first frame.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Page.IsPostBack Then
            Try
                If Convert.ToString(Page.Request("Lang")) = "pt-BR" Then
                    lblSave.Text = "Salvar"
                    lbldoor.Text = "Porta :"
                    lblTransaction.Text = "Evento :"
                    lblDatetime.Text = "Data e Hora :"
                End If
                Try
                    txtDateTime.Text = Session("wTime")
                    txtTransaction.Text = Session("wTransaction")
                    txtDoor.Text = Session("wDoor")
                    Dim aURL As String = ""
                    Dim SPASS As String = ""
                    Dim CAMID As Integer = 0
                    Dim SIP As String = ""
                    Dim SID As String = ""
                    Dim SCAMNAME As String = ""
                    ' Example: a wTime of 10:00:00 gives D1 09:59:59 and D2 10:05:00.
                    ' cboDateProcess starts at D1 and is the cursor that RefreshImage2 moves
                    ' forward.
                    Dim D1 As Date = CType(Session("wTime"), DateTime).AddSeconds(-1)
                    Dim D2 As Date = CType(Session("wTime"), DateTime).AddMinutes(5)

                    cboDateFrom.Value = D1
                    cboDateProcess.Value = D1
                    cboDateTo.Value = D2

                    ' If wCamName is empty, SCAMNAME stays "" and the query runs with an empty
                    ' name.
                    If Not Session("wCamName") = "" Then
                        SCAMNAME = Session("wCamName")
                    End If
                    Dim SQLConn As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
                    Try
                    SQLConn.Open()
                    Dim SQLcmd As SqlCommand = New SqlCommand("select *,'tcp://' + Table11_02 + ':' + Table11_04 as aURL from Table11 Inner Join Table16 ON Table11.Table11_01 = Table16.Table16_01 Where Table16.Table16_02=@CamName", SQLConn)
                    SQLcmd.Parameters.AddWithValue("@CamName", SCAMNAME)
                    Dim dr As SqlDataReader = SQLcmd.ExecuteReader()
                    ' With no matching row, the empty defaults and a CAMID of 0 go into the hidden
                    ' fields.
                    If dr.Read Then
                        aURL = dr("aURL").ToString
                        SIP = dr("Table11_03").ToString
                        CAMID = dr("Table16_03").ToString
                        SID = dr("Table11_05").ToString
                        SPASS = dr("Table11_06").ToString
                    End If
                    dr.Close()
                    Finally
                    SQLConn.Close()
                    End Try
                    ' A new GUID is made on each first load and is sent as UID to the snapshot
                    ' page.
                    GUID.Value = GetGuid()
                    hURL.Value = aURL
                    hSID.Value = SID
                    hSPASS.Value = SPASS
                    hCAMID.Value = CAMID
                    Call RefreshImage2()
                Catch ex As Exception
                    Response.Write(ex.Message)
                End Try
            Catch ex As Exception
            End Try
        End If
    End Sub

    Protected Sub ASPxCallbackPanel1_Callback(ByVal source As Object, ByVal e As DevExpress.Web.ASPxClasses.CallbackEventArgsBase) Handles ASPxCallbackPanel1.Callback
        ' Each callback shows one more frame until the cursor passes cboDateTo.
        If Not cboDateProcess.Value > cboDateTo.Value Then Call RefreshImage2()
    End Sub

    Private Sub RefreshImage2()
        Try
            lblTime.Text = ""
            If Not cboDateProcess.Value > cboDateTo.Value Then
                ' Sends the hidden-field camera details and the cursor time as DFROM, then moves
                ' the cursor forward one second. A frame at exactly 10:05:00 still shows; after
                ' that the cursor is 10:05:01 and later calls do nothing.
                Image1.ImageUrl = "NextivaSnapshotPlayBack.aspx?UID=" & GUID.Value & "&AURL=" & hURL.Value & "&ID=" & hSID.Value & "&PASS=" & hSPASS.Value & "&CAMID=" & hCAMID.Value & "&DFROM=" & Format((cboDateProcess.Value), "yyyy-MM-dd HH:mm:ss tt")
                Dim D1 As Date = cboDateProcess.Value
                cboDateProcess.Value = D1.AddSeconds(1)
            End If
        Catch ex As Exception
            ' Errors appear in lblTime instead of propagating, and lblTime is cleared at the start
            ' of each call.
            lblTime.Text = ex.Message
        End Try
    End Sub

    Function GetGuid() As String
        Return System.Guid.NewGuid().ToString()
    End Function
End Class
