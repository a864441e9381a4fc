' Shows live door activity for the controllers picked by the DoorID query value: the three newest
' CO/C0 rows and the three newest CI/Ci rows from tblTransactionLive, each with the card holder's
' photo, plus today's counts of both code groups and their difference. On the first request
' Page_Load fills the controller checkboxes, the six slots and the counts, then stores in Session
' LTGSQL2 a TOP 1 query over all four codes for the same doors. The callback panel reruns that
' query and compares the newest ID with Session LTrackID; when it differs, it enables timer2,
' whose tick makes the browser reload the page with the ticked doors. btnView_Click reloads it
' with a new quoted UnitNo list, which SafeDoorList re-quotes before it goes into SQL.
Imports System.Data.SqlClient
Imports System.Configuration.ConfigurationManager
Imports System.Web.UI.WebControls
Imports DevExpress.Web.ASPxClasses
Imports DevExpress.Web.ASPxGridView
Imports System.Threading

Public Class Group_DoorMonitoring
    Inherits System.Web.UI.Page

    Protected WithEvents Label2 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label3 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblDate As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label14 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblTime As Global.DevExpress.Web.ASPxEditors.ASPxLabel
    ''' <summary>
    ''' Shows today's C0/CO count minus the CI/Ci count, as set by LoadHeadCount.
    ''' </summary>
    Protected WithEvents lblHeadCount As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label4 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Image1 As Global.System.Web.UI.WebControls.Image
    Protected WithEvents Label5 As Global.System.Web.UI.WebControls.Label
    ''' <summary>
    ''' Slots 1 to 3 (lblCard to lblCard3, with the matching Name and DateTime labels and Image1 to
    ''' Image3) hold the newest CO/C0 rows; slots 4 to 6 hold the newest CI/Ci rows.
    ''' </summary>
    Protected WithEvents lblCard As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label6 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblName As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label12 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblDateTime As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Image2 As Global.System.Web.UI.WebControls.Image
    Protected WithEvents Label7 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblCard2 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label8 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblName2 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label16 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblDateTime2 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Image3 As Global.System.Web.UI.WebControls.Image
    Protected WithEvents Label9 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblCard3 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label11 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblName3 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label20 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblDateTime3 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblHeadCountEntry As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label10 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Image4 As Global.System.Web.UI.WebControls.Image
    Protected WithEvents Label13 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblCard4 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label15 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblName4 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label24 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblDateTime4 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Image5 As Global.System.Web.UI.WebControls.Image
    Protected WithEvents Label17 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblCard5 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label19 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblName5 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label26 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblDateTime5 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Image6 As Global.System.Web.UI.WebControls.Image
    Protected WithEvents Label21 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblCard6 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label23 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblName6 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label28 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblDateTime6 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblHeadCountExit As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblMessage As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label1 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents btnView As Global.DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents chkboxController As Global.System.Web.UI.WebControls.CheckBoxList
    Protected WithEvents ASPxRoundPanel1 As Global.DevExpress.Web.ASPxRoundPanel.ASPxRoundPanel
    ''' <summary>
    ''' Switched on by ASPxCallbackPanel1_Callback when the newest transaction ID changes; its tick
    ''' reloads the page.
    ''' </summary>
    Protected WithEvents timer2 As Global.DevExpress.Web.ASPxTimer.ASPxTimer
    Protected WithEvents ASPxCallbackPanel1 As Global.DevExpress.Web.ASPxCallbackPanel.ASPxCallbackPanel
    ''' <summary>
    ''' Enabled on the first request only when DoorID is present and not empty.
    ''' </summary>
    Protected WithEvents timer As Global.DevExpress.Web.ASPxTimer.ASPxTimer
    Protected WithEvents ASPxTimer2 As Global.DevExpress.Web.ASPxTimer.ASPxTimer
    Protected WithEvents Aspxtimer1 As Global.DevExpress.Web.ASPxTimer.ASPxTimer
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    ''' <summary>
    ''' The culture comes from Session DL. VB compares a missing session value as equal to an empty
    ''' string, so both cases fall back to en-US. CreateSpecificCulture turns a neutral name such as
    ''' fr into a specific culture, which thread formatting needs.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim lang As String = If(Not Session("DL") = "", Session("DL").ToString(), "en-US")
        Me.UICulture = lang
        Me.Culture = lang
        System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(lang)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(lang)
        MyBase.InitializeCulture()

    End Sub

    ''' <summary>
    ''' Rebuilds a comma list of UnitNo values as SQL string literals. Each part is trimmed, inner
    ''' quotes are doubled, and the value is wrapped in one pair of quotes. For example 'A1','B2'
    ''' comes back unchanged, and A1, O'K becomes 'A1','O''K'. An empty part, as in a trailing
    ''' comma, becomes ''.
    ''' </summary>
    Private Function SafeDoorList(ByVal doorList As String) As String
        Dim parts As New List(Of String)
        For Each part As String In doorList.Split(","c)
            ' Spaces are trimmed before quotes, so for an input like ' B2' the quotes at the new
            ' ends are also removed; a quote inside the value is kept and doubled on the next
            ' line.
            Dim value As String = part.Trim().Trim("'"c)
            parts.Add("'" & value.Replace("'", "''") & "'")
        Next
        Return String.Join(",", parts.ToArray())
    End Function

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' All loading happens only on the first GET. Postbacks from the checkbox view button or
        ' the timers rely on what this pass and the session hold.
        If Not Page.IsPostBack Then
            ' LoadData reads Session LTGSQL2 before this method rebuilds it below, so it sees the
            ' query stored by an earlier request in the same session.
            Call LoadInfo()
            Call LoadData()
            Call LoadHeadCount()
            Try
                ' When DoorID is missing, the ToString call below throws, and the Catch disables
                ' the timer and stores the unfiltered query.
                If (Request.Params("DoorID") Is Nothing) Then
                    timer.Enabled = False
                Else
                    timer.Enabled = True
                End If
                Dim strDoorID As String = Request.Params("DoorID").ToString

                If (strDoorID = "") Then
                    timer.Enabled = False
                End If
                ' This is a substring test, so ALL anywhere in DoorID, including inside a quoted
                ' UnitNo text, selects the query without a door filter.
                If (Request.Params("DoorID").ToString.Contains("ALL")) Then
                    ' TOP 1 with ORDER BY ID DESC gives the newest row across all four codes; the
                    ' callback compares its ID with Session LTrackID to notice new activity.
                    Session("LTGSQL2") = "SELECT TOP 1 ID, TrDate, TrTime,TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, [Transaction], TrCode, TrController, TrName, IsAlarm, IsAcknowledged, Type, TrCamTag, TransacReason,TrCurrentPtr, TrFilename, TrPlateNo FROM tblTransactionLive Where (TrCode='CI' Or TrCode='C1' Or TrCode='CO' Or TrCode='C0') ORDER BY ID DESC"
                Else
                    Session("LTGSQL2") = "SELECT TOP 1 ID, TrDate, TrTime,TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, [Transaction], TrCode, TrController, TrName, IsAlarm, IsAcknowledged, Type, TrCamTag, TransacReason,TrCurrentPtr, TrFilename, TrPlateNo FROM tblTransactionLive Where (TrCode='CI' Or TrCode='C1' Or TrCode='CO' Or TrCode='C0') "
                    If (strDoorID <> "") Then
                        Session("LTGSQL2") &= " AND UnitNo In(" & SafeDoorList(strDoorID) & ") ORDER BY ID DESC"
                    Else
                        ' An empty DoorID still yields valid SQL through a one-item list holding
                        ' an empty literal.
                        Session("LTGSQL2") &= " AND UnitNo In('') ORDER BY ID DESC"
                    End If
                End If
            Catch ex As Exception
                timer.Enabled = False
                Session("LTGSQL2") = "SELECT TOP 1 ID, TrDate, TrTime,TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, [Transaction], TrCode, TrController, TrName, IsAlarm, IsAcknowledged, Type, TrCamTag, TransacReason,TrCurrentPtr, TrFilename, TrPlateNo FROM tblTransactionLive Where (TrCode='CI' Or TrCode='C1' Or TrCode='CO' Or TrCode='C0') ORDER BY ID DESC"
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Fills the six slots, records in Session LTrackID the newest ID returned by the Session
    ''' LTGSQL2 query as the baseline for ASPxCallbackPanel1_Callback, and points each Image at
    ''' GetImage.aspx when its card's CardDB photo has bytes.
    ''' </summary>
    Public Sub LoadData()
        ' Runs only when the URL has a query string; IndexOf returns -1 without one.
        Dim i As Integer = Request.Url.ToString.IndexOf("?")
        If (i > 0) Then
            Dim myCmd As SqlCommand
            Dim myCmdEntry As SqlCommand
            Dim myCmdExit As SqlCommand

            Dim myCmd1 As SqlCommand
            Dim znMyImageFileData() As Byte
            Dim znMyImageFileData2() As Byte
            Dim znMyImageFileData3() As Byte
            Dim znMyImageFileData4() As Byte
            Dim znMyImageFileData5() As Byte
            Dim znMyImageFileData6() As Byte

            Dim SQL As String
            ' These defaults are used when DoorID contains ALL: the three newest rows of each code
            ' group with no door filter.
            Dim SQLEntry As String = "SELECT TOP 3 ID, TrDate, TrTime,TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, [Transaction], TrCode, TrController, TrName, IsAlarm, IsAcknowledged, Type, TrCamTag, TransacReason,TrCurrentPtr, TrFilename, TrPlateNo FROM tblTransactionLive Where (TrCode='CO' Or TrCode='C0') ORDER BY ID DESC"
            Dim SQLExit As String = "SELECT TOP 3 ID, TrDate, TrTime,TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, [Transaction], TrCode, TrController, TrName, IsAlarm, IsAcknowledged, Type, TrCamTag, TransacReason,TrCurrentPtr, TrFilename, TrPlateNo FROM tblTransactionLive Where (TrCode='Ci' Or TrCode='CI') ORDER BY ID DESC"


            ' Once a query string exists, DoorID must be present, since this ToString call sits
            ' outside any Try.
            If Not Request.Params("DoorID").ToString.Contains("ALL") Then
                Dim strDoorID As String = ""
                strDoorID = Request.Params("DoorID").ToString

                SQLEntry = "SELECT TOP 3 ID, TrDate, TrTime,TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, [Transaction], TrCode, TrController, TrName, IsAlarm, IsAcknowledged, Type, TrCamTag, TransacReason,TrCurrentPtr, TrFilename, TrPlateNo FROM tblTransactionLive Where (TrCode='CO' Or TrCode='C0') "
                If (strDoorID <> "") Then
                    SQLEntry &= " AND UnitNo In(" & SafeDoorList(strDoorID) & ") "
                Else
                    SQLEntry &= " AND UnitNo In('') "
                End If

                SQLEntry &= " ORDER BY ID DESC"

                SQLExit = "SELECT TOP 3 ID, TrDate, TrTime,TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, [Transaction], TrCode, TrController, TrName, IsAlarm, IsAcknowledged, Type, TrCamTag, TransacReason,TrCurrentPtr, TrFilename, TrPlateNo FROM tblTransactionLive Where (TrCode='Ci' Or TrCode='CI') "
                If (strDoorID <> "") Then
                    SQLExit &= " AND UnitNo In(" & SafeDoorList(strDoorID) & ") "
                Else
                    SQLExit &= " AND UnitNo In('') "
                End If
                SQLExit &= " ORDER BY ID DESC"
            End If

            Dim myConn As New SqlConnection(AppSettings("ConnStr"))
            myConn.Open()
            myCmdEntry = New SqlCommand(SQLEntry, myConn)

            Dim mydtr As SqlDataReader = myCmdEntry.ExecuteReader()
            ' number is the slot index within a group. If fewer than three rows come back, the
            ' remaining slots keep whatever text they already had.
            Dim number As Integer = 0
            While mydtr.Read()
                If number = 0 Then
                    Me.lblCard.Text = mydtr("CardNo").ToString
                    Me.lblName.Text = mydtr("TrName").ToString
                    Me.lblDateTime.Text = mydtr("TrDateTime").ToString

                ElseIf number = 1 Then
                    Me.lblCard2.Text = mydtr("CardNo").ToString
                    Me.lblName2.Text = mydtr("TrName").ToString
                    Me.lblDateTime2.Text = mydtr("TrDateTime").ToString

                ElseIf number = 2 Then
                    Me.lblCard3.Text = mydtr("CardNo").ToString
                    Me.lblName3.Text = mydtr("TrName").ToString
                    Me.lblDateTime3.Text = mydtr("TrDateTime").ToString

                End If
                number += 1
            End While
            mydtr.Close()


            ' Reset so that the CI/Ci rows start filling at slot 4.
            number = 0
            myCmdExit = New SqlCommand(SQLExit, myConn)
            mydtr = myCmdExit.ExecuteReader()

            While mydtr.Read()
                If number = 0 Then
                    Me.lblCard4.Text = mydtr("CardNo").ToString
                    Me.lblName4.Text = mydtr("TrName").ToString
                    Me.lblDateTime4.Text = mydtr("TrDateTime").ToString

                ElseIf number = 1 Then
                    Me.lblCard5.Text = mydtr("CardNo").ToString
                    Me.lblName5.Text = mydtr("TrName").ToString
                    Me.lblDateTime5.Text = mydtr("TrDateTime").ToString

                ElseIf number = 2 Then
                    Me.lblCard6.Text = mydtr("CardNo").ToString
                    Me.lblName6.Text = mydtr("TrName").ToString
                    Me.lblDateTime6.Text = mydtr("TrDateTime").ToString

                End If
                number += 1
            End While
            mydtr.Close()


            Try
                ' The newest ID becomes the baseline for polling. Without it, the first callback
                ' would find Session LTrackID unequal and reload at once.
                SQL = Session("LTGSQL2").ToString
                myCmd1 = New SqlCommand(SQL, myConn)
                mydtr = myCmd1.ExecuteReader()

                If mydtr.Read() Then
                    Session("LTrackID") = mydtr("ID").ToString
                End If
                mydtr.Close()

                ' Slot 1's card is always looked up, even when no CO/C0 row filled it. Slots 2 to
                ' 6 are skipped when their card text equals the fixed string in each test. Only
                ' the first matching CardDB row is read.
                SQL = "Select * from CardDB WHere CardNo=@CardNo"
                myCmd = New SqlCommand(SQL, myConn)
                myCmd.Parameters.AddWithValue("@CardNo", Me.lblCard.Text)
                mydtr = myCmd.ExecuteReader()

                If mydtr.Read() Then
                    ' When no CardDB row matches, the array stays Nothing, and the matching image
                    ' is left unchanged below.
                    znMyImageFileData = mydtr("Photo")
                End If
                mydtr.Close()
                If Not (Me.lblCard2.Text = "0000000000") Then


                    SQL = "Select * from CardDB WHere CardNo=@CardNo"
                    myCmd = New SqlCommand(SQL, myConn)
                    myCmd.Parameters.AddWithValue("@CardNo", Me.lblCard2.Text)
                    mydtr = myCmd.ExecuteReader()

                    If mydtr.Read() Then
                        znMyImageFileData2 = mydtr("Photo")
                    End If
                    mydtr.Close()

                End If

                If Not (Me.lblCard3.Text = "0000000000") Then
                    SQL = "Select * from CardDB WHere CardNo=@CardNo"
                    myCmd = New SqlCommand(SQL, myConn)
                    myCmd.Parameters.AddWithValue("@CardNo", Me.lblCard3.Text)
                    mydtr = myCmd.ExecuteReader()

                    If mydtr.Read() Then
                        znMyImageFileData3 = mydtr("Photo")
                    End If
                    mydtr.Close()

                End If

                If Not (Me.lblCard4.Text = "0000000000") Then
                    SQL = "Select * from CardDB WHere CardNo=@CardNo"
                    myCmd = New SqlCommand(SQL, myConn)
                    myCmd.Parameters.AddWithValue("@CardNo", Me.lblCard4.Text)
                    mydtr = myCmd.ExecuteReader()

                    If mydtr.Read() Then
                        znMyImageFileData4 = mydtr("Photo")
                    End If
                    mydtr.Close()

                End If


                If Not (Me.lblCard5.Text = "0000000000") Then
                    SQL = "Select * from CardDB WHere CardNo=@CardNo"
                    myCmd = New SqlCommand(SQL, myConn)
                    myCmd.Parameters.AddWithValue("@CardNo", Me.lblCard5.Text)
                    mydtr = myCmd.ExecuteReader()

                    If mydtr.Read() Then
                        znMyImageFileData5 = mydtr("Photo")
                    End If
                    mydtr.Close()

                End If
                If Not (Me.lblCard6.Text = "0000000000") Then
                    SQL = "Select * from CardDB WHere CardNo=@CardNo"
                    myCmd = New SqlCommand(SQL, myConn)
                    myCmd.Parameters.AddWithValue("@CardNo", Me.lblCard6.Text)
                    mydtr = myCmd.ExecuteReader()

                    If mydtr.Read() Then
                        znMyImageFileData6 = mydtr("Photo")
                    End If
                    mydtr.Close()

                End If


                ' The rest of the method needs no database. Finally closes the connection again,
                ' which SqlConnection permits on a closed connection.
                myConn.Close()

                ' For each slot: no CardDB row leaves ImageUrl unchanged, an empty photo shows
                ' nophoto.jpg, and any bytes give a GetImage.aspx URL keyed by the card number, so
                ' the browser fetches the picture in a separate request.
                If Not (znMyImageFileData Is Nothing) Then
                    If (znMyImageFileData.Length < 1) Then
                        Me.Image1.ImageUrl = "~/webimage/nophoto.jpg"
                    Else
                        Me.Image1.ImageUrl = "~/Card/GetImage.aspx?CardNo=" & Me.lblCard.Text
                    End If
                End If



                If Not (znMyImageFileData2 Is Nothing) Then
                    If (znMyImageFileData2.Length < 1) Then
                        Me.Image2.ImageUrl = "~/webimage/nophoto.jpg"
                    Else
                        Me.Image2.ImageUrl = "~/Card/GetImage.aspx?CardNo=" & Me.lblCard2.Text
                    End If
                End If


                If Not (znMyImageFileData3 Is Nothing) Then
                    If (znMyImageFileData3.Length < 1) Then
                        Me.Image3.ImageUrl = "~/webimage/nophoto.jpg"
                    Else
                        Me.Image3.ImageUrl = "~/Card/GetImage.aspx?CardNo=" & Me.lblCard3.Text
                    End If
                End If


                If Not (znMyImageFileData4 Is Nothing) Then
                    If (znMyImageFileData4.Length < 1) Then
                        Me.Image4.ImageUrl = "~/webimage/nophoto.jpg"
                    Else
                        Me.Image4.ImageUrl = "~/Card/GetImage.aspx?CardNo=" & Me.lblCard4.Text
                    End If
                End If


                If Not (znMyImageFileData5 Is Nothing) Then
                    If (znMyImageFileData5.Length < 1) Then
                        Me.Image5.ImageUrl = "~/webimage/nophoto.jpg"
                    Else
                        Me.Image5.ImageUrl = "~/Card/GetImage.aspx?CardNo=" & Me.lblCard5.Text
                    End If
                End If



                If Not (znMyImageFileData6 Is Nothing) Then
                    If (znMyImageFileData6.Length < 1) Then
                        Me.Image6.ImageUrl = "~/webimage/nophoto.jpg"
                    Else
                        Me.Image6.ImageUrl = "~/Card/GetImage.aspx?CardNo=" & Me.lblCard6.Text
                    End If
                End If
            Catch ex As Exception
            Finally
                myConn.Close()
            End Try

        End If
    End Sub


    ''' <summary>
    ''' Counts today's rows for the chosen doors, C0/CO as entries and CI/Ci as exits, and shows
    ''' both plus entries minus exits: 12 entries and 5 exits show 7. Any failure, including a
    ''' missing DoorID, is swallowed and leaves the three count labels as they were. lblDate is set
    ''' first, so it updates even then.
    ''' </summary>
    Public Sub LoadHeadCount()
        Try

            Me.lblDate.Text = Format(DateTime.Today, "yyyy/MM/dd")
            Dim intTotalEntry As Integer
            Dim intTotalExit As Integer
            Dim myConn As New SqlConnection(AppSettings("ConnStr"))

            Dim strDoorID As String = ""
            strDoorID = Request.Params("DoorID").ToString
            myConn.Open()
            Dim SQLCntEntry As String
            Dim SQLCntExit As String
            If Not Request.Params("DoorID").ToString.Contains("ALL") Then


                SQLCntEntry = "Select Count(*) from tblTransactionLive where TrCode In('C0','CO')"
                If (strDoorID <> "") Then
                    SQLCntEntry &= " AND UnitNo In(" & SafeDoorList(strDoorID) & ") "
                Else
                    SQLCntEntry &= " AND UnitNo In('') "
                End If
                ' TrDate is matched as text against today's date in the yyyy/MM/dd form also shown
                ' in lblDate. Format uses the culture set in InitializeCulture, whose date
                ' separator replaces each slash.
                SQLCntEntry &= " AND TrDate='" + Format(DateTime.Today, "yyyy/MM/dd") & "'"

                SQLCntExit = "Select Count(*) from tblTransactionLive where TrCode In('CI','Ci')"

                If (strDoorID <> "") Then
                    SQLCntExit &= " AND UnitNo In(" & SafeDoorList(strDoorID) & ") "
                Else
                    SQLCntExit &= " AND UnitNo In('') "
                End If

                SQLCntExit &= " AND TrDate='" + Format(DateTime.Today, "yyyy/MM/dd") & "'"
            Else
                SQLCntEntry = "Select Count(*) from tblTransactionLive where TrCode In('C0','CO') AND TrDate='" + Format(DateTime.Today, "yyyy/MM/dd") & "'"
                SQLCntExit = "Select Count(*) from tblTransactionLive where TrCode In('CI','Ci') AND TrDate='" + Format(DateTime.Today, "yyyy/MM/dd") & "'"

            End If

            ' Exits are read before entries. Each reader is closed before the next command runs on
            ' the shared connection, which allows only one open reader at a time.
            Dim cmdCntExit As New SqlCommand(SQLCntExit, myConn)
            Dim dtr As SqlDataReader = cmdCntExit.ExecuteReader()
            If dtr.Read() Then
                intTotalExit = dtr(0)
            End If
            dtr.Close()

            Dim cmd As New SqlCommand(SQLCntEntry, myConn)
            dtr = cmd.ExecuteReader()
            If dtr.Read() Then
                intTotalEntry = dtr(0)
            End If
            dtr.Close()
            myConn.Close()

            ' The Integer difference reaches Text through VB's implicit conversion. It is negative
            ' when today has more CI/Ci rows than C0/CO rows.
            Me.lblHeadCount.Text = intTotalEntry - intTotalExit

            Me.lblHeadCountEntry.Text = intTotalEntry
            Me.lblHeadCountExit.Text = intTotalExit
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Lists every controller, ordered by TagName, as a checkbox: the text is TagName and the value
    ''' is UnitNo. A box is ticked when DoorID contains that UnitNo in quotes, or when DoorID contains
    ''' "ALL".
    ''' </summary>
    Protected Sub LoadInfo()
        ' Cleared first so the list holds only the controllers from this read, in TagName order.
        Me.chkboxController.Items.Clear()
        Try
            Dim item As ListItem
            Dim item2 As ListItem
            Dim myConn As New SqlConnection(AppSettings("ConnStr"))
            myConn.Open()
            Dim cmd As New SqlCommand("Select TagName,Controller_11,UnitNo from Controller Order By TagName", myConn)
            Dim dtr As SqlDataReader = cmd.ExecuteReader()

            While dtr.Read()
                item = New ListItem
                item.Text = dtr("TagName").ToString
                item.Value = dtr("UnitNo").ToString
                Try
                    ' The UnitNo is looked for with its quotes, as btnView_Click lists it. If DoorID
                    ' is missing, the inner Catch leaves the item unticked.
                    If Request.Params("DoorID").ToString.Contains("'" & dtr("UnitNo").ToString & "'") Then
                        item.Selected = True
                    End If
                Catch ex As Exception

                End Try

                ' Each item is added whether or not its DoorID check threw.
                chkboxController.Items.Add(item)
            End While
            dtr.Close()
            myConn.Close()
            ' With no DoorID this throws, and the outer Catch leaves every box unticked.
            If Request.Params("DoorID").ToString.Contains("ALL") Then
                ' ALL ticks every box after the loop, overriding the per-item checks.
                For Each item2 In chkboxController.Items
                    item2.Selected = True
                Next
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds DoorID from the ticked boxes as quoted UnitNo values: ticking units 3 and 7 gives
    ''' '3','7', the form LoadInfo searches for and SafeDoorList re-quotes. With nothing ticked,
    ''' DoorID is empty, so the reloaded page disables its timer and filters on an empty literal.
    ''' </summary>
    Protected Sub btnView_Click(sender As Object, e As EventArgs) Handles btnView.Click
        Dim strDoorList As String = ""
        For cnt As Integer = 0 To chkboxController.Items.Count - 1
            ID = chkboxController.Items(cnt).ToString
            If chkboxController.Items(cnt).Selected Then
                If strDoorList = "" Then
                    strDoorList = "'" & chkboxController.Items(cnt).Value & "'"
                Else
                    strDoorList &= ",'" & chkboxController.Items(cnt).Value & "'"
                End If
            End If
        Next
        ' The redirect makes the browser send a new GET, so Page_Load's first-request branch runs
        ' again with the new list.
        Response.Redirect("DoorMonitoring.aspx?DoorID=" & strDoorList)
    End Sub

    ''' <summary>
    ''' Puts all six slots back to the no-photo image and blanks the card and name texts; the
    ''' date-time labels keep their text.
    ''' </summary>
    Sub resetData()
        Me.Image1.ImageUrl = "~/webimage/nophoto.jpg"
        Me.Image2.ImageUrl = "~/webimage/nophoto.jpg"
        Me.Image3.ImageUrl = "~/webimage/nophoto.jpg"
        Me.Image4.ImageUrl = "~/webimage/nophoto.jpg"
        Me.Image5.ImageUrl = "~/webimage/nophoto.jpg"
        Me.Image6.ImageUrl = "~/webimage/nophoto.jpg"


        Me.lblCard.Text = ""
        Me.lblCard2.Text = ""
        Me.lblCard3.Text = ""
        Me.lblCard4.Text = ""
        Me.lblCard5.Text = ""
        Me.lblCard6.Text = ""

        Me.lblName.Text = ""
        Me.lblName2.Text = ""
        Me.lblName3.Text = ""
        Me.lblName4.Text = ""
        Me.lblName5.Text = ""
        Me.lblName6.Text = ""

    End Sub

    ''' <summary>
    ''' Polls for new activity. It reruns the stored TOP 1 query and compares the ID text with
    ''' Session LTrackID. If they differ, for example a stored 120 against a newest 123, it saves
    ''' 123 and enables timer2. The same value or no row changes nothing. A missing LTrackID
    ''' compares unequal to any ID. Errors, such as a missing LTGSQL2, are swallowed.
    ''' </summary>
    Protected Sub ASPxCallbackPanel1_Callback(ByVal source As Object, ByVal e As CallbackEventArgsBase) Handles ASPxCallbackPanel1.Callback

        Try
            Dim MySQL As String = Session("LTGSQL2").ToString

            Dim myConn As New SqlConnection(AppSettings("ConnStr"))
            myConn.Open()

            Dim myCmd As SqlCommand
            myCmd = New SqlCommand(MySQL, myConn)
            Dim myDTR As SqlDataReader

            myDTR = myCmd.ExecuteReader()
            Dim strOldID2 As String
            Dim blnUpdate As Boolean
            blnUpdate = False
            If myDTR.Read Then

                strOldID2 = Session("LTrackID")
                If Not Session("LTrackID") = myDTR("ID").ToString() Then
                    blnUpdate = True
                    Session("LTrackID") = myDTR("ID").ToString
                End If

            End If
            myDTR.Close()
            myConn.Close()
            If blnUpdate Then

                ' Only timer2 is switched on here; the reload itself happens in timer2_Tick.
                timer2.Enabled = True
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Disables itself first, so each change asks for one reload. The list uses backslash-escaped
    ''' quotes because it sits inside a single-quoted JavaScript string: units 3 and 7 give
    ''' \'3\',\'7\', which the browser reads as '3','7', the same DoorID form btnView_Click
    ''' produces.
    ''' </summary>
    Protected Sub timer2_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles timer2.Tick
        timer2.Enabled = False
        Dim strDoorList As String = ""
        For cnt As Integer = 0 To chkboxController.Items.Count - 1
            ID = chkboxController.Items(cnt).ToString
            If chkboxController.Items(cnt).Selected Then
                If strDoorList = "" Then
                    strDoorList = "\'" & chkboxController.Items(cnt).Value & "\'"
                Else
                    strDoorList &= ",\'" & chkboxController.Items(cnt).Value & "\'"
                End If
            End If
        Next

        Dim strURL As String = "<script>"
        strURL &= "window.location = 'DoorMonitoring.aspx?DoorID=" & strDoorList & "';"
        strURL &= "</script>"
        ' The script goes straight into the response. When the browser runs it, it navigates to a
        ' fresh GET, just as btnView_Click's redirect does.
        Response.Write(strURL)
        timer2.Enabled = False
    End Sub

End Class
