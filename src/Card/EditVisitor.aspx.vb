' Edits an existing visitor card record or adds a new one, with the mode taken from
' Session("DAction"). On first load it fills the date and time dropdowns and the access-level
' lists, sets a default expiry from the validity-period choice, and, for "Edit", loads the record
' keyed by Session("CardNo"). The save button validates the form and runs an UPDATE, or an INSERT
' plus a Table12 row, with parameters from AddVisitorParameters. It then stores any photo and
' shows the popup. UpdateController clears the card on every controller found by broadcast, then
' writes it back to each controller listed for the chosen access level.
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Web.UI.WebControls
Imports System.Web.UI
Imports TorteRix
Imports System.Threading
Imports System.Globalization
Imports System.IO

Partial Class EditVisitor
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Expiry value for the current request only: set to now on first load, overwritten by ShowData
    ''' when the record has an expiry, then copied to Session("adate"). Page fields are not kept
    ''' between requests, so on postbacks it holds the default Date value.
    ''' </summary>
    Dim Dateexp As Date

    ''' <summary>
    ''' Session("DL") = "" is also True when the key is Nothing in VB, so a missing language falls
    ''' back to en-US. The thread culture is set before the base call so that Format, CDate and the
    ''' local resources used later all follow the chosen language.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim strCult As String = If(Not Session("DL") = "", Session("DL").ToString, "en-US")
        Me.UICulture = strCult
        Me.Culture = strCult
        Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture(strCult)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(strCult)
        MyBase.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Walks the string from its last character to its first, giving each digit the value digit ×
    ''' 16^j, where j is 0 for the rightmost character, then sums the array. Example: "1A" gives A →
    ''' 10 × 1 = 10 and 1 → 1 × 16 = 16, so 26. A character outside 0-F matches no case and adds 0;
    ''' on an exception the function returns its default of 0.
    ''' </summary>
    Private Function HexToDecimal(ByVal STR As String) As Double
        'Notes: Hex values can go from 0 - F, hex starts at 0
        'Decimal Values can go from 0 to 15 which is F

        'by using powers of 16 equal to the place value of the hex number we can
        '     convert any number to decimal

        Try
            Dim HEX(Len(STR) - 1) As Double, HexT As String, Convert As Double, i As Integer, j As Integer
            ' j counts place positions upward while i moves leftward, so HEX(0) always holds the
            ' least significant digit.
            For i = Len(STR) To 1 Step -1 ' Converts Hex value to Decimal
                HexT = UCase(Mid(STR, i, 1))
                Select Case HexT
                    Case "0" : HEX(j) = 0
                    Case "1" : HEX(j) = 1 * (16 ^ j)
                    Case "2" : HEX(j) = 2 * (16 ^ j)
                    Case "3" : HEX(j) = 3 * (16 ^ j)
                    Case "4" : HEX(j) = 4 * (16 ^ j)
                    Case "5" : HEX(j) = 5 * (16 ^ j)
                    Case "6" : HEX(j) = 6 * (16 ^ j)
                    Case "7" : HEX(j) = 7 * (16 ^ j)
                    Case "8" : HEX(j) = 8 * (16 ^ j)
                    Case "9" : HEX(j) = 9 * (16 ^ j)
                    Case "A" : HEX(j) = 10 * (16 ^ j)
                    Case "B" : HEX(j) = 11 * (16 ^ j)
                    Case "C" : HEX(j) = 12 * (16 ^ j)
                    Case "D" : HEX(j) = 13 * (16 ^ j)
                    Case "E" : HEX(j) = 14 * (16 ^ j)
                    Case "F" : HEX(j) = 15 * (16 ^ j)
                End Select
                j = j + 1
            Next i

            ' The order of the summation does not matter; each slot already holds its full place
            ' value.
            For i = 0 To UBound(HEX)
                Convert = Convert + HEX(i)
            Next i
            HexToDecimal = Convert
        Catch exp As Exception
        End Try

    End Function
    ''' <summary>
    ''' True only for a non-empty string in which each character, upper-cased, is found in
    ''' "0123456789ABCDEF". For example, "1g" fails at G because InStr returns 0 when the character
    ''' is not found.
    ''' </summary>
    Public Function IsHex(ByVal value As String) As Boolean
        Dim IsValid As Boolean = True
        Dim i As Integer
        If Len(value) = 0 Then
            IsValid = False
        Else
            For i = 1 To Len(value)
                If InStr("0123456789ABCDEF", UCase(Mid(value, i, 1))) = 0 Then
                    IsValid = False

                    Exit For
                End If
            Next
        End If

        Return IsValid
    End Function
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Page.IsPostBack Then
            ' For pt-BR these two labels are set here in code instead of coming from the
            ' resources.
            If Session("DL") = "pt-BR" Then
                Label18.Text = "Proposito da Visita : "
                Label17.Text = "Dados Salvos. Enviar para as controladoras?"

            End If
            lblMessage.Text = ""
            Dim i As Integer

            txtDay.Items.Clear()
            For i = 1 To 31
                txtDay.Items.Add(Format(i, "00"))
            Next

            txtMonth.Items.Clear()
            For i = 1 To 12
                txtMonth.Items.Add(Format(i, "00"))
            Next

            txtYear.Items.Clear()
            ' Format with "00" keeps all four digits of a year, so the items read 2007 to 2029.
            For i = 2007 To 2029
                txtYear.Items.Add(Format(i, "00"))
            Next

            txtHour.Items.Clear()
            ' Hours are listed 1 to 12; txtTimeShift supplies AM or PM, and the save and
            ' controller code combine the two.
            For i = 1 To 12
                txtHour.Items.Add(Format(i, "00"))
            Next

            txtMinute.Items.Clear()
            For i = 0 To 59
                txtMinute.Items.Add(Format(i, "00"))
            Next


            ' LoadAccessLvl only appends items, so both lists are emptied first to avoid
            ' duplicates.
            txtAccessLevel.Items.Clear()
            txtLiftAccessLevel.Items.Clear()
            Call LoadAccessLvl()
            ' These defaults show the current date and 12-hour time; UpdateVisitorExpDate
            ' overwrites them straight away with now plus the selected validity period.
            txtDay.Text = Format(Date.Today, "dd")
            txtMonth.Text = Format(Date.Today, "MM")
            txtYear.Text = Format(Date.Today, "yyyy")
            txtHour.Text = Format(Now, "hh")
            txtMinute.Text = Format(Now, "mm")
            txtTimeShift.Text = Format(Now, "tt")
            Call UpdateVisitorExpDate()
            Dateexp = Date.Now
            ' Only Edit, New and Add are accepted. Any other value, including an empty session
            ' key, redirects before Session("adate") is set. For Edit, ShowData replaces the
            ' computed expiry with the stored one when the record has one.
            Select Case Session("DAction")

                Case "Edit"
                    Call ShowData()
                Case "New"
                Case "Add"
                Case Else   'to block hacking attempt
                    Response.Redirect("~/Default.aspx")
                    Exit Sub
            End Select
            Session("adate") = Dateexp

        Else
            ' On a postback with the hidden field set, the image points at the same local path
            ' that StreamFile reads when saving.
            If hiddenfileupload.Value <> "" Then
                Image1.ImageUrl = "c:\\MyKadPic.jpg"
            End If

        End If
    End Sub
    ''' <summary>
    ''' Fills the access-level and lift-level dropdowns with the distinct values in their tables;
    ''' when the lift table is empty, "00" and "01" are offered instead. Both readers share one
    ''' connection, so the first reader must be closed before the second command runs.
    ''' </summary>
    Public Sub LoadAccessLvl()
        Dim con As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        con.Open()
        Dim cmd As SqlCommand
        cmd = New SqlCommand("Select Distinct AccessNoCardDBTmp from AccessNoTmpTbl", con)
        Dim odr As SqlDataReader
        odr = cmd.ExecuteReader
        While odr.Read
            txtAccessLevel.Items.Add(odr.Item("AccessNoCardDBTmp").ToString)

        End While
        odr.Close()
        Dim cmd2 As SqlCommand
        cmd2 = New SqlCommand("Select Distinct Table18_02 from Table18", con)
        Dim odr2 As SqlDataReader
        odr2 = cmd2.ExecuteReader
        While odr2.Read
            txtLiftAccessLevel.Items.Add(odr2.Item("Table18_02").ToString)
        End While
        odr2.Close()
        If txtLiftAccessLevel.Items.Count <= 0 Then
            txtLiftAccessLevel.Items.Add("00")
            txtLiftAccessLevel.Items.Add("01")

        End If
        con.Close()
    End Sub
    ''' <summary>
    ''' Loads the visitor row for Session("CardNo") into the form. If no row matches, the controls
    ''' keep the defaults that Page_Load set.
    ''' </summary>
    Protected Sub ShowData()
        Dim con As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        con.Open()
        Dim cmd As SqlCommand
        cmd = New SqlCommand("Select * from visitorDetails WHere CardNo=@CardNo", con)
        cmd.Parameters.AddWithValue("@CardNo", Convert.ToString(Session("CardNo")))
        Dim odr As SqlDataReader
        odr = cmd.ExecuteReader
        Dim bytes() As Byte
        ' bytes stays Nothing when there is no row or the Photo column is DBNull; the image choice
        ' after the reader closes depends on this.
        If odr.Read Then
            If Not IsDBNull(odr.Item("Photo")) Then
                bytes = CType(odr.Item("Photo"), Byte())
            End If

            txtName.Text = odr.Item("Name").ToString
            txtAccessLevel.Text = odr.Item("AccessLevel").ToString
            txtLiftAccessLevel.Text = odr.Item("VisitorDetails_01").ToString
            txtCardNo.Text = odr.Item("CardNo").ToString
            txtCardPinNo.Text = odr.Item("PinCardNo").ToString
            txtCompany.Text = odr.Item("Company").ToString
            txtContactNo.Text = odr.Item("ContactNo").ToString

            ' DBNull.ToString gives "", and "" <> Nothing is False in VB, so a null expiry skips
            ' this block and the computed default stays.
            If Trim(odr.Item("ExpiryDate").ToString) <> Nothing Then
                txtDay.Text = Format(CDate(odr.Item("ExpiryDate")).Day, "00")
                txtMonth.Text = Format(CDate(odr.Item("ExpiryDate")).Month, "00")
                txtYear.Text = Format(CDate(odr.Item("ExpiryDate")).Year, "0000")
                ' The hour is taken through "hh" and "tt" so that it fits the 1-12 list; for
                ' example, a stored 15:05 shows as hour "03", minute "05" and PM.
                txtHour.Text = Format(CDate(odr.Item("ExpiryDate")), "hh")
                txtMinute.Text = Format(CDate(odr.Item("ExpiryDate")).Minute, "00")
                txtTimeShift.Text = Format(CDate(odr.Item("ExpiryDate")), "tt")
                Dateexp = CDate(odr.Item("ExpiryDate"))
            End If

            txtEmail.Text = odr.Item("VisitorDetails_15").ToString
            txtFaxNo.Text = odr.Item("VisitorDetails_14").ToString


            txtHostCardNo.Text = odr.Item("HostCardNo").ToString
            txtHostName.Text = odr.Item("HostName").ToString
            txtIDNO.Text = odr.Item("IDNO").ToString
            txtTitle.Text = odr.Item("Title").ToString
            txtVisitPurpose.Text = odr.Item("VisitorDetails_13").ToString
        End If
        odr.Close()
        con.Close()

        ' A missing or zero-length photo shows the placeholder; otherwise the image is served by
        ' GetVImage.aspx, which is passed the card number.
        If bytes Is Nothing Then
            Image1.ImageUrl = "~/webimage/nophoto.jpg"
        Else
            If bytes.Length < 1 Then
                Image1.ImageUrl = "~/webimage/nophoto.jpg"
            Else
                Image1.ImageUrl = "GetVImage.aspx?CardNo=" + txtCardNo.Text

            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the number already exists in CardDB or VisitorDetails. The UNION checks
    ''' both tables with one query, and the input is normalised to ten zero-padded digits; for
    ''' example, "123" becomes "0000000123". Val yields 0 for text with no leading digits.
    ''' </summary>
    Function CheckCardNo(ByVal crdno As String) As Boolean
        Dim ret As Boolean = True
        Dim con As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        con.Open()
        Dim cmd As SqlCommand
        cmd = New SqlCommand("Select CardNo from CardDB WHERE CardNo=@CardNo UNION Select CardNo from VisitorDetails WHERE CardNo=@CardNo", con)
        cmd.Parameters.AddWithValue("@CardNo", Format(Val(crdno), "0000000000"))
        Dim odr As SqlDataReader
        odr = cmd.ExecuteReader
        If odr.Read Then
            ret = True
        Else
            ret = False
        End If
        odr.Close()
        con.Close()

        Return ret

    End Function

    Protected Sub ASPxButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ASPxButton1.Click
        Response.Redirect("VisitorView.aspx")
    End Sub


    ''' <summary>
    ''' The checks run in order and stop at the first failure, with a localized message and the
    ''' focus set on that field. The clash check against existing card numbers runs only when the
    ''' mode is not Edit.
    ''' </summary>
    Protected Sub BtnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnEdit.Click
        If hiddenfileupload.Value <> "" Then
            Image1.ImageUrl = "c:\\MyKadPic.jpg"
        End If
        If txtName.Text = "" Then
            lblMessage.Text = GetLocalResourceObject("String1").ToString
            SetFocus(txtName)
            Exit Sub
        ElseIf txtCardNo.Text = "" Then
            lblMessage.Text = GetLocalResourceObject("String2").ToString
            SetFocus(txtCardNo)
            Exit Sub
        ElseIf IsNumeric(txtCardNo.Text) = False Then
            lblMessage.Text = GetLocalResourceObject("String3").ToString
            SetFocus(txtCardNo)
            Exit Sub
        ElseIf txtCardPinNo.Text = "" Then
            lblMessage.Text = GetLocalResourceObject("String3").ToString
            SetFocus(txtCardPinNo)
            Exit Sub
        ElseIf Session("DAction") <> "Edit" Then
            If CheckCardNo(txtCardNo.Text) Then
                lblMessage.Text = GetLocalResourceObject("String5").ToString
                SetFocus(txtCardNo)
                Exit Sub
            End If
        End If


        Dim StrSql, Experrdate, ExpiryCheckDate, str As String
        Dim cmd2 As SqlCommand
        Dim con2 As SqlConnection

        ' Value bound to @ExpiryDate, in the form yyyyMMdd hh:mm:00 plus AM/PM, built from the
        ' dropdown texts.
        Experrdate = txtYear.Text & txtMonth.Text & txtDay.Text & " " & txtHour.Text & ":" & txtMinute.Text & ":00 " & txtTimeShift.Text
        ' This slash form is parsed by CDate under the culture set in InitializeCulture. It is
        ' compared with Now.Date, which is midnight today, so an expiry earlier today still passes
        ' and only a date before today is rejected.
        ExpiryCheckDate = txtYear.Text & "/" & txtMonth.Text & "/" & txtDay.Text & " " & txtHour.Text & ":" & txtMinute.Text & ":00 " & txtTimeShift.Text
        If CDate(ExpiryCheckDate) < Now.Date Then
            lblMessage.Text = GetLocalResourceObject("String6").ToString & Now.Date & " ."
            SetFocus(txtMonth)
            Exit Sub
        End If


        ' The UPDATE is keyed by @OldCardNo, the number the record was loaded with, so the card
        ' number itself can be changed. The audit entry is written before the SQL runs.
        If Session("DAction") = "Edit" Then
            StrSql = "UPDATE VisitorDetails set "
            StrSql = StrSql & "CardNo = @CardNo,"
            StrSql = StrSql & "PinCardNo = @PinCardNo,"
            StrSql = StrSql & "AccessLevel = @AccessLevel,"
            StrSql = StrSql & "VisitorDetails_01 = @LiftAccessLevel,"
            StrSql = StrSql & "Name = @Name,"
            StrSql = StrSql & "IDNO = @IDNO,"
            StrSql = StrSql & "ExpiryDate = @ExpiryDate,"
            StrSql = StrSql & "Company = @Company,"
            StrSql = StrSql & "Title = @Title,"
            StrSql = StrSql & "ContactNo = @ContactNo,"
            StrSql = StrSql & "HostCardNo = @HostCardNo,"
            StrSql = StrSql & "HostName = @HostName,"
            StrSql = StrSql & "VisitorDetails_13 = @VisitPurpose,"
            StrSql = StrSql & "VisitorDetails_14 = @FaxNo,"
            StrSql = StrSql & "VisitorDetails_15 = @Email"
            StrSql = StrSql & " Where CardNo=@OldCardNo"
            Dim myAuditTrail As New Utility
            myAuditTrail.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Visitor Database", "Visitor Database", "Update Card : " & Format(Val(txtCardNo.Text), "0000000000"))
            myAuditTrail = Nothing
        Else
            ' VisitorDetails_11 and _12 receive the current date and time through @VisitDate and
            ' @VisitTime.
            StrSql = "INSERT INTO VisitorDetails(CardNo,PinCardNo,AccessLevel,VisitorDetails_01,Name,IDNO,ExpiryDate,Company,Title,ContactNo,HostCardNo,HostName,VisitorDetails_11,VisitorDetails_12,VisitorDetails_13,VisitorDetails_14,VisitorDetails_15)"
            StrSql = StrSql & "VALUES (@CardNo,"
            StrSql = StrSql & "@PinCardNo,"
            StrSql = StrSql & "@AccessLevel,"
            StrSql = StrSql & "@LiftAccessLevel,"
            StrSql = StrSql & "@Name,"
            StrSql = StrSql & "@IDNO,"
            StrSql = StrSql & "@ExpiryDate,"
            StrSql = StrSql & "@Company,"
            StrSql = StrSql & "@Title,"
            StrSql = StrSql & "@ContactNo,"
            StrSql = StrSql & "@HostCardNo,"
            StrSql = StrSql & "@HostName,"
            StrSql = StrSql & "@VisitDate,"
            StrSql = StrSql & "@VisitTime,"
            StrSql = StrSql & "@VisitPurpose,"
            StrSql = StrSql & "@FaxNo,"
            StrSql = StrSql & "@Email)"
            ' str is set only in this branch; in Edit mode it stays Nothing, which compares equal
            ' to "", so the second statement is skipped.
            str = "INSERT INTO Table12 ([Table12_01], [Table12_02], [Table12_03], [Table12_04], [Table12_05], [Table12_06], [Table12_07], [Table12_08], [Table12_09], [Table12_10], [Table12_11], [Table12_12], [Table12_13], [Table12_14], [Table12_15], [Table12_16], [Table12_50]) VALUES (@CardNo,@AccessLevel,@Name,@ExpiryDate,@CreatedOn,@Company,@ContactNo,@IDNO,@Title,@HostCardNo,'','','','',@PinCardNo,@HostName,'')"
            Dim myAuditTrail As New Utility
            myAuditTrail.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Visitor Database", "Visitor Database", "Add Visitor Card : " & Format(Val(txtCardNo.Text), "0000000000"))
            myAuditTrail = Nothing


        End If
        ' Both statements run one after the other on a single connection.
        con2 = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        con2.Open()
        cmd2 = New SqlCommand(StrSql, con2)
        ' Every command gets the full parameter set, and each statement references only the names
        ' it needs.
        Call AddVisitorParameters(cmd2, Experrdate)
        cmd2.ExecuteNonQuery()
        If str <> "" Then
            cmd2 = New SqlCommand(str, con2)
            Call AddVisitorParameters(cmd2, Experrdate)
            cmd2.ExecuteNonQuery()
        End If
        con2.Close()
        ' Clearing the mode means a further click on save takes the non-Edit path, which runs the
        ' number clash check and then an INSERT.
        Session("DAction") = ""


        ' The photo is saved only after the record exists, keyed by the padded card number that
        ' the record was written with.
        If FileUpload1.PostedFile IsNot Nothing Then
            If (FileUpload1.PostedFile.FileName.Trim.Length > 0) And (FileUpload1.PostedFile.ContentLength > 0) Then
                Dim stream As System.IO.Stream = FileUpload1.PostedFile.InputStream
                Dim len As Integer = FileUpload1.PostedFile.ContentLength
                Dim bytes((len + 1) - 1) As Byte
                ' The stream is read with a single Read call of ContentLength bytes.
                Dim bytesRead As Integer = stream.Read(bytes, 0, len)
                Dim con As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
                con.Open()
                Dim query As String = "UPDATE VisitorDetails SET PHOTO=@PIC WHERE CardNo=@CardNo"
                Dim cmdw As New SqlCommand(query, con)
                'Fill the parameter i.e. binary data with the binary array   
                cmdw.Parameters.AddWithValue("@PIC", bytes)
                cmdw.Parameters.AddWithValue("@CardNo", Format(Val(txtCardNo.Text), "0000000000"))
                'now execute it  
                cmdw.ExecuteNonQuery()
                con.Close()

            End If
        End If
        ' This runs after the upload branch, so when both an upload and the hidden field are
        ' present, this file's bytes are the last ones written to PHOTO. The field is then
        ' cleared.
        If hiddenfileupload.Value <> "" Then

            Dim bytesMKAD As Byte() = StreamFile()
            Dim conMKAD As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            conMKAD.Open()
            Dim queryMKAD As String = "UPDATE VisitorDetails SET PHOTO=@PIC WHERE CardNo=@CardNo"
            Dim cmdMKAD As New SqlCommand(queryMKAD, conMKAD)
            'Fill the parameter i.e. binary data with the binary array   
            cmdMKAD.Parameters.AddWithValue("@PIC", bytesMKAD)
            cmdMKAD.Parameters.AddWithValue("@CardNo", Format(Val(txtCardNo.Text), "0000000000"))
            'now execute it  
            cmdMKAD.ExecuteNonQuery()
            conMKAD.Close()

            hiddenfileupload.Value = ""

        End If
        lblMessage.Text = ""

        ' The popup is shown only after every database write has completed without an exception.
        Popup.ShowOnPageLoad = True

    End Sub
    Private Sub AddVisitorParameters(ByVal cmd As SqlCommand, ByVal Experrdate As String)
        cmd.Parameters.AddWithValue("@CardNo", Format(Val(txtCardNo.Text), "0000000000"))
        cmd.Parameters.AddWithValue("@PinCardNo", txtCardPinNo.Text)
        cmd.Parameters.AddWithValue("@AccessLevel", txtAccessLevel.Text)
        cmd.Parameters.AddWithValue("@LiftAccessLevel", txtLiftAccessLevel.Text)
        cmd.Parameters.AddWithValue("@Name", txtName.Text)
        cmd.Parameters.AddWithValue("@IDNO", txtIDNO.Text)
        cmd.Parameters.AddWithValue("@ExpiryDate", Experrdate)
        cmd.Parameters.AddWithValue("@Company", txtCompany.Text)
        cmd.Parameters.AddWithValue("@Title", txtTitle.Text)
        cmd.Parameters.AddWithValue("@ContactNo", txtContactNo.Text)
        cmd.Parameters.AddWithValue("@HostCardNo", txtHostCardNo.Text)
        cmd.Parameters.AddWithValue("@HostName", txtHostName.Text)
        cmd.Parameters.AddWithValue("@VisitPurpose", txtVisitPurpose.Text.Replace("'", ""))
        cmd.Parameters.AddWithValue("@FaxNo", txtFaxNo.Text)
        cmd.Parameters.AddWithValue("@Email", txtEmail.Text)
        cmd.Parameters.AddWithValue("@OldCardNo", Convert.ToString(Session("CardNo")))
        ' In these custom formats "/" is replaced by the current culture's date separator and ":"
        ' by its time separator.
        cmd.Parameters.AddWithValue("@VisitDate", Format(Date.Now, "yyyy/MM/dd").ToString)
        cmd.Parameters.AddWithValue("@VisitTime", Format(Date.Now, "HH:mm:ss").ToString)
        cmd.Parameters.AddWithValue("@CreatedOn", Format(Date.Now, "dd/MM/yyyy HH:mm:ss").ToString)
    End Sub
    ''' <summary>
    ''' Opens the fixed local file read-only, reads it in one call and closes it. FileMode.Open
    ''' throws if the file is absent; nothing here catches that, so the exception leaves
    ''' BtnEdit_Click.
    ''' </summary>
    Function StreamFile() As Byte()
        Dim fs As New FileStream("C:\\MyKadPic.jpg", FileMode.Open, FileAccess.Read)
        Dim bytes(fs.Length) As Byte
        fs.Read(bytes, 0, Convert.ToInt32(fs.Length))
        fs.Close()
        Return bytes
    End Function

    ''' <summary>
    ''' Uses the unpadded text of txtCardNo as the card number sent to the controllers.
    ''' </summary>
    Public Sub UpdateController()
        DeleteAndSetCard(txtCardNo.Text)
    End Sub
    ''' <summary>
    ''' Loads the access-level rows for txtAccessLevel, discovers controllers by broadcast and
    ''' removes the card from each one found. It then writes the card to the controller and door
    ''' named in each row. Any exception is swallowed, and the COM client is always released in
    ''' Finally.
    ''' </summary>
    Protected Sub DeleteAndSetCard(ByVal cardno As String)


        Dim myconnection As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim mycommand2 As New SqlDataAdapter("select * from accessnotmptbl Where AccessNoCardDBTmp = @AccessLevel", myconnection)
        mycommand2.SelectCommand.Parameters.AddWithValue("@AccessLevel", txtAccessLevel.Text)
        Dim myadapter2 As New DataSet
        ' Fill opens and closes a closed connection on its own, so the Close after it finds the
        ' connection already closed.
        mycommand2.Fill(myadapter2, ("AccessNo"))
        myconnection.Close()


        Dim myFalco As FalcoCommandClient = Nothing
        Try
            myFalco = New FalcoCommandClient
            ' The count is reset before the broadcast so that it reflects only this discovery; the
            ' one-second sleep comes before the count is read.
            myFalco.ResetControllerCount()
            myFalco.FalcoBroadcastGetNetworkParameter("255.255.255.255", 32767, "")
            System.Threading.Thread.Sleep(1000)
            Dim controllerIP As String = "", controllerver As String = "", Chkresult As String = "", doorid As String
            Dim ReturnMessage As String = ""

            ' The loop bound includes the count itself; it ends when EnumControllerInfo returns
            ' False for an index past the last controller.
            For idx As Integer = 0 To myFalco.GetControllerCount()
                If myFalco.EnumControllerInfo(idx, controllerIP, controllerver, Chkresult) = False Then
                    Exit For
                End If
                ' The card is cleared from both the card and visitor card databases on every found
                ' controller. Only the controllers named in the access-level rows receive it back
                ' below.
                myFalco.FalcoQuickClearCardDb(controllerIP, ("2003"), 0, (cardno), ReturnMessage)
                myFalco.FalcoQuickClearVisitorCardDb(controllerIP, ("2003"), 0, (cardno), ReturnMessage)
            Next
            Dim Falco As VisitorCardDbStruct
            Falco.CardNo = (cardno)
            Falco.PinNo = 0

            ' This value is replaced inside the row loop by each row's TZNo.
            Falco.AccessTimeZone = (Val(txtAccessLevel.Text))
            Falco.LiftAccessLvl = 1
            ' The dropdown texts are converted to numbers; for example, month "07" becomes 7.
            Falco.Year = CShort(txtYear.Text)
            Falco.Mon = CByte(txtMonth.Text)
            Falco.Day = CByte(txtDay.Text)
            Dim hr, min As Integer
            ' The controller takes the hour from 0 to 23: 12 AM becomes 0, 03 PM 15 and 12 PM 12.
            If txtTimeShift.Text = "AM" Then
                hr = CInt(txtHour.Text) Mod 12
                min = CInt(txtMinute.Text)
            Else
                hr = CInt(Val(txtHour.Text) Mod 12 + 12)
                min = CInt(Val(txtMinute.Text))
            End If
            Falco.Hour = hr
            Falco.Min = min

            Dim i As Integer
            ' For each row, the time zone comes from TZNo, and the door id and IP are looked up by
            ' the AccessControllerTmp tag. With no rows the card is only cleared.
            For i = 0 To myadapter2.Tables("AccessNo").Rows.Count - 1
                Falco.AccessTimeZone = CByte(myadapter2.Tables("AccessNo").Rows(i)("TZNo").ToString)
                doorid = GetDoorID(myadapter2.Tables("AccessNo").Rows(i)("AccessControllerTmp").ToString)
                controllerIP = GetControllerIP(myadapter2.Tables("AccessNo").Rows(i)("AccessControllerTmp").ToString)
                myFalco.FalcoQuickSetVisitorCardDb(controllerIP, ("2003"), (doorid), Falco, ReturnMessage)
            Next
        Catch ex As Exception

        Finally
            If myFalco IsNot Nothing Then System.Runtime.InteropServices.Marshal.ReleaseComObject(myFalco)
        End Try

    End Sub
    ''' <summary>
    ''' Returns the Controller_01 value for the tag, or "" when no controller has that tag.
    ''' </summary>
    Public Function GetControllerIP(ByVal Name As String) As String
        Dim con As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        con.Open()
        Dim cmd As SqlCommand
        cmd = New SqlCommand("Select TagName, Controller_01 from Controller WHERE TagName=@TagName", con)
        cmd.Parameters.AddWithValue("@TagName", Name)
        Dim odr As SqlDataReader
        odr = cmd.ExecuteReader
        If odr.Read Then
            GetControllerIP = odr.Item("Controller_01").ToString
        Else
            GetControllerIP = ""
        End If
        odr.Close()
        con.Close()

    End Function
    ''' <summary>
    ''' Returns the Controller_02 value for the tag, or "0" when no controller has that tag.
    ''' </summary>
    Public Function GetDoorID(ByVal Name As String) As String
        Dim con As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        con.Open()
        Dim cmd As SqlCommand
        cmd = New SqlCommand("Select TagName, Controller_02 from Controller WHERE TagName=@TagName", con)
        cmd.Parameters.AddWithValue("@TagName", Name)
        Dim odr As SqlDataReader
        odr = cmd.ExecuteReader
        If odr.Read Then
            GetDoorID = odr.Item("Controller_02").ToString
        Else
            GetDoorID = "0"
        End If
        odr.Close()
        con.Close()

    End Function

    Protected Sub ASPxButton3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ASPxButton3.Click
        Response.Redirect("VisitorView.aspx")
    End Sub



    ''' <summary>
    ''' Start and end are the same padded number, so the download range covers just this card; "VIC"
    ''' is passed in Session("DA") to the status page.
    ''' </summary>
    Protected Sub ASPxButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ASPxButton2.Click
        Session("StartCardNo") = Format(Val(txtCardNo.Text), "0000000000")
        Session("EndCardNo") = Format(Val(txtCardNo.Text), "0000000000")
        Session("GroupBy") = ""
        Session("DA") = "VIC"
        Response.Redirect("~/Download/DownloadStatus.aspx")
    End Sub

    Protected Sub txtValidationPeriod_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValidationPeriod.SelectedIndexChanged
        Call UpdateVisitorExpDate()


    End Sub

    ''' <summary>
    ''' Adds the period chosen by index to now and writes the result into the dropdowns; any other
    ''' index, including -1, leaves now unchanged. Example: at 23:50 with index 1, the result is
    ''' 00:20 the next day, so the day rolls over, the hour shows "12" and AM is selected.
    ''' Exceptions are swallowed.
    ''' </summary>
    Protected Sub UpdateVisitorExpDate()
        Try

            Dim dt As Date = Date.Now
            Select Case txtValidationPeriod.SelectedIndex
                Case 0
                    dt = dt.AddMinutes(15)
                Case 1
                    dt = dt.AddMinutes(30)
                Case 2
                    dt = dt.AddHours(1)
                Case 3
                    dt = dt.AddHours(2)
                Case 4
                    dt = dt.AddHours(3)
                Case 5
                    dt = dt.AddHours(12)
                Case 6
                    dt = dt.AddDays(1)
                Case 7
                    dt = dt.AddDays(7)
            End Select
            txtDay.Text = Format(dt.Day, "00")
            txtMonth.Text = Format(dt.Month, "00")
            txtYear.Text = Format(dt.Year, "00")
            ' Setting SelectedIndex depends on AM being the first item of txtTimeShift and PM the
            ' second.
            If dt.Hour >= 12 Then
                txtHour.Text = Format(dt, "hh")
                txtTimeShift.SelectedIndex = 1
            Else
                txtHour.Text = Format(dt, "hh")
                txtTimeShift.SelectedIndex = 0
            End If
            txtMinute.Text = Format(dt.Minute, "00")
        Catch ex As Exception

        End Try
    End Sub

End Class
