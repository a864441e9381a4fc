' Shows the card number, name and photo of the cardholder from one transaction row, then keeps
' checking for a different card and reloads itself when one appears. Page_Load takes the row
' either from the newest tblTransaction entry (when the URL has a query string) or from the SQL
' text held in Session("TGSQL2"). It stores the card in Session("TrackID") and fetches the photo
' from CardDB. The callback reruns the session query and compares it with TrackID; on a change it
' enables timer2, whose tick writes a script that navigates back to this page.
Imports System.Data.SqlClient
Imports System.Configuration

Public Class CardUserInfo
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Applies the session language to the page and to the thread before controls are built, so
    ''' resources and formats follow it; a missing or empty Session("DL") falls back to en-US.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim Culture As String

        If Not Session("DL") = "" Then
            Culture = Session("DL").ToString
        Else
            Culture = "en-US"
        End If

        Me.UICulture = Culture
        Me.Culture = Culture

        System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(Culture)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(Culture)

        MyBase.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim strQuery As String, i As Integer
        ' Any query string puts "?" past position 0, so i > 0 selects the newest-transaction
        ' query.
        i = Request.Url.ToString().IndexOf("?")
        Dim byteArray As Byte()

        If Not Page.IsPostBack Then
            If i > 0 Then
                Me.Aspxtimer1.Enabled = False
                Me.timer.Enabled = False

                strQuery = "SELECT TOP 1 ID, TrDate, TrTime,TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, [Transaction], TrCode, TrController, TrName, IsAlarm, IsAcknowledged, Type, TrCamTag, TransacReason,TrCurrentPtr, TrFilename, TrPlateNo FROM tblTransaction  ORDER BY ID DESC"
            Else
                ' Without a query string, the session's SQL text is run as is; only its first row
                ' is read, and that row must have CardNo and TrName columns.
                strQuery = Session("TGSQL2").ToString
            End If

            Dim cn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            cn.Open()
            Dim cmd As SqlCommand = New SqlCommand(strQuery, cn)
            Dim reader As SqlDataReader = cmd.ExecuteReader()
            If reader.Read Then
                lblCard.Text = reader("CardNo").ToString()
                lblName.Text = reader("TrName").ToString()
            End If
            reader.Close()

            ' TrackID is the baseline that the callback compares against and the key used in the
            ' photo URL; if no row was read, it is whatever the label already held.
            Session("TrackID") = lblCard.Text
            strQuery = "Select * from CardDB WHere CardNo=@CardNo"
            Dim cmd1 As SqlCommand = New SqlCommand(strQuery, cn)
            cmd1.Parameters.AddWithValue("@CardNo", If(lblCard.Text, ""))
            reader = cmd1.ExecuteReader()
            If reader.Read Then
                If Not IsDBNull(reader("Photo")) Then byteArray = CType(reader("Photo"), Byte())
            End If
            reader.Close()
            cn.Close()

            ' The image changes only when CardDB holds a non-null Photo: an empty byte array gets
            ' the placeholder, and anything else gets the GetImage.aspx URL for this card; with no
            ' photo, the markup's ImageUrl stays.
            If Not byteArray Is Nothing Then
                If byteArray.Length < 1 Then
                    Me.Image1.ImageUrl = "~/webimage/nophoto.jpg"
                Else
                    Me.Image1.ImageUrl = "~/Card/GetImage.aspx?CardNo=" & Session("TrackID").ToString
                End If
            End If
        End If
    End Sub
    Protected Sub ASPxCallbackPanel1_Callback(ByVal source As Object, ByVal e As DevExpress.Web.ASPxClasses.CallbackEventArgsBase) Handles ASPxCallbackPanel1.Callback
        Dim strQuery As String = Session("TGSQL2").ToString
        Dim cn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        cn.Open()
        Dim cmd As SqlCommand = New SqlCommand(strQuery, cn)
        Dim reader As SqlDataReader = cmd.ExecuteReader()
        Dim bFound As Boolean = False, strID As String
        If reader.Read Then
            strID = Session("TrackID")
            ' Only the first row counts, and only a card number different from TrackID triggers a
            ' reload; TrackID is updated at once, so the same card does not trigger twice.
            If Not Session("TrackID") = reader("CardNo").ToString() Then
                bFound = True
                Session("TrackID") = reader("CardNo").ToString()
            End If
        End If

        reader.Close()
        cn.Close()

        If bFound Then
            ' The reload is deferred to timer2's tick rather than done inside the callback.
            Me.timer2.Enabled = True
        End If
    End Sub

    Protected Sub timer2_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timer2.Tick
        ' The written script reloads the page without a query string, so Page_Load runs the
        ' session query again and shows the new card.
        Me.timer2.Enabled = False

        Dim strS As String = ""
        strS = "<script>"
        strS = strS & "window.location = 'CardUserInfo.aspx';"
        strS = strS & "</script>"
        Response.Write(strS)

        Me.timer2.Enabled = False
    End Sub
End Class
