' Web page that finds door controllers on the local network by UDP-style broadcast, lists them in
' a grid and lets the user pick one to add. The first load only enables a timer, so the slow
' discovery runs on the timer's postback instead of delaying the first render. The discovered rows
' are kept in the session so later postbacks can rebind the grid without scanning again. The
' session key "DoorAction" chooses which scan runs. Choosing a row and pressing Add passes its
' values through the session to EditController.aspx.
Imports VideoOS.Platform
Imports System.Data
Imports System.Data.SqlClient
Imports System.Math
Imports System.Configuration
Imports System.Drawing
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports DevExpress.Web.ASPxGridView

Partial Public Class DetectDoor
    Inherits System.Web.UI.Page


    ''' <summary>
    ''' Table built fresh by each scan, keyed on IP, then stored in Session("DetectedController");
    ''' objDR is just the row being filled at the moment.
    ''' </summary>
    Private objDT As DataTable
    Private objDR As DataRow


    Protected Overrides Sub InitializeCulture()
        ' An absent or empty "DL" session value compares equal to "" under Visual Basic rules, so
        ' the page falls back to en-US.
        Dim selectedLanguage As String = If(Not Session("DL") = "", Session("DL").ToString(), "en-US")
        UICulture = selectedLanguage
        [Culture] = selectedLanguage
        Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(selectedLanguage)
        Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(selectedLanguage)
        MyBase.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Grid texts are only localized on the first request. Languages other than pt-BR and
            ' es-ES keep the grid's default strings.
            If Not Page.IsPostBack Then

                If Session("DL") = "pt-BR" Then
                    DataGrid.SettingsPager.Summary.Text = "Pagina {0} of {1} ({2} itens)"
                    DataGrid.SettingsText.GroupPanel = "Arraste um cabecalho aqui para agrupar por esta coluna"
                ElseIf Session("DL") = "es-ES" Then
                    DataGrid.SettingsPager.Summary.Text = "Pagina {0} of {1} ({2} items)"
                    DataGrid.SettingsPager.NextPageButton.Text = "Prox >"
                    DataGrid.SettingsPager.PrevPageButton.Text = "< Ant"
                    DataGrid.SettingsText.GroupPanel = "Arrastre un título de columna aquí para agrupar por esa columna"
                End If
            End If
        Catch ex As Exception

        End Try

        ' The first request just arms the timer. Postbacks, such as grid paging, focusing or the
        ' timer tick itself, rebind from the cached scan result so the grid keeps its rows without
        ' another broadcast.
        If Not Page.IsPostBack Then
            Timer1.Enabled = True
        Else

            If Not Session("DetectedController") Is Nothing Then
                Me.DataGrid.DataSource = Session("DetectedController")
                Me.DataGrid.DataBind()
            End If

        End If
    End Sub


    Protected Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Disabled first so the scan runs once per page load. A new scan needs the Refresh button.
        Timer1.Enabled = False

        Dim UT As New Utility()

        ' UseSDK is paired with ReleaseSDK in the Finally block, so the release also runs when a
        ' scan throws.
        UT.UseSDK()
        Try
            ' "AddExt" runs the narrower scan that lists only names containing "D". Any other
            ' value, including none, runs the general scan.
            If Session("DoorAction") = "AddExt" Then
                LoadControllerExt()
            Else
                LoadController()
            End If
        Finally
            UT.ReleaseSDK()
        End Try

        UT = Nothing


    End Sub

    ''' <summary>
    ''' Broadcasts 4 times, about 1 second apart, so the scan takes roughly 4 seconds. Only devices
    ''' whose name contains "D" are kept, each with Type "D" and Assigned "1".
    ''' </summary>
    Protected Sub LoadControllerExt()
        Dim iTmp1 As Integer = 0
        Dim i As Integer
        objDT = New DataTable("Controller")
        objDT.Columns.Add("IP", GetType(String))
        objDT.Columns.Add("Mac", GetType(String))
        objDT.Columns.Add("DeviceName", GetType(String))
        objDT.Columns.Add("Type", GetType(String))
        objDT.Columns.Add("Assigned", GetType(String))
        objDT.Columns.Add("Status", GetType(String))

        ' With IP as the primary key, Rows.Find can skip a controller that answers in several
        ' broadcast rounds, so each IP appears once.
        Dim aColumns(0) As DataColumn
        aColumns(0) = objDT.Columns("IP")
        objDT.PrimaryKey = aColumns

        Dim MCSDK As TorteRix.FalcoCommandClient = Nothing
        Try

            MCSDK = New TorteRix.FalcoCommandClient
            Dim szIPAddr, szMac, szName As String

            Dim iTmp2 As Integer

            ' The client's count is reset once before the rounds. Replies from earlier rounds stay
            ' countable, and the Find check removes repeats.
            MCSDK.ResetControllerCount()
            For i = 0 To 3
                Call MCSDK.FalcoBroadcastGetNetworkParameter("255.255.255.255", 32767, "")
                Threading.Thread.Sleep(1000)

                szIPAddr = ""
                szMac = ""
                szName = ""

                For iTmp2 = 0 To MCSDK.GetControllerCount()
                    ' Enumeration stops at the first index the client cannot fill.
                    If Not (MCSDK.EnumControllerInfo(iTmp2, szIPAddr, szMac, szName)) Then
                        Exit For
                    End If

                    Dim dr As DataRow = objDT.Rows.Find(szIPAddr)

                    If dr Is Nothing Then
                        If szName.ToString.Contains("D") Then
                            ' The database lookup uses "1" as the door id here. Status is "NEW"
                            ' when no Controller row has this IP with that id, and "OLD" when one
                            ' does.
                            If Not CheckIP(szIPAddr, "1") Then
                                objDR = objDT.NewRow
                                objDR("IP") = szIPAddr
                                objDR("Mac") = szMac
                                If szName = Nothing Then
                                    szName = "T2.35.221DAFI"
                                End If
                                objDR("DeviceName") = szName
                                objDR("Type") = "D"
                                objDR("Assigned") = "1"
                                objDR("Status") = "NEW"
                                objDT.Rows.Add(objDR)
                            Else
                                objDR = objDT.NewRow
                                objDR("IP") = szIPAddr
                                objDR("Mac") = szMac
                                If szName = Nothing Then
                                    szName = "T2.35.221DAFI"
                                End If
                                objDR("DeviceName") = szName
                                objDR("Type") = "D"
                                objDR("Assigned") = "1"
                                objDR("Status") = "OLD"
                                objDT.Rows.Add(objDR)
                            End If
                            ' Counts every row added, whether NEW or OLD. For example, two new and
                            ' one known controller give 3, which is shown in lblNote and enables
                            ' Add.
                            iTmp1 += 1
                        End If
                    End If
                Next
            Next
            Session("DetectedController") = objDT
            ' The client is a COM object. It is released on the success path here and in the
            ' Catch, so it is not left waiting for the garbage collector.
            System.Runtime.InteropServices.Marshal.ReleaseComObject(MCSDK)
            MCSDK = Nothing
            lblNote.Text = iTmp1 & Me.GetLocalResourceObject("String3").ToString
        Catch ex As Exception
            If MCSDK IsNot Nothing Then System.Runtime.InteropServices.Marshal.ReleaseComObject(MCSDK)
            Session("Error") = (ex.Message.ToString & " <Detect Door>")
            ' Any failure, including a database error from CheckIP, is passed to info.aspx through
            ' Session("Error").
            Response.Redirect("~/info.aspx")
        End Try

        Me.DataGrid.DataSource = objDT
        Me.DataGrid.DataBind()

        Me.BtnRefresf.Enabled = True
        Me.btnBack.Enabled = True

        If iTmp1 > 0 Then
            Me.btnAdd.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' General scan: 10 broadcasts about 1 second apart, so roughly 10 seconds. Every device is
    ''' kept with Assigned "0", and CheckIP is called with "0".
    ''' </summary>
    Protected Sub LoadController()
        Dim iTmp1 As Integer = 0
        Dim i As Integer
        objDT = New DataTable("Controller")
        objDT.Columns.Add("IP", GetType(String))
        objDT.Columns.Add("Mac", GetType(String))
        objDT.Columns.Add("DeviceName", GetType(String))
        objDT.Columns.Add("Type", GetType(String))
        objDT.Columns.Add("Assigned", GetType(String))
        objDT.Columns.Add("Status", GetType(String))

        Dim aColumns(0) As DataColumn
        aColumns(0) = objDT.Columns("IP")
        objDT.PrimaryKey = aColumns

        Dim MCSDK As TorteRix.FalcoCommandClient = Nothing
        Try

            Dim lRes As Integer
            MCSDK = New TorteRix.FalcoCommandClient
            Dim szTmp1 As String
            Dim szIPAddr, szMac, szName As String

            Dim iTmp2 As Integer

            szTmp1 = ""

            MCSDK.ResetControllerCount()

            For i = 0 To 9
                lRes = MCSDK.FalcoBroadcastGetNetworkParameter("255.255.255.255", 32767, szTmp1)
                Threading.Thread.Sleep(1000)

                szIPAddr = ""
                szMac = ""
                szName = ""

                For iTmp2 = 0 To MCSDK.GetControllerCount()
                    If Not (MCSDK.EnumControllerInfo(iTmp2, szIPAddr, szMac, szName)) Then
                        Exit For
                    End If

                    Dim dr As DataRow = objDT.Rows.Find(szIPAddr)

                    If dr Is Nothing Then
                        If Not CheckIP(szIPAddr, "0") Then
                            objDR = objDT.NewRow
                            objDR("IP") = szIPAddr
                            objDR("Mac") = szMac
                            ' In Visual Basic an empty string also equals Nothing, so an empty
                            ' name gets the fixed fallback name as well.
                            If szName = Nothing Then
                                szName = "T2.35.221DAFI"
                            End If
                            objDR("DeviceName") = szName
                            ' Type is "S" when the name contains "SA", for example "XSA1", and "D"
                            ' otherwise. The check is case-sensitive.
                            If szName.ToString.Contains("SA") Then
                                objDR("Type") = "S"
                                objDR("Assigned") = "0"
                            Else
                                objDR("Type") = "D"
                                objDR("Assigned") = "0"
                            End If
                            objDR("Status") = "NEW"
                            objDT.Rows.Add(objDR)
                        Else
                            objDR = objDT.NewRow
                            objDR("IP") = szIPAddr
                            objDR("Mac") = szMac
                            If szName = Nothing Then
                                szName = "T2.35.221DAFI"
                            End If
                            objDR("DeviceName") = szName
                            If szName.ToString.Contains("SA") Then
                                objDR("Type") = "S"
                                objDR("Assigned") = "0"
                            Else
                                objDR("Type") = "D"
                                objDR("Assigned") = "0"
                            End If
                            objDR("Status") = "OLD"
                            objDT.Rows.Add(objDR)
                        End If
                        ' Counted once per distinct IP, because repeat answers fail the Find check
                        ' above.
                        iTmp1 += 1
                    End If


                Next

            Next

            Session("DetectedController") = objDT
            System.Runtime.InteropServices.Marshal.ReleaseComObject(MCSDK)
            MCSDK = Nothing
            lblNote.Text = iTmp1 & Me.GetLocalResourceObject("String3").ToString
        Catch ex As Exception
            If MCSDK IsNot Nothing Then System.Runtime.InteropServices.Marshal.ReleaseComObject(MCSDK)
            Session("Error") = (ex.Message.ToString & " <Detect Door>")
            Response.Redirect("~/info.aspx")
        End Try

        Me.DataGrid.DataSource = objDT
        Me.DataGrid.DataBind()

        Me.BtnRefresf.Enabled = True
        Me.btnBack.Enabled = True

        If iTmp1 > 0 Then
            Me.btnAdd.Enabled = True
        End If
    End Sub

    Protected Sub BtnRefresf_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnRefresf.Click
        ' A redirect to the same page gives a fresh non-postback load, which re-arms the timer and
        ' runs a new scan.
        Response.Redirect("DetectDoor.aspx")
    End Sub

    ''' <summary>
    ''' Returns True when the Controller table has a row whose Controller_01 equals the IP and whose
    ''' Controller_02 equals doorid. The IP and doorid are sent as parameters, not concatenated into
    ''' the SQL.
    ''' </summary>
    Protected Function CheckIP(ByVal ip As String, ByVal doorid As String) As Boolean
        ' Stays True if the query throws. The exception still reaches the caller, and the Finally
        ' closes the reader and connection first.
        CheckIP = True
        Dim myConnection As SqlConnection = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim myReader As SqlDataReader = Nothing
        Try
            myConnection.Open()
            Dim myCommand As SqlCommand = New SqlCommand("Select Controller_01 from Controller WHERE Controller_01=@ip AND Controller_02=@doorid", myConnection)
            myCommand.Parameters.AddWithValue("@ip", If(ip, CObj(DBNull.Value)))
            myCommand.Parameters.AddWithValue("@doorid", If(doorid, CObj(DBNull.Value)))
            myReader = myCommand.ExecuteReader

            If myReader.Read() Then
                CheckIP = True
            Else
                CheckIP = False
            End If
        Finally
            If myReader IsNot Nothing Then myReader.Close()
            myConnection.Close()
        End Try
    End Function

    Protected Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' A FocusedRowIndex of -1 means no row is focused, so the String1 message is shown
        ' instead.
        If Val(Me.DataGrid.FocusedRowIndex) = -1 Then
            lblNote.Text = Me.GetLocalResourceObject("String1").ToString
            Exit Sub
        End If

        ' Only rows not yet in the database may be added. OLD rows show the String2 message.
        If Me.DataGrid.GetRowValues(Me.DataGrid.FocusedRowIndex, New String(0) {"Status"}).ToString = "NEW" Then
            ' DoorAction is overwritten with "Add", so a later load of this page runs the general
            ' scan, not the AddExt one.
            Session("DoorAction") = "Add"
            Session("DoorIP") = Me.DataGrid.GetRowValues(Me.DataGrid.FocusedRowIndex, New String(0) {"IP"}).ToString
            Session("DoorMac") = Me.DataGrid.GetRowValues(Me.DataGrid.FocusedRowIndex, New String(0) {"Mac"}).ToString
            Session("DeviceName") = Me.DataGrid.GetRowValues(Me.DataGrid.FocusedRowIndex, New String(0) {"DeviceName"}).ToString
            ' DoorID receives the Assigned value, "0" from the general scan or "1" from the AddExt
            ' scan. It follows the same value CheckIP was queried with.
            Session("DoorID") = Me.DataGrid.GetRowValues(Me.DataGrid.FocusedRowIndex, New String(0) {"Assigned"}).ToString
            Response.Redirect("EditController.aspx")
        Else
            lblNote.Text = Me.GetLocalResourceObject("String2").ToString
        End If

    End Sub

    Protected Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Response.Redirect("MainDoor.aspx")
    End Sub

    Protected Sub DataGrid_HtmlRowPrepared(ByVal sender As Object, ByVal e As ASPxGridViewTableRowEventArgs) Handles DataGrid.HtmlRowPrepared
        ' Header, group and other non-data rows are left unstyled.
        If e.RowType = GridViewRowType.Data Then
            ' NEW rows are shown in red and all other statuses in blue.
            If e.GetValue("Status") = "NEW" Then
                e.Row.ForeColor = Color.Red
            Else
                e.Row.ForeColor = Color.Blue
            End If
        End If
    End Sub

End Class
