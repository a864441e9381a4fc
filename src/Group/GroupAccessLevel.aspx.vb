Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Data.SqlClient
Imports System.Web.Mail
Imports System.Configuration
Imports System.Data.Sql

Partial Public Class GroupAccessLevel
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Table that BindGrid fills with one row per controller; it is the grid's data source and is
    ''' also kept in Session("GroupCard").
    ''' </summary>
    Private objDT As DataTable
    ''' <summary>
    ''' Working row reused by BindGrid while it adds controller rows to objDT.
    ''' </summary>
    Private objDR As DataRow

    ''' <summary>
    ''' Sets both the page culture and the current thread's culture from Session("DL"), and falls
    ''' back to en-US when that value is empty. The same session value also chooses the hard-coded
    ''' Portuguese and Spanish texts used elsewhere in this page.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim strCulture As String
        If Session("DL") <> "" Then
            strCulture = Session("DL").ToString
        Else
            strCulture = "en-US"
        End If
        UICulture = strCulture
        Culture = strCulture
        ' CreateSpecificCulture is used for formatting, so a neutral language name still gives a
        ' specific culture for number and date formats.
        System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(strCulture)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(strCulture)
        MyBase.InitializeCulture()
    End Sub


    ''' <summary>
    ''' The access check runs on every request, postbacks included, before any grid work is done.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim bAllowed As Boolean = False
        ' Any exception, such as a missing Role value in the session, counts as access denied.
        Try
            Dim objUtil As New Utility
            bAllowed = objUtil.CheckAccess(Session("Role").ToString, "GroupCardAccess", "Edit")
        Catch ex As Exception
            bAllowed = False
        End Try
        If bAllowed = False Then
            ' Response.Redirect with only a URL ends the current response, so a denied user never
            ' reaches the binding code below.
            Response.Redirect("~/SystemAccessInfo.aspx")
        End If
        If Not Page.IsPostBack Then

            ' Headers are translated only on the first load. Any culture other than pt-BR and
            ' es-ES keeps the header texts from the markup.
            If Session("DL") = "pt-BR" Then
                DataGrid.Columns(1).HeaderText = "Controladora"
                DataGrid.Columns(2).HeaderText = "Descricao"
                DataGrid.Columns(3).HeaderText = "Zona de Horario"
            ElseIf Session("DL") = "es-ES" Then
                DataGrid.Columns(1).HeaderText = "Controlador"
                DataGrid.Columns(2).HeaderText = "Descripción"
                DataGrid.Columns(3).HeaderText = "Zona de horário"
            End If

            ' Builds 255 entries. Each value is at least two digits, so 7 gives "07" and 100 gives
            ' "100". Each text is that number plus the level's name suffix. Every entry calls
            ' GetAccessLevelName, so a first load runs 255 separate queries.
            cboGroupNo.Items.Clear()
            Dim aa As Integer = 1
            Do While aa <= 255
                cboGroupNo.Items.Add(Format(aa, "00") & GetAccessLevelName(Format(aa, "00")), Format(aa, "00"))
                aa = aa + 1
            Loop
            cboGroupNo.SelectedIndex = 0
            ' An AC query value preselects a level. The redirect script at the end of
            ' BtnEdit_Click uses this to return to the level that was just saved.
            If Not Request.Params("AC") Is Nothing Then
                cboGroupNo.Value = Request.Params("AC").ToString
            End If

            BindGrid(cboGroupNo.Value)
        End If
    End Sub

    ''' <summary>
    ''' Reads AccessNoTmptbl_01 from the first row stored for the level and returns it with a " - "
    ''' prefix. The values "00" and "01" are replaced by fixed Portuguese or Spanish phrases for
    ''' those cultures. Other values and other cultures show the stored text as it is. Any exception
    ''' returns an empty string, so the dropdown entry then shows only the number.
    ''' </summary>
    Function GetAccessLevelName(ByVal GrpNo As String) As String
        Try
            Dim objConnLevel As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            Dim sSQLLevel As String
            Dim objCmdLevel As SqlCommand
            Dim sStatus As String
            objConnLevel.Open()
            Dim objRdLevel As SqlDataReader
            sSQLLevel = "Select AccessNoTmptbl_01 from AccessNoTmpTbl Where AccessNoCardDBTmp =@GrpNo"
            objCmdLevel = New SqlCommand(sSQLLevel, objConnLevel)
            objCmdLevel.Parameters.AddWithValue("@GrpNo", If(GrpNo, ""))
            objRdLevel = objCmdLevel.ExecuteReader()
            If objRdLevel.Read Then
                If objRdLevel(0).ToString = "00" Then
                    If Session("DL") = "pt-BR" Then
                        sStatus = " - No fuso horário de Acesso"
                    ElseIf Session("DL") = "es-ES" Then
                        sStatus = " - Sin Acceso"
                    Else
                        sStatus = " - " & objRdLevel(0).ToString
                    End If

                ElseIf objRdLevel(0).ToString = "01" Then
                    If Session("DL") = "pt-BR" Then
                        sStatus = " - Acesso Time Zone"
                    ElseIf Session("DL") = "es-ES" Then
                        sStatus = " - Pleno Acceso"
                    Else
                        sStatus = " - " & objRdLevel(0).ToString
                    End If
                Else
                    sStatus = " - " & objRdLevel(0).ToString
                End If

            End If
            objRdLevel.Close()
            objConnLevel.Close()
            Return sStatus
        Catch Ex As Exception
            Return ""
        Finally

        End Try

    End Function

    ''' <summary>
    ''' Uses one connection for three passes: it lists every controller, looks up each controller's
    ''' assignment for level No, and then reads the level's description. After binding the grid, it
    ''' copies the stored time zone and checked state into each row's controls.
    ''' </summary>
    Sub BindGrid(ByVal No As String)
        objDT = New DataTable("CardAccess")
        objDT.Columns.Add("TagName", GetType(String))
        objDT.Columns.Add("Desc", GetType(String))
        objDT.Columns.Add("TZ", GetType(String))
        objDT.Columns.Add("Found", GetType(Boolean))
        Try
            Dim objChk As CheckBox
            Dim objComboID As DropDownList
            Dim objConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            objConn.Open()
            Dim objCmd As SqlCommand
            objCmd = New SqlCommand("select * from Controller Order By TagName", objConn)
            Dim aa As Integer, sTagName As String
            Dim objRd As SqlDataReader
            objRd = objCmd.ExecuteReader()
            Do While objRd.Read
                objDR = objDT.NewRow
                objDR("TagName") = objRd("TagName").ToString
                objDR("Desc") = objRd("Desc").ToString
                ' These are the defaults for a controller that has no row for this level: time
                ' zone "00" and an unchecked box.
                objDR("TZ") = "00"
                objDR("Found") = False
                objDT.Rows.Add(objDR)
            Loop
            objRd.Close()
            Dim sSQL As String
            Dim objCmd2 As SqlCommand

            ' Runs one query per controller. Each reader is closed before the next command runs,
            ' because a connection without multiple active result sets allows only one open reader
            ' at a time.
            For aa = 0 To objDT.Rows.Count - 1
                sTagName = objDT.Rows(aa)("TagName")
                sSQL = "select * from AccessNoTmptbl Where AccessControllerTmp = @TagName AND AccessNoCardDBTmp=@No"
                objCmd2 = New SqlCommand(sSQL, objConn)
                objCmd2.Parameters.AddWithValue("@TagName", If(sTagName, ""))
                objCmd2.Parameters.AddWithValue("@No", If(No, ""))
                objRd = objCmd2.ExecuteReader()
                ' Only the first matching row sets the controller's time zone and marks it as
                ' assigned.
                If objRd.Read Then
                    objDT.Rows(aa)("TZ") = objRd("TZNo").ToString
                    objDT.Rows(aa)("Found") = True
                End If
                objRd.Close()
            Next

            Dim objCmd3 As SqlCommand
            txtDesc.Text = ""
            ' Takes the first non-empty description stored for the level. Replace removes each
            ' pair of spaces, so "Main  " becomes "Main".
            objCmd3 = New SqlCommand("select AccessNoTmptbl_01 from AccessNoTmptbl Where AccessNoCardDBTmp=@No AND AccessNoTmptbl_01 <> ''", objConn)
            objCmd3.Parameters.AddWithValue("@No", If(No, ""))
            objRd = objCmd3.ExecuteReader
            If objRd.Read Then
                txtDesc.Text = objRd("AccessNoTmptbl_01").ToString.Replace("  ", "")
            Else
                txtDesc.Text = ""
            End If
            objRd.Close()

            objConn.Close()


            Session("GroupCard") = objDT
            ' DataBind raises DataGrid_ItemDataBound once per row, and that handler fills
            ' cboTimeZone. This is why the selections below can only be made after binding. Grid
            ' items and objDT rows keep the same index order.
            Me.DataGrid.DataSource = objDT
            Me.DataGrid.DataBind()

            Dim bb As Integer
            If DataGrid.Items.Count > 0 Then
                For bb = 0 To DataGrid.Items.Count - 1
                    objComboID = DataGrid.Items(bb).FindControl("cboTimeZone")
                    ' Setting a DropDownList SelectedValue that is not in its item list throws.
                    ' The stored TZ value must therefore exist in the TimeZone table, or be "00"
                    ' or "01" when that table is empty.
                    objComboID.SelectedValue = objDT.Rows(bb)("TZ").ToString

                    'checkbox
                    objChk = DataGrid.Items(bb).FindControl("ItemCheckBox")
                    objChk.Checked = objDT.Rows(bb)("Found")
                Next
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Runs for every bound row. It opens a connection and reads the whole TimeZone table again for
    ''' each row, so that row's cboTimeZone holds every zone.
    ''' </summary>
    Protected Sub DataGrid_ItemDataBound(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DataGridItemEventArgs)

        ' Header, footer and other item types get no dropdown work.
        If e.Item.ItemType = ListItemType.AlternatingItem Or e.Item.ItemType = ListItemType.Item Then
            Dim objComboID As DropDownList
            objComboID = e.Item.FindControl("cboTimeZone")
            Dim objConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            Dim objCmd As SqlCommand
            Try
                objConn.Open()
                objCmd = New SqlCommand("Select TZNo,Descr from TimeZone Order By TZNo", objConn)
                Dim objRd As SqlDataReader
                objRd = objCmd.ExecuteReader
                Do While objRd.Read
                    ' For pt-BR and es-ES, zones "00" and "01" get fixed labels. All other zones,
                    ' and every zone in other cultures, use the Descr column.
                    If Session("DL") = "pt-BR" Then
                        If objRd("TZNo").ToString = "00" Then
                            objComboID.Items.Add(New ListItem(objRd("TZNo").ToString & " - Acesso Nao Permitido", objRd("TZNo").ToString))
                        ElseIf objRd("TZNo").ToString = "01" Then
                            objComboID.Items.Add(New ListItem(objRd("TZNo").ToString & " - Acesso Livre 24", objRd("TZNo").ToString))
                        Else
                            objComboID.Items.Add(New ListItem(objRd("TZNo").ToString & " - " & objRd("Descr").ToString, objRd("TZNo").ToString, CBool(objRd("TZNo").ToString)))
                        End If

                    ElseIf Session("DL") = "es-ES" Then
                        If objRd("TZNo").ToString = "00" Then
                            objComboID.Items.Add(New ListItem(objRd("TZNo").ToString & " - Sin acceso", objRd("TZNo").ToString))
                        ElseIf objRd("TZNo").ToString = "01" Then
                            objComboID.Items.Add(New ListItem(objRd("TZNo").ToString & " - Pleno acceso", objRd("TZNo").ToString))
                        Else
                            objComboID.Items.Add(New ListItem(objRd("TZNo").ToString & " - " & objRd("Descr").ToString, objRd("TZNo").ToString))
                        End If

                    Else
                        objComboID.Items.Add(New ListItem(objRd("TZNo").ToString & " - " & objRd("Descr").ToString, objRd("TZNo").ToString))
                    End If

                Loop
                objRd.Close()
                ' This fallback runs when the TimeZone table is empty. It keeps "00" selectable,
                ' which is the default BindGrid gives to unassigned controllers.
                If objComboID.Items.Count <= 0 Then
                    objComboID.Items.Add(New ListItem("00", "00"))
                    objComboID.Items.Add(New ListItem("01", "01"))
                End If


            Catch ex As Exception
                Throw
            Finally
                ' The connection is closed even when the exception is rethrown.
                objConn.Close()
            End Try
        ElseIf e.Item.ItemType = ListItemType.Header Then
        End If
    End Sub

    Protected Sub cboGroupNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboGroupNo.SelectedIndexChanged
        ' Rebinds the grid for the newly chosen level. The checkbox and time zone edits for the
        ' previous level are discarded.
        BindGrid(cboGroupNo.Value)
    End Sub

    Protected Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Response.Redirect("~/Main.aspx")
    End Sub

    ''' <summary>
    ''' Works in three stages. First it rejects a setting identical to another level's. Next it
    ''' replaces this level's rows inside a transaction. Finally it writes an audit entry and asks
    ''' whether to go to the download page.
    ''' </summary>
    Protected Sub BtnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEdit.Click
        ' This local table shadows the objDT field and holds only the checked rows.
        Dim objDT As New DataTable("CurrentSetting")
        objDT.Columns.Add("TagName", GetType(String))
        objDT.Columns.Add("TimeZone", GetType(String))
        objDT.Columns.Add("aInfo", GetType(String))

        Dim bb As Integer
        If DataGrid.Items.Count > 0 Then
            For bb = 0 To DataGrid.Items.Count - 1
                Dim chkObj As CheckBox
                Dim comboID As DropDownList
                chkObj = DataGrid.Items(bb).FindControl("ItemCheckBox")
                comboID = DataGrid.Items(bb).FindControl("cboTimeZone")
                ' Only checked rows are collected. aInfo has the form TagName|TZ, for example
                ' "C1|03", which matches the aInfo column built in SQL below.
                If chkObj.Checked = True Then
                    Dim aDR As DataRow = objDT.NewRow
                    ' Cell 1's rendered text is used as the controller name, both here and for the
                    ' inserted rows.
                    aDR("TagName") = DataGrid.Items(bb).Cells(1).Text.ToString
                    aDR("TimeZone") = comboID.SelectedValue
                    aDR("aInfo") = DataGrid.Items(bb).Cells(1).Text.ToString & "|" & comboID.SelectedValue
                    objDT.Rows.Add(aDR)
                End If
            Next
        End If


        Dim sSQL As String
        Dim objCmd As SqlCommand
        Dim objCmd2, objCmd3 As SqlCommand
        Dim objConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        objConn.Open()

        Dim objDS As DataSet
        objDS = New DataSet
        Dim SelDA As SqlDataAdapter
        ' Lists every other level that has at least one stored row. The level being saved is
        ' excluded.
        sSQL = "select Distinct AccessNoCardDBTmp from AccessNoTmptbl where AccessNoCardDBTmp <> @GroupNo"
        SelDA = New SqlDataAdapter(sSQL, objConn)
        SelDA.SelectCommand.Parameters.AddWithValue("@GroupNo", If(CStr(cboGroupNo.Value), ""))
        SelDA.Fill(objDS, "AccessLevel")
        Dim bFound As Boolean
        Dim bb1 As Integer
        Dim objDR As DataRow

        Dim aa1 As Integer
        For aa1 = 0 To objDS.Tables("AccessLevel").Rows.Count - 1
            bFound = False
            ' Builds aInfo in SQL in the same TagName|TZ form, ordered by controller, so it can be
            ' compared position by position with the checked grid rows.
            sSQL = "select AccessNoCardDBTmp,AccessControllerTmp,TZNo, AccessControllerTmp + '|' + TZNo as aInfo" & _
                   " from AccessNoTmptbl where AccessNoCardDBTmp = @LevelNo" _
                   & " order by AccessControllerTmp"
            Dim objDS1 As New DataSet
            Dim MyDA As SqlDataAdapter
            MyDA = New SqlDataAdapter(sSQL, objConn)
            MyDA.SelectCommand.Parameters.AddWithValue("@LevelNo", objDS.Tables("AccessLevel").Rows(aa1)("AccessNoCardDBTmp").ToString)
            MyDA.Fill(objDS1, "AccessLevelCheck")
            ' bFound = True means the two levels differ. A different row count settles this at
            ' once; otherwise the first mismatch at any index does. For example, checked rows
            ' C1|01,C2|03 against level 05 rows C1|01,C2|03 leave bFound False, which counts as a
            ' duplicate.
            If objDS1.Tables("AccessLevelCheck").Rows.Count <> objDT.Rows.Count Then
                bFound = True

            Else
                For bb1 = 0 To objDS1.Tables("AccessLevelCheck").Rows.Count - 1
                    If objDT.Rows(bb1)("aInfo").ToString = objDS1.Tables("AccessLevelCheck").Rows(bb1)("aInfo").ToString Then
                        bFound = False
                    Else
                        bFound = True
                        Exit For
                    End If
                Next
            End If

            ' A duplicate shows an alert and leaves before the transaction starts, so no stored
            ' rows change.
            If bFound = False Then
                Dim sMsg As String = ""
                If Session("DL") = "pt-BR" Then
                    sMsg = "Duplicados Nível de Acesso detectada! Nível de acesso atual(" & cboGroupNo.Value & ") configuração são os mesmos com nível de acesso(" & objDS.Tables("AccessLevel").Rows(aa1)("AccessNoCardDBTmp").ToString & ")"
                ElseIf Session("DL") = "es-ES" Then
                    sMsg = "Duplicado el nivel de acceso detectado! Nivel de acceso actual (" & cboGroupNo.Value & ") ajuste es igual con el nivel de acceso (" & objDS.Tables("AccessLevel").Rows(aa1)("AccessNoCardDBTmp").ToString & ")"
                Else
                    sMsg = "Duplicated Access Level detected ! Current access level (" & cboGroupNo.Value & ") setting are same with access level (" & objDS.Tables("AccessLevel").Rows(aa1)("AccessNoCardDBTmp").ToString & ")"
                End If

                Dim sMsg1 As String = ""
                sMsg1 = "<script>"
                sMsg1 = sMsg1 & "alert('" & sMsg & "');"
                sMsg1 = sMsg1 & "</script>"
                Response.Write(sMsg1)
                objConn.Close()
                Exit Sub
            End If
        Next


        ' The delete and all the inserts share one transaction. Any failure rolls them all back
        ' and leaves the level's previous rows in place.
        Dim objTrans As SqlTransaction = objConn.BeginTransaction()
        Try
        ' The level is fully replaced: all of its rows are removed and only the checked
        ' controllers are inserted. If nothing is checked, the level ends up with no rows at all.
        sSQL = "DELETE FROM AccessNoTmptbl Where AccessNoCardDBTmp=@GroupNo"
        objCmd = New SqlCommand(sSQL, objConn, objTrans)
        objCmd.Parameters.AddWithValue("@GroupNo", If(CStr(cboGroupNo.Value), ""))
        objCmd.ExecuteNonQuery()

        Dim bb2 As Integer
        Dim comboID1 As DropDownList
        Dim chkObj1 As CheckBox
        'checkbox
        If DataGrid.Items.Count > 0 Then

            For bb2 = 0 To DataGrid.Items.Count - 1
                chkObj1 = DataGrid.Items(bb2).FindControl("ItemCheckBox")
                comboID1 = DataGrid.Items(bb2).FindControl("cboTimeZone")
                If chkObj1.Checked = True Then
                    sSQL = "INSERT INTO AccessNoTmptbl(AccessNoCardDBTmp,AccessControllerTmp,TZNo,AccessNoTmptbl_01)"

                    sSQL = sSQL & "VALUES " & "(@GroupNo,"
                    sSQL = sSQL & "@Controller,"
                    sSQL = sSQL & "@TZNo,"

                    sSQL = sSQL & "@Desc)"
                    objCmd3 = New SqlCommand(sSQL, objConn, objTrans)
                    objCmd3.Parameters.AddWithValue("@GroupNo", If(CStr(cboGroupNo.Value), ""))
                    objCmd3.Parameters.AddWithValue("@Controller", DataGrid.Items(bb2).Cells(1).Text.ToString)
                    objCmd3.Parameters.AddWithValue("@TZNo", comboID1.SelectedValue)
                    ' Every inserted row stores the same description. GetAccessLevelName and
                    ' BindGrid read it back from the first matching row.
                    objCmd3.Parameters.AddWithValue("@Desc", txtDesc.Text)
                    objCmd3.ExecuteNonQuery()

                End If
            Next
        End If

        objTrans.Commit()
        Catch ex As Exception
            objTrans.Rollback()
            objConn.Close()
            Throw
        End Try

        objConn.Close()

        Dim objUtil As Utility
        objUtil = New Utility
        ' The audit entry is written only after the commit succeeds. The level number is formatted
        ' to at least two digits, so "7" is logged as "07".
        objUtil.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Group\Card Access Level", "Group Card Access", "Update Card Access Level : " & Format(Val(cboGroupNo.Value), "00"))
        objUtil = Nothing

        ' These session values give a filter over the full ten-digit card range and only the saved
        ' level, for other pages to read.
        Session("StartCardNo") = "0000000000"
        Session("EndCardNo") = "9999999999"

        Session("CardName") = ""
        Session("DA") = "CUC"
        Session("GroupBy") = "Filter"
        Session("From") = cboGroupNo.Value
        Session("To") = cboGroupNo.Value

        ' The confirm prompt uses local resource String1. Choosing OK opens the download status
        ' page. Choosing Cancel reloads this page with AC set, so Page_Load preselects the same
        ' level again.
        Dim sMsg2 As String = ""
        sMsg2 = "<script>"
        sMsg2 = sMsg2 & "var answer = confirm('" & GetLocalResourceObject("String1").ToString & "');"
        sMsg2 = sMsg2 & " if (answer){"
        sMsg2 = sMsg2 & "   window.location = '../Download/DownloadStatus.aspx';"
        sMsg2 = sMsg2 & " }"
        sMsg2 = sMsg2 & " else{"
        sMsg2 = sMsg2 & "   window.location = 'GroupAccessLevel.aspx?AC=" & cboGroupNo.Value & "';"
        sMsg2 = sMsg2 & " }"
        sMsg2 = sMsg2 & "</script>"
        Response.Write(sMsg2)

    End Sub

End Class
