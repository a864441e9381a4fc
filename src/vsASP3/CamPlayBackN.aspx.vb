Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Configuration
Imports DevExpress.Web.ASPxGridView

Partial Class CamPlayBackN
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Fills the event fields from session, looks up the named camera's connection details and
    ''' emits them as client-side script variables for playback; any failure after the label step
    ''' writes the exception message instead of registering the script.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Labels are translated only on first load; a missing Lang parameter makes ToString throw
        ' on Nothing, which the empty Catch swallows, leaving the default labels.
        If Page.IsPostBack = False Then
            Try
                If Page.Request.Item("Lang").ToString = "pt-BR" Then
                    lblSpeed.Text = "Velocidade"
                    lblSave.Text = "Salvar"
                    lbldoor.Text = "Porta :"
                    lblTransaction.Text = "Evento :"
                    lblDatetime.Text = "Data e Hora :"
                End If
            Catch ex As Exception

            End Try

        End If

        Try
            txtDateTime.Text = Session("wTime")
            txtTransaction.Text = Session("wTransaction")
            txtDoor.Text = Session("wDoor")

            Dim sIP As String
            Dim sPort As String
            Dim sCamID As Integer
            Dim sID As String
            Dim sPassword As String
            Dim sCamName As String

            Dim iRealCam As Integer
            Dim sScript As String

            'Default
            sIP = "10.0.0.103"
            ' These defaults survive when no database row matches the camera name.
            sPort = "5160"
            iRealCam = 0
            sCamID = 0
            sID = ""
            sPassword = ""
            sCamName = "axis1"


            Dim dtTime As Date
            Dim strDateSp1 As String
            Dim strDateSp2 As String

            ' A missing or non-date wTime value throws here and ends the method through the outer
            ' Catch, so no script is registered.
            dtTime = Session("wTime")

            strDateSp1 = Format(dtTime, "yyyyMMddHHmmss")
            ' The playback window is one second wide: an event at 14:05:09 gives a StartTime
            ' ending in 140509 and an EndTime ending in 140510.
            strDateSp2 = Format(dtTime.AddSeconds(1), "yyyyMMddHHmmss")

            ' A missing session value compares equal to an empty string in VB, so the default
            ' camera name is kept.
            If Not Session("wCamName") = "" Then
                sCamName = Session("wCamName")
            End If

            Dim conn As SqlConnection
            Dim cmd As SqlCommand
            Dim dr As SqlDataReader

            conn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            Try
            conn.Open()
            cmd = New SqlCommand("select * from Table11 Inner Join Table16 ON Table11.Table11_01 = Table16.Table16_01 Where Table16.Table16_02=@CamName", conn)
            cmd.Parameters.AddWithValue("@CamName", sCamName)
            dr = cmd.ExecuteReader
            ' Only the first joined row is used; its Table16_03 text must convert to an integer or
            ' the outer Catch reports the error.
            If dr.Read Then
                sIP = dr("Table11_02").ToString
                sPort = dr("Table11_04").ToString
                sID = dr("Table11_05").ToString
                sPassword = dr("Table11_06").ToString
                iRealCam = CInt(dr("Table16_03").ToString)
            End If
            dr.Close()
            Finally
            ' Finally closes the connection even when the query or the conversion fails.
            conn.Close()
            End Try

            Dim strBinNo As String
            Dim strBinResult As String
            strBinNo = "00000000000000000000000000000000"

            sScript = "<script language='javascript'>"

            sScript = sScript & "var sTime = '" & Session("wTime") & "';"
            sScript = sScript & "var StartTime = '" & strDateSp1 & "';"
            sScript = sScript & "var EndTime = '" & strDateSp2 & "';"

            sScript = sScript & "var sIP = '" & HttpUtility.JavaScriptStringEncode(sIP) & "';"
            sScript = sScript & "var sPort = '" & sPort & "';"

            ' sRealCamID carries the unadjusted value; only sCamID below uses the value reduced by
            ' 32 when it exceeds 32.
            sScript = sScript & "var sRealCamID = '" & iRealCam & "';"

            If iRealCam > 32 Then iRealCam = iRealCam - 32
            ' The string is a 1 followed by iRealCam zeros, so the result is 2 to that power:
            ' camera 3 gives 8, and camera 35 becomes 3 and also gives 8; a value below 0 or above
            ' 32 at this point makes Substring throw.
            strBinResult = Bin_To_Dec("1" & strBinNo.Substring(0, iRealCam))
            sScript = sScript & "var sCamID = '" & strBinResult & "';"

            sScript = sScript & "var sID = '" & HttpUtility.JavaScriptStringEncode(sID) & "';"
            sScript = sScript & "var sPassword = '" & HttpUtility.JavaScriptStringEncode(sPassword) & "';"
            sScript = sScript & "var sCamName = '" & HttpUtility.JavaScriptStringEncode(sCamName) & "';"
            sScript = sScript & "</script>"
            Page.RegisterClientScriptBlock("KAKAKANPlay", sScript)

        Catch ex As Exception
            Response.Write(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Reads the digit string from its rightmost character leftward, adding 2^(position-1) for each
    ''' nonzero digit; "101" gives 1 + 4 = 5, and an empty string gives 0.
    ''' </summary>
    Function Bin_To_Dec(ByVal Bin As String)
        Dim Dec As Double = 0
        Dim iLen, iTemp As Integer
        Dim iTempPow As Integer
        iLen = Len(Bin)
        For iTempPow = 1 To iLen
            iTemp = Val(Mid(Bin, iLen, 1))
            iLen = iLen - 1
            If iTemp = "0" Then
                ' do nothing
            Else
                Dec = Dec + Math.Pow(2, iTempPow - 1)
            End If
        Next
        Return Dec
    End Function


End Class
