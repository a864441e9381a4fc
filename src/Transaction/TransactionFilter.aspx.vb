' Builds the SQL for a transaction report from the user's filter choices, stores it in
' Session("TSQL") and redirects to TransactionViewer.aspx. On first load Page_Load checks access,
' fills the company, access-group, transaction-code and controller lists from the database and
' binds the card-user grid. Postbacks rebind the grid from its cached DataSet. Session("DL") sets
' the thread culture and also chooses which table supplies the transaction names, both when
' LoadInfo fills ChkBoxEvent and when btnOk_Click builds the query. btnOk_Click reads the lists
' the loaders filled, so they must be loaded on the first request.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlClient.SqlConnection
Imports System.Data.SqlClient.SqlException
Imports System.Configuration
Imports Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Web.UI.WebControls

Partial Public Class TransactionFilter
    Inherits System.Web.UI.Page


    ''' <summary>
    ''' Runs before Page_Load, so the culture set here is already in force when dates are parsed and
    ''' formatted in btnOk_Click. An empty DL falls back to en-US.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim culture As String
        If Not (Session("DL") = "") Then
            culture = Session("DL").ToString()
        Else
            culture = "en-US"
        End If
        Me.UICulture = culture
        Me.Culture = culture
        ' Formatting needs a specific culture such as en-US rather than a neutral one, so
        ' CreateSpecificCulture is used for CurrentCulture, while the UI culture is built directly
        ' from the name.
        System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(culture)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(culture)
        MyBase.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Any exception in the access check also sends the user to the access-info page, for example
    ''' when Session("Role") is missing and ToString fails.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Try
            Dim Util As New Utility
            If (Not Util.CheckAccess(Session("Role").ToString(), "Other", "ViewTransactionReport")) Then
                Response.Redirect("~/SystemAccessInfo.aspx")
            End If
        Catch ex As Exception
            Response.Redirect("~/SystemAccessInfo.aspx")
        End Try

        If Not (Page.IsPostBack) Then

            ' The client function passes grid row values to SelectAndClosePopup. Startup scripts
            ' are not kept across postbacks, so the same script is registered again in the
            ' postback branch.
            Dim js As String = "<script language=javascript>function OnGetRowValues(values) { SelectAndClosePopup(values); }</script>"

            If Not Page.IsStartupScriptRegistered("clientScript") Then
                Page.RegisterStartupScript("clientScript", js)
            End If

            ' The defaults span every ten-digit card number. With chkNoFilter checked, btnOk_Click
            ' compares card numbers as strings between these two bounds.
            cboStartCardNo.Value = "0000000000"
            cboEndCardNo.Value = "9999999999"
            ' LoadInfo reads Session("DL").ToString(). If DL is missing, the Catch shows the error
            ' and leaves ChkBoxEvent with no items.
            Call LoadCompany()
            Call LoadInfo()
            ' Both dates start at today, and btnOk_Click reads them back through CDate.
            StartDate.Value = Date.Now
            EndDate.Value = Date.Now
            Call LoadAL()
            Call LoadController()
            Call BindGrid()
        Else

            Try

                Dim js As String = "<script language=javascript>function OnGetRowValues(values) { SelectAndClosePopup(values); }</script>"

                If Not Page.IsStartupScriptRegistered("clientScript") Then
                    Page.RegisterStartupScript("clientScript", js)
                End If

                ' Postbacks rebind from the DataSet cached in Session("tmpCardUser"). That holds
                ' card users or visitors, depending on which bind ran last; a missing set is
                ' queried again for the chosen card type.
                If Session("tmpCardUser") Is Nothing Then
                    cboCardType_SelectedIndexChanged(sender, e)
                Else
                    DataGrid.DataSource = Session("tmpCardUser")
                    DataGrid.DataBind()
                End If

            Catch ex As Exception
                lblMessage.Text = ex.Message
            End Try


        End If

    End Sub

    ''' <summary>
    ''' Lists every card user with a department code. The LEFT OUTER JOIN keeps cards with no
    ''' matching department, and their DepartmentCode is null. The DataSet is cached in
    ''' Session("tmpCardUser") so postbacks can rebind without a query. Nothing here catches a
    ''' failed Fill, so the exception reaches the caller.
    ''' </summary>
    Public Sub BindGrid()

        Dim conn As SqlConnection = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))

        Dim sql As String = "Select CardDB.CardNo, CardDB.Name, CardDB.Region AS StaffNo, Departmenttbl.DepartmentCode from CardDB CardDB LEFT OUTER JOIN Departmenttbl ON CardDB.DepartmentID_ = Departmenttbl.DepartmenID Order By CardNo"

        Dim sda As SqlDataAdapter = New SqlDataAdapter(sql, conn)

        Dim dsacc As DataSet = New DataSet
        sda.Fill(dsacc, "aData")
        ' Replaces any cached visitor set, so the next postback shows card users again.
        Session("tmpCardUser") = dsacc

        DataGrid.DataSource = dsacc
        DataGrid.DataBind()
        conn.Close()

    End Sub

    ''' <summary>
    ''' Same pattern as BindGrid, but it reads visitors and caches them under the same Session key.
    ''' The grid therefore shows whichever set was bound last.
    ''' </summary>
    Public Sub BindCardVisitor()

        Dim conn As SqlConnection = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))

        Dim sql As String = "SELECT CardNo, PinCardNo, AccessLevel, Name, IDNo, Company FROM VisitorDetails Order By CardNo"

        Dim sda As SqlDataAdapter = New SqlDataAdapter(sql, conn)

        Dim dsacc As DataSet = New DataSet

        sda.Fill(dsacc, "aData")

        Session("tmpCardUser") = dsacc

        DataGrid.DataSource = dsacc
        DataGrid.DataBind()
        conn.Close()

    End Sub

    ''' <summary>
    ''' Fills cboCompany with each distinct CardDB_09 value and skips blank or whitespace-only ones.
    ''' On an error the message goes to lblMessage, the list keeps whatever was added before the
    ''' failure, and Finally still closes the connection.
    ''' </summary>
    Protected Sub LoadCompany()
        Me.cboCompany.Items.Clear()
        Dim cn3 As New Data.SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Try
            Dim cmd As SqlCommand
            cn3.Open()
            cmd = New SqlCommand("Select DISTINCT CardDB_09 from CardDB ", cn3)
            Dim dr As SqlDataReader
            dr = cmd.ExecuteReader()
            While dr.Read()
                If dr.Item("CardDB_09").ToString.Trim() <> "" Then
                    cboCompany.Items.Add(dr.Item("CardDB_09").ToString())
                End If

            End While
            dr.Close()
        Catch ex As Exception
            lblMessage.Text = ex.Message
        Finally
            cn3.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Fills cboGroupNo with the distinct access-group numbers. Unlike LoadCompany, blank values
    ''' are not skipped. btnOk_Click looks up controllers by the text chosen here.
    ''' </summary>
    Protected Sub LoadAL()
        Me.cboGroupNo.Items.Clear()
        Dim cn3 As New Data.SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Try
            Dim cmd As SqlCommand
            cn3.Open()
            cmd = New SqlCommand("Select DISTINCT AccessNoCardDBtmp from AccessNoTmptbl ", cn3)
            Dim dr As SqlDataReader
            dr = cmd.ExecuteReader()
            While dr.Read()
                cboGroupNo.Items.Add(dr.Item("AccessNoCardDBtmp").ToString())
            End While
            dr.Close()
        Catch ex As Exception
            lblMessage.Text = ex.Message
        Finally
            cn3.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Fills ChkBoxEvent from the transaction-code table that matches the display language. Each
    ''' item shows the translated name and carries the code as its Value, which btnOk_Click matches
    ''' against TrCode. A flag column equal to "1" pre-checks the item.
    ''' </summary>
    Protected Sub LoadInfo()

        ChkBoxEvent.Items.Clear()
        Dim conn As SqlConnection
        conn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Try
            Dim sql As String = ""
            Dim com As SqlCommand
            Dim dr As SqlDataReader
            conn.Open()

            ' A DL value with no Case here runs no query, so ChkBoxEvent is left empty and no
            ' error is shown.
            Select Case Session("DL").ToString()
                Case "en-US"
                    sql = "Select TRANSACTIONS,TrCode_01,Code from TrCode Order By TRANSACTIONS"
                    com = New SqlCommand(sql, conn)
                    dr = com.ExecuteReader()
                    While dr.Read()
                        Dim litem As New ListItem
                        ' Only the exact text "1" pre-selects an item. Any other value, including
                        ' null, leaves it unchecked.
                        If dr.Item("TrCode_01").ToString = "1" Then
                            litem.Selected = True
                        Else
                            litem.Selected = False
                        End If
                        litem.Text = dr.Item("TRANSACTIONS").ToString
                        litem.Value = dr.Item("Code").ToString
                        ChkBoxEvent.Items.Add(litem)
                    End While
                    dr.Close()
                Case "zh-CN"
                    sql = "Select Table04_01,Table04_02,Table04_03 from Table04 Order By Table04_02"
                    com = New SqlCommand(sql, conn)
                    dr = com.ExecuteReader()
                    While dr.Read()
                        Dim litem As New ListItem
                        If dr.Item("Table04_03").ToString = "1" Then
                            litem.Selected = True
                        Else
                            litem.Selected = False
                        End If
                        litem.Text = dr.Item("Table04_02").ToString
                        litem.Value = dr.Item("Table04_01").ToString
                        ChkBoxEvent.Items.Add(litem)
                    End While
                    dr.Close()
                Case "pt-BR"
                    sql = "Select Table05_01,Table05_02,Table05_03 from Table05 Order By Table05_02"
                    com = New SqlCommand(sql, conn)
                    dr = com.ExecuteReader()
                    While dr.Read()
                        Dim litem As New ListItem
                        If dr.Item("Table05_03").ToString = "1" Then
                            litem.Selected = True
                        Else
                            litem.Selected = False
                        End If
                        litem.Text = dr.Item("Table05_02").ToString
                        litem.Value = dr.Item("Table05_01").ToString
                        ChkBoxEvent.Items.Add(litem)
                    End While
                    dr.Close()
                Case "es-ES"
                    sql = "Select Table02_01,Table02_02,Table02_03 from Table02 Order By Table02_02"
                    com = New SqlCommand(sql, conn)
                    dr = com.ExecuteReader()
                    While dr.Read()
                        Dim litem As New ListItem
                        If dr.Item("Table02_03").ToString = "1" Then
                            litem.Selected = True
                        Else
                            litem.Selected = False
                        End If
                        litem.Text = dr.Item("Table02_02").ToString
                        litem.Value = dr.Item("Table02_01").ToString
                        ChkBoxEvent.Items.Add(litem)
                    End While
                    dr.Close()
            End Select

        Catch ex As Exception
            lblMessage.Text = ex.Message
        Finally
            conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The connection is opened before the Try, so a failed Open reaches the caller instead of
    ''' being shown in lblMessage.
    ''' </summary>
    Protected Sub LoadController()
        ChkBoxController.Items.Clear()

        Dim conn As SqlConnection
        conn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()

        Try


            Dim sql As String = ""
            Dim com As SqlCommand
            Dim dr As SqlDataReader

            sql = "Select TagName from Controller Order By TagName"
            com = New SqlCommand(sql, conn)
            dr = com.ExecuteReader()
            While dr.Read()
                Dim litem As New ListItem
                ' Text and Value are both the tag name, because btnOk_Click compares the Value
                ' directly with TrController.
                litem.Text = dr.Item("TagName").ToString
                litem.Value = dr.Item("TagName").ToString
                ChkBoxController.Items.Add(litem)
            End While
            dr.Close()

        Catch ex As Exception
            lblMessage.Text = ex.Message
        Finally
            conn.Close()
        End Try
    End Sub

    Protected Sub chkNoFilter_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkNoFilter.CheckedChanged

    End Sub

    Protected Sub chkFilterByTransaction_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkFilterByTransaction.CheckedChanged

    End Sub

    Protected Sub btnBack_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBack.Click
        Response.Redirect("~/Main.aspx")
    End Sub

    ''' <summary>
    ''' Builds the query as a chain of AND conditions, in this order: the time range, then the
    ''' optional company, card range, access-group, transaction and controller filters, and finally
    ''' the sort. Each optional block adds nothing when its checkbox is off.
    ''' </summary>
    Protected Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click

        If chkFilterByGroup.Checked = True Then
            ' An access-group filter with no group chosen stops here with a localized message, and
            ' no query is built.
            If cboGroupNo.Text = "" Then
                lblMessage.Text = Me.GetLocalResourceObject("String1").ToString()
                Exit Sub
            End If
        End If

        Dim sqlmain As String = ""

        sqlmain = ""
        ' In a .NET format string, / stands for the current culture's date separator, and
        ' InitializeCulture set that culture from DL.
        Dim SD As String = Format(CDate(StartDate.Value), "yyyy/MM/dd")
        ' Format(..., "00") pads to two digits. For example, hour 8 and minute 5 give "08:05:00".
        ' The end time gets ":59", so 17:30 becomes "17:30:59" and the whole last minute falls
        ' inside the BETWEEN.
        Dim SH As String = Format(StartHour.Value, "00") & ":" & Format(StartMinute.Value, "00") & ":" & Format(0, "00")
        Dim ED As String = Format(CDate(EndDate.Value), "yyyy/MM/dd")
        Dim EH As String = Format(EndHour.Value, "00") & ":" & Format(EndMinute.Value, "00") & ":" & Format(59, "00")

        sqlmain = ""
        ' pt-BR and es-ES join their translation tables to supply the [Transaction] text. Every
        ' other DL value, including zh-CN, uses the Transaction column of tblTransaction as it is.
        ' Company text has its quotes doubled before it is embedded in the query.
        If chkFilterByCompany.Checked Then
            If Session("DL") = "pt-BR" Then
                sqlmain = "SELECT ID ,TrDate, TrTime,TrDate+' '+TrTime as TrDateTime, tblTransaction.CardNo, UnitNo, Table05.Table05_02 AS [Transaction], TrCode, TrController, TrName, IsAlarm, IsAcknowledged, Type, TrCamTag, TransacReason,TrCurrentPtr, TrFilename, TrPlateNo ,CardDB_09 FROM tblTransaction LEFT JOIN CardDB ON tblTransaction.CardNo = CardDB.CardNo LEFT JOIN Table05 ON tblTransaction.TrCode = Table05.Table05_01"
                sqlmain = sqlmain + " Where TrDate+' '+TrTime  Between '" & SD + " " + SH & "' " & " And '" & ED + " " + EH & "'" + " AND CardDB_09='" + Replace(cboCompany.Text, "'", "''") + "'"
            ElseIf Session("DL") = "es-ES" Then
                sqlmain = "SELECT ID ,TrDate, TrTime,TrDate+' '+TrTime as TrDateTime, tblTransaction.CardNo, UnitNo, Table02.Table02_02 AS [Transaction], TrCode, TrController, TrName, IsAlarm, IsAcknowledged, Type, TrCamTag, TransacReason,TrCurrentPtr, TrFilename, TrPlateNo ,CardDB_09 FROM tblTransaction LEFT JOIN CardDB ON tblTransaction.CardNo = CardDB.CardNo LEFT JOIN Table02 ON tblTransaction.TrCode = Table02.Table02_01"
                sqlmain = sqlmain + " Where TrDate+' '+TrTime  Between '" & SD + " " + SH & "' " & " And '" & ED + " " + EH & "'" + " AND CardDB_09='" + Replace(cboCompany.Text, "'", "''") + "'"
            Else
                sqlmain = "SELECT ID ,TrDate, TrTime,TrDate+' '+TrTime as TrDateTime, tblTransaction.CardNo, UnitNo, [Transaction], TrCode, TrController, TrName, IsAlarm, IsAcknowledged, Type, TrCamTag, TransacReason,TrCurrentPtr, TrFilename, TrPlateNo ,CardDB_09 FROM tblTransaction LEFT JOIN CardDB ON tblTransaction.CardNo = CardDB.CardNo "
                sqlmain = sqlmain + " Where TrDate+' '+TrTime  Between '" & SD + " " + SH & "' " & " And '" & ED + " " + EH & "'" + " AND CardDB_09='" + Replace(cboCompany.Text, "'", "''") + "'"
            End If
        Else
            If Session("DL") = "pt-BR" Then
                sqlmain = "SELECT ID ,TrDate, TrTime,TrDate+' '+TrTime as TrDateTime, tblTransaction.CardNo, UnitNo, Table05.Table05_02 AS [Transaction], TrCode, TrController, TrName, IsAlarm, IsAcknowledged, Type, TrCamTag, TransacReason,TrCurrentPtr, TrFilename, TrPlateNo ,CardDB_09 FROM tblTransaction LEFT JOIN CardDB ON tblTransaction.CardNo = CardDB.CardNo LEFT JOIN Table05 ON tblTransaction.TrCode = Table05.Table05_01"
                sqlmain = sqlmain + " Where TrDate+' '+TrTime  Between '" & SD + " " + SH & "' " & " And '" & ED + " " + EH & "'"
            ElseIf Session("DL") = "es-ES" Then
                sqlmain = "SELECT ID ,TrDate, TrTime,TrDate+' '+TrTime as TrDateTime, tblTransaction.CardNo, UnitNo, Table02.Table02_02 AS [Transaction], TrCode, TrController, TrName, IsAlarm, IsAcknowledged, Type, TrCamTag, TransacReason,TrCurrentPtr, TrFilename, TrPlateNo ,CardDB_09 FROM tblTransaction LEFT JOIN CardDB ON tblTransaction.CardNo = CardDB.CardNo LEFT JOIN Table02 ON tblTransaction.TrCode = Table02.Table02_01"
                sqlmain = sqlmain + " Where TrDate+' '+TrTime  Between '" & SD + " " + SH & "' " & " And '" & ED + " " + EH & "'"
            Else
                sqlmain = "SELECT ID ,TrDate, TrTime,TrDate+' '+TrTime as TrDateTime, tblTransaction.CardNo, UnitNo, [Transaction], TrCode, TrController, TrName, IsAlarm, IsAcknowledged, Type, TrCamTag, TransacReason,TrCurrentPtr, TrFilename, TrPlateNo ,CardDB_09 FROM tblTransaction LEFT JOIN CardDB ON tblTransaction.CardNo = CardDB.CardNo "
                sqlmain = sqlmain + " Where TrDate+' '+TrTime  Between '" & SD + " " + SH & "' " & " And '" & ED + " " + EH & "'"
            End If
        End If

        If chkNoFilter.Checked = True Then

            Dim cardtype As String

            ' The first card-type entry maps to Type=0 and any other entry to Type=1, matching the
            ' card-user versus visitor split in cboCardType_SelectedIndexChanged.
            If cboCardType.SelectedIndex = 0 Then
                cardtype = "0"
            Else
                cardtype = "1"
            End If

            ' The card-number bounds are compared as strings. The range only works as a numeric
            ' range when the numbers have equal width, like the ten-digit defaults.
            sqlmain = sqlmain + " AND Type=" + cardtype + " AND tblTransaction.CardNo >= '" + Replace(cboStartCardNo.Text, "'", "''") + "' AND tblTransaction.CardNo <= '" + Replace(cboEndCardNo.Text, "'", "''") + "'"

        End If

        Dim TGroup As String = ""
        TGroup = ""
        ' Turns the chosen access group into the controllers it covers. For a group with rows A
        ' and B, TGroup becomes " AND (TrController='A' OR TrController='B')". The parentheses
        ' keep the OR from escaping the preceding AND conditions.
        If chkFilterByGroup.Checked = True Then

            Dim cn3 As New Data.SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            cn3.Open()
            Try
            Dim cmd As SqlCommand
            Dim controllerCount As Integer = 0
            cmd = New SqlCommand("Select AccessControllerTmp from AccessNoTmptbl Where AccessNoCardDBtmp = @AccessNo", cn3)
            ' The group number is passed as a parameter. The controller names read back are
            ' quote-doubled because they are embedded in the final query text.
            cmd.Parameters.AddWithValue("@AccessNo", cboGroupNo.Text)
            Dim dr As SqlDataReader
            dr = cmd.ExecuteReader()

            While dr.Read()
                If controllerCount = 0 Then
                    TGroup = TGroup & "TrController='" & Replace(dr.Item("AccessControllerTmp").ToString, "'", "''") & "'"
                Else
                    TGroup = TGroup & " OR TrController='" & Replace(dr.Item("AccessControllerTmp").ToString, "'", "''") & "'"
                End If
                controllerCount = controllerCount + 1
            End While

            ' If the group has no controller rows, controllerCount stays 0 and TGroup stays empty,
            ' so no controller condition is added for the group.
            If controllerCount > 0 Then
                TGroup = " AND (" & TGroup & ")"
            End If
            dr.Close()
            Finally
            cn3.Close()
            End Try

        End If

        Dim sqlnew As String = ""
        sqlnew = sqlmain + TGroup

        Dim TransactionList As String = ""
        Dim TempTrans As String = ""
        Dim counter As Integer = 0
        ' Every checked item adds its code to an OR list. For codes 3 and 7 this gives " AND
        ' (TrCode='3' OR TrCode='7')". If nothing is checked, counter stays 0 and the report is
        ' not restricted by transaction.
        If chkFilterByTransaction.Checked = True Then
            For k As Integer = 0 To ChkBoxEvent.Items.Count - 1
                If ChkBoxEvent.Items(k).Selected = True Then
                    TempTrans = ChkBoxEvent.Items(k).Value.ToString()
                    If counter = 0 Then
                        TransactionList = TransactionList & "TrCode='" & Replace(TempTrans, "'", "''") & "'"
                    Else
                        TransactionList = TransactionList & " OR TrCode='" & Replace(TempTrans, "'", "''") & "'"
                    End If
                    counter = counter + 1
                End If
            Next
            If counter > 0 Then
                TransactionList = " AND (" & TransactionList & ")"
            End If
        End If

        Dim ControllerList As String = ""
        Dim TempController As String = ""
        Dim counter1 As Integer = 0
        ' Built the same way as the transaction list. When both this and the group filter are on,
        ' a row must pass both, because each block is joined with AND.
        If chkFilterByController.Checked = True Then
            For k As Integer = 0 To ChkBoxController.Items.Count - 1
                If ChkBoxController.Items(k).Selected = True Then
                    TempController = ChkBoxController.Items(k).Value.ToString()
                    If counter1 = 0 Then
                        ControllerList = ControllerList & "TrController='" & Replace(TempController, "'", "''") & "'"
                    Else
                        ControllerList = ControllerList & " OR TrController='" & Replace(TempController, "'", "''") & "'"
                    End If
                    counter1 = counter1 + 1
                End If
            Next
            If counter1 > 0 Then
                ControllerList = " AND (" & ControllerList & ")"
            End If
        End If

        sqlnew = sqlnew + TransactionList + ControllerList

        ' No base query or filter holds a sort, so the TrDateTime sort is always added, last.
        sqlnew = sqlnew + " Order by TrDateTime"

        ' The finished query goes in Session, and the viewer page reached by the redirect below
        ' receives no other input from this page.
        Session("TSQL") = sqlnew

        Response.Redirect("TransactionViewer.aspx")
    End Sub

    ''' <summary>
    ''' Rebinds the grid to card users for the first entry and to visitors otherwise, and replaces
    ''' the cached set. Page_Load also calls this directly when the cache is missing on a postback.
    ''' </summary>
    Protected Sub cboCardType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboCardType.SelectedIndexChanged

        If cboCardType.SelectedIndex = 0 Then
            BindGrid()
        Else
            BindCardVisitor()
        End If

    End Sub

End Class
