' Edits one guard tour route row in GTRoute: a description, up to three card numbers, a time
' schedule, a grace period and 32 checkpoint slots, each with a minutes value. On every request
' Page_Load fills two pick-lists: cards where GTCard=1 and controllers where GTMode=1. On the
' first request only, it reads the Mode request value and fills the schedule list; in Edit mode it
' also loads the row named by ID into the controls. Saving goes through SaveData, whether it
' starts from the button or from the Save and Save2 menu items; SaveData builds an UPDATE or an
' INSERT from Mode and binds every control value as a parameter. After a successful save a script
' reloads the opener window and closes this one, and any failure puts the exception message in
' Session("Error") and redirects to info.aspx.
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Web.UI
Imports System.Web.UI.WebControls

Partial Public Class GuardTour_GTRouteEdit
    Inherits System.Web.UI.Page

#Region "Page Load"
    ''' <summary>
    ''' Both grids are rebound on every request, postbacks included, before the first-request setup
    ''' runs. LoadTimeSchedule must run before ShowData so the schedule list already holds its items
    ''' when ShowData sets its text.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Any exception here ends in the redirect below rather than a partially filled page. That
        ' includes the one thrown when Mode is absent, since ToString is then called on Nothing.
        Try

            BindGrid()
            Call BindGrid2()

            If Page.IsPostBack = False Then

                'ตั้งค่าให้เรียกใช้ฟังก์ชั่น OnGetRowValues ถ้ามีการ Checked ค่าใน DevExpress
                'Declare ตัวแปร Script 
                Dim Script As String = "<script language=javascript>function OnGetRowValues(values) " & _
                                        "{ SelectAndClosePopup(values); }</script>"

                ' The key check keeps OnGetRowValues from being emitted twice. The function only
                ' forwards the row values it receives to SelectAndClosePopup.
                If (Not Page.IsStartupScriptRegistered("clientScript")) Then
                    Page.RegisterStartupScript("clientScript", Script)
                End If
                '*************************
                '*  Read Data
                '*************************
                Call LoadTimeSchedule()
                ' The mode is shown HTML-encoded because it comes straight from the request. The
                ' Select Case below still compares the raw value, so only the exact strings Edit
                ' and New do anything.
                lblMode.Text = Server.HtmlEncode(Request.Params("Mode").ToString)
                Select Case Request.Params("Mode").ToString
                    Case "Edit"
                        ' The route ID box is read-only in both modes. In Edit the key comes from
                        ' the ID request value, and neither SQL statement in SaveData sets RouteID
                        ' from this box.
                        txtRouteID.Enabled = False
                        ShowData()
                    Case "New"
                        txtRouteID.Enabled = False
                        lblHeaderModule.Text = "Tour Route : " & "New" & " &nbsp;&nbsp;"
                    ' Any other mode leaves the form empty with no header text, and a later save
                    ' would find no SQL built for it in SaveData.
                    Case Else

                End Select


            End If
        Catch ex As Exception
            ' Only the message travels to info.aspx through the session; the exception type and
            ' stack are not kept.
            Session("Error") = ex.Message
            Response.Redirect("~/info.aspx")
        End Try

    End Sub

#End Region

#Region "Bind Grid"
    ''' <summary>
    ''' Fill opens and closes the connection itself when it finds it closed, so there is no Open
    ''' call here and the Close below is a no-op in that case. The rows go into a table named aData,
    ''' the only table in the set the DataGrid binds to.
    ''' </summary>
    Sub BindGrid()

        Dim objConn As New SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim objAdapter As SqlClient.SqlDataAdapter
        Dim objDataSet As DataSet
        Dim sSql As String

        ' Only CardDB rows with GTCard equal to 1 are listed.
        sSql = "Select * from CardDB Where GTCard=1"

        objAdapter = New SqlClient.SqlDataAdapter(sSql, objConn)
        objDataSet = New DataSet
        objAdapter.Fill(objDataSet, "aData")

        DataGrid.DataSource = objDataSet
        DataGrid.DataBind()

        objConn.Close()
    End Sub
#End Region
#Region "Bind Grid 2"
    ''' <summary>
    ''' Same pattern as BindGrid, but bound to ASPxGridView1 instead of the DataGrid.
    ''' </summary>
    Sub BindGrid2()

        Dim objConn As New SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim objAdapter As SqlClient.SqlDataAdapter
        Dim objDataSet As DataSet
        Dim sSql As String

        ' Only Controller rows with GTMode equal to 1 are listed.
        sSql = "Select * from Controller Where GTMode=1"

        objAdapter = New SqlClient.SqlDataAdapter(sSql, objConn)
        objDataSet = New DataSet
        objAdapter.Fill(objDataSet, "aData")

        ASPxGridView1.DataSource = objDataSet
        ASPxGridView1.DataBind()

        objConn.Close()
    End Sub
#End Region
#Region "LoadTImeSchedule"
    ''' <summary>
    ''' Adds one combo item per GTTimeSchedule row, using SchID as the item text, in the order the
    ''' server returns the rows. Items are appended without clearing the list. Page_Load calls this
    ''' only on the first request, and a second call in one request would list every schedule twice.
    ''' </summary>
    Protected Sub LoadTimeSchedule()
        Dim cmd As SqlCommand
        Dim objConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim reader As SqlDataReader

        objConn.Open()
        Try


        cmd = New SqlCommand("Select * from GTTimeSchedule", objConn)
        reader = cmd.ExecuteReader
        Do While reader.Read
            cboTimeSchedule.Items.Add(reader.Item("SchID").ToString)
        Loop
        reader.Close()

        Finally
            ' The Finally closes the connection even when the query or a read throws, and the
            ' exception still reaches the handler in Page_Load.
            objConn.Close()
        End Try
    End Sub
#End Region
#Region "Show Data"
    ''' <summary>
    ''' Loads into the form the GTRoute row whose RouteID equals the ID request value. Only the
    ''' first row read is used. If no row matches, every control keeps its default and the header
    ''' text is not set.
    ''' </summary>
    Protected Sub ShowData()

        Dim cmd As SqlCommand

        Dim objConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim reader As SqlDataReader

        objConn.Open()
        Try

        cmd = New SqlCommand("Select * from GTRoute where RouteID=@ID", objConn)
        ' ID is bound as a parameter, not spliced into the SQL text. An absent ID makes ToString
        ' throw before the query runs, which ends in Page_Load's error redirect.
        cmd.Parameters.AddWithValue("@ID", Request.Params("ID").ToString)
        reader = cmd.ExecuteReader

        If reader.Read Then
            txtRouteID.Text = reader.Item("RouteID").ToString
            txtRouteDesc.Text = reader.Item("RouteDesc").ToString
            txtCardNo1.Text = reader.Item("CardNo1").ToString
            txtCardNo2.Text = reader.Item("CardNo2").ToString
            txtCardNo3.Text = reader.Item("CardNo3").ToString
            ' LoadTimeSchedule filled the list with SchID values earlier in Page_Load, so the
            ' stored SchID is set against those same items.
            cboTimeSchedule.Text = reader.Item("SchID").ToString
            ' GracePeriod is passed as the raw column value, unlike the CPMin columns below, which
            ' go through Val first.
            txtGracePeriod.Value = reader.Item("GracePeriod")
            ASPxButtonEdit1.Text = reader.Item("CP1").ToString
            ASPxButtonEdit2.Text = reader.Item("CP2").ToString
            ASPxButtonEdit3.Text = reader.Item("CP3").ToString
            ASPxButtonEdit4.Text = reader.Item("CP4").ToString
            ASPxButtonEdit5.Text = reader.Item("CP5").ToString
            ASPxButtonEdit6.Text = reader.Item("CP6").ToString
            ASPxButtonEdit7.Text = reader.Item("CP7").ToString
            ASPxButtonEdit8.Text = reader.Item("CP8").ToString
            ASPxButtonEdit9.Text = reader.Item("CP9").ToString
            ASPxButtonEdit10.Text = reader.Item("CP10").ToString
            ASPxButtonEdit11.Text = reader.Item("CP11").ToString
            ASPxButtonEdit12.Text = reader.Item("CP12").ToString
            ASPxButtonEdit13.Text = reader.Item("CP13").ToString
            ASPxButtonEdit14.Text = reader.Item("CP14").ToString
            ASPxButtonEdit15.Text = reader.Item("CP15").ToString
            ASPxButtonEdit16.Text = reader.Item("CP16").ToString
            ASPxButtonEdit17.Text = reader.Item("CP17").ToString
            ASPxButtonEdit18.Text = reader.Item("CP18").ToString
            ASPxButtonEdit19.Text = reader.Item("CP19").ToString
            ASPxButtonEdit20.Text = reader.Item("CP20").ToString
            ASPxButtonEdit21.Text = reader.Item("CP21").ToString
            ASPxButtonEdit22.Text = reader.Item("CP22").ToString
            ASPxButtonEdit23.Text = reader.Item("CP23").ToString
            ASPxButtonEdit24.Text = reader.Item("CP24").ToString
            ASPxButtonEdit25.Text = reader.Item("CP25").ToString
            ASPxButtonEdit26.Text = reader.Item("CP26").ToString
            ASPxButtonEdit27.Text = reader.Item("CP27").ToString
            ASPxButtonEdit28.Text = reader.Item("CP28").ToString
            ASPxButtonEdit29.Text = reader.Item("CP29").ToString
            ASPxButtonEdit30.Text = reader.Item("CP30").ToString
            ASPxButtonEdit31.Text = reader.Item("CP31").ToString
            ASPxButtonEdit32.Text = reader.Item("CP32").ToString

            ' Val parses the leading number of the value's text form. A stored 15 becomes 15.0,
            ' and text with no leading digits becomes 0.
            ASPxSpinEdit1.Value = Val(reader.Item("CPMin1"))
            ASPxSpinEdit2.Value = Val(reader.Item("CPMin2"))
            ASPxSpinEdit3.Value = Val(reader.Item("CPMin3"))
            ASPxSpinEdit4.Value = Val(reader.Item("CPMin4"))
            ASPxSpinEdit5.Value = Val(reader.Item("CPMin5"))
            ASPxSpinEdit6.Value = Val(reader.Item("CPMin6"))
            ASPxSpinEdit7.Value = Val(reader.Item("CPMin7"))
            ASPxSpinEdit8.Value = Val(reader.Item("CPMin8"))
            ASPxSpinEdit9.Value = Val(reader.Item("CPMin9"))
            ASPxSpinEdit10.Value = Val(reader.Item("CPMin10"))
            ASPxSpinEdit11.Value = Val(reader.Item("CPMin11"))
            ASPxSpinEdit12.Value = Val(reader.Item("CPMin12"))
            ASPxSpinEdit13.Value = Val(reader.Item("CPMin13"))
            ASPxSpinEdit14.Value = Val(reader.Item("CPMin14"))
            ASPxSpinEdit15.Value = Val(reader.Item("CPMin15"))
            ASPxSpinEdit16.Value = Val(reader.Item("CPMin16"))
            ASPxSpinEdit17.Value = Val(reader.Item("CPMin17"))
            ASPxSpinEdit18.Value = Val(reader.Item("CPMin18"))
            ASPxSpinEdit19.Value = Val(reader.Item("CPMin19"))
            ASPxSpinEdit20.Value = Val(reader.Item("CPMin20"))
            ASPxSpinEdit21.Value = Val(reader.Item("CPMin21"))
            ASPxSpinEdit22.Value = Val(reader.Item("CPMin22"))
            ASPxSpinEdit23.Value = Val(reader.Item("CPMin23"))
            ASPxSpinEdit24.Value = Val(reader.Item("CPMin24"))
            ASPxSpinEdit25.Value = Val(reader.Item("CPMin25"))
            ASPxSpinEdit26.Value = Val(reader.Item("CPMin26"))
            ASPxSpinEdit27.Value = Val(reader.Item("CPMin27"))
            ASPxSpinEdit28.Value = Val(reader.Item("CPMin28"))
            ASPxSpinEdit29.Value = Val(reader.Item("CPMin29"))
            ASPxSpinEdit30.Value = Val(reader.Item("CPMin30"))
            ASPxSpinEdit31.Value = Val(reader.Item("CPMin31"))
            ASPxSpinEdit32.Value = Val(reader.Item("CPMin32"))
            ' The RouteID is encoded because the label text is emitted as literal HTML, as the
            ' &nbsp; entities show.
            lblHeaderModule.Text = "Tour Route : " & Server.HtmlEncode(reader.Item("RouteID").ToString) & " &nbsp;&nbsp;"

        End If
        reader.Close()

        Finally
            objConn.Close()
        End Try

    End Sub
#End Region
#Region "btnSave_Click"
    ''' <summary>
    ''' This takes the same save path as the Save and Save2 items in ASPxMenu2_ItemClick.
    ''' </summary>
    Protected Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        '*************************
        '* Save Data 
        '*************************
        ' SaveData returns True only after the statement has run. In that case the window that
        ' opened this page is reloaded and this one closes.
        If SaveData() = True Then
            ' window.opener is the window that opened this page. Reloading it shows the saved
            ' route there before this popup closes itself.
            Page.RegisterClientScriptBlock("RefreshScr", "<script language=javascript>window.opener.location.reload();window.close();</script>")
        End If

    End Sub

#End Region
#Region "Save data"
    ''' <summary>
    ''' Returns False with a browser alert, and focus on the field, when a required input is empty.
    ''' Otherwise it builds the statement for the current Mode, binds all parameters from the
    ''' controls and runs it. RouteDesc is checked first, so when it and CardNo1 are both empty only
    ''' the description alert shows.
    ''' </summary>
    Protected Function SaveData() As Boolean
        Dim strSQL As String
        Dim cmd As SqlCommand
        Dim objConn As SqlConnection

        ' Only an exactly empty string fails this check; a description made of spaces passes.
        If txtRouteDesc.Text = "" Then
            Page.RegisterClientScriptBlock("alert", "<script language=javascript>alert('Please enter the value for Route Description !');</script>")
            SetFocus(txtRouteDesc)
            SaveData = False
            Exit Function
        End If
        ' Only the first card number is required. CardNo2 and CardNo3 may be empty and are then
        ' saved as empty strings.
        If txtCardNo1.Text = "" Then
            Page.RegisterClientScriptBlock("alert", "<script language=javascript>alert('Please select the Tour Card No !');</script>")
            SetFocus(txtCardNo1)
            SaveData = False
            Exit Function
        End If

        ' The string stays empty for any Mode other than Edit or New. The command then has no
        ' text, ExecuteNonQuery throws, and the handler below turns that into the error redirect.
        strSQL = ""
        Select Case Request.Params("Mode").ToString
            Case "Edit"
                '*************************************
                ' SQL สำหรับการปรับปรุงข้อมูลเดิม
                '*************************************
                strSQL = "UPDATE GTRoute set "
                ' Every SET clause ends in a comma except CPMin32, the last one before WHERE.
                ' Adding or removing a column must keep that pattern.
                strSQL += "RouteDesc = @RouteDesc,"
                strSQL += "CardNo1 = @CardNo1,"
                strSQL += "CardNo2 = @CardNo2,"
                strSQL += "CardNo3 = @CardNo3,"
                strSQL += "SchID = @SchID,"
                strSQL += "GracePeriod = @GracePeriod,"
                strSQL += "CP1 = @CP1,"
                strSQL += "CP2 = @CP2,"
                strSQL += "CP3 = @CP3,"
                strSQL += "CP4 = @CP4,"
                strSQL += "CP5 = @CP5,"
                strSQL += "CP6 = @CP6,"
                strSQL += "CP7 = @CP7,"
                strSQL += "CP8 = @CP8,"
                strSQL += "CP9 = @CP9,"
                strSQL += "CP10 = @CP10,"
                strSQL += "CP11 = @CP11,"
                strSQL += "CP12 = @CP12,"
                strSQL += "CP13 = @CP13,"
                strSQL += "CP14 = @CP14,"
                strSQL += "CP15 = @CP15,"
                strSQL += "CP16 = @CP16,"
                strSQL += "CP17 = @CP17,"
                strSQL += "CP18 = @CP18,"
                strSQL += "CP19 = @CP19,"
                strSQL += "CP20 = @CP20,"
                strSQL += "CP21 = @CP21,"
                strSQL += "CP22 = @CP22,"
                strSQL += "CP23 = @CP23,"
                strSQL += "CP24 = @CP24,"
                strSQL += "CP25 = @CP25,"
                strSQL += "CP26 = @CP26,"
                strSQL += "CP27 = @CP27,"
                strSQL += "CP28 = @CP28,"
                strSQL += "CP29 = @CP29,"
                strSQL += "CP30 = @CP30,"
                strSQL += "CP31 = @CP31,"
                strSQL += "CP32 = @CP32,"

                strSQL += "CPMin1 = @CPMin1,"
                strSQL += "CPMin2 = @CPMin2,"
                strSQL += "CPMin3 = @CPMin3,"
                strSQL += "CPMin4 = @CPMin4,"
                strSQL += "CPMin5 = @CPMin5,"
                strSQL += "CPMin6 = @CPMin6,"
                strSQL += "CPMin7 = @CPMin7,"
                strSQL += "CPMin8 = @CPMin8,"
                strSQL += "CPMin9 = @CPMin9,"
                strSQL += "CPMin10 = @CPMin10,"
                strSQL += "CPMin11 = @CPMin11,"
                strSQL += "CPMin12 = @CPMin12,"
                strSQL += "CPMin13 = @CPMin13,"
                strSQL += "CPMin14 = @CPMin14,"
                strSQL += "CPMin15 = @CPMin15,"
                strSQL += "CPMin16 = @CPMin16,"
                strSQL += "CPMin17 = @CPMin17,"
                strSQL += "CPMin18 = @CPMin18,"
                strSQL += "CPMin19 = @CPMin19,"
                strSQL += "CPMin20 = @CPMin20,"
                strSQL += "CPMin21 = @CPMin21,"
                strSQL += "CPMin22 = @CPMin22,"
                strSQL += "CPMin23 = @CPMin23,"
                strSQL += "CPMin24 = @CPMin24,"
                strSQL += "CPMin25 = @CPMin25,"
                strSQL += "CPMin26 = @CPMin26,"
                strSQL += "CPMin27 = @CPMin27,"
                strSQL += "CPMin28 = @CPMin28,"
                strSQL += "CPMin29 = @CPMin29,"
                strSQL += "CPMin30 = @CPMin30,"
                strSQL += "CPMin31 = @CPMin31,"
                strSQL += "CPMin32 = @CPMin32"

                ' The leading space keeps WHERE from running into the last assignment.
                strSQL += " where RouteID=@ID"
            Case "New"
                '*************************************
                ' SQL สำหรับข้อมูลใหม่
                '*************************************
                strSQL = "INSERT INTO GTRoute(RouteDesc,CardNo1,CardNo2,CardNo3,SchID,GracePeriod,"
                ' The column list and the VALUES list must stay in the same order: 6 fixed
                ' columns, then CP1 to CP32, then CPMin1 to CPMin32, for 70 in all.
                strSQL += "CP1,CP2,CP3,CP4,CP5,CP6,CP7,CP8,CP9,CP10,CP11,CP12,CP13,CP14,CP15,CP16,CP17,CP18,CP19,CP20,CP21,CP22,CP23,CP24,CP25,CP26,CP27,CP28,CP29,CP30,CP31,CP32,"
                strSQL += "CPMin1,CPMin2,CPMin3,CPMin4,CPMin5,CPMin6,CPMin7,CPMin8,CPMin9,CPMin10,CPMin11,CPMin12,CPMin13,CPMin14,CPMin15,CPMin16,CPMin17,CPMin18,CPMin19,CPMin20,CPMin21,CPMin22,CPMin23,CPMin24,CPMin25,CPMin26,CPMin27,CPMin28,CPMin29,CPMin30,CPMin31,CPMin32)"
                ' No space is needed before VALUES because the previous piece ends with a closing
                ' parenthesis.
                strSQL += "VALUES ("
                strSQL += "@RouteDesc,"
                strSQL += "@CardNo1,"
                strSQL += "@CardNo2,"
                strSQL += "@CardNo3,"
                strSQL += "@SchID,"
                strSQL += "@GracePeriod,"

                strSQL += "@CP1,"
                strSQL += "@CP2,"
                strSQL += "@CP3,"
                strSQL += "@CP4,"
                strSQL += "@CP5,"
                strSQL += "@CP6,"
                strSQL += "@CP7,"
                strSQL += "@CP8,"
                strSQL += "@CP9,"
                strSQL += "@CP10,"
                strSQL += "@CP11,"
                strSQL += "@CP12,"
                strSQL += "@CP13,"
                strSQL += "@CP14,"
                strSQL += "@CP15,"
                strSQL += "@CP16,"
                strSQL += "@CP17,"
                strSQL += "@CP18,"
                strSQL += "@CP19,"
                strSQL += "@CP20,"
                strSQL += "@CP21,"
                strSQL += "@CP22,"
                strSQL += "@CP23,"
                strSQL += "@CP24,"
                strSQL += "@CP25,"
                strSQL += "@CP26,"
                strSQL += "@CP27,"
                strSQL += "@CP28,"
                strSQL += "@CP29,"
                strSQL += "@CP30,"
                strSQL += "@CP31,"
                strSQL += "@CP32,"

                strSQL += "@CPMin1,"
                strSQL += "@CPMin2,"
                strSQL += "@CPMin3,"
                strSQL += "@CPMin4,"
                strSQL += "@CPMin5,"
                strSQL += "@CPMin6,"
                strSQL += "@CPMin7,"
                strSQL += "@CPMin8,"
                strSQL += "@CPMin9,"
                strSQL += "@CPMin10,"
                strSQL += "@CPMin11,"
                strSQL += "@CPMin12,"
                strSQL += "@CPMin13,"
                strSQL += "@CPMin14,"
                strSQL += "@CPMin15,"
                strSQL += "@CPMin16,"
                strSQL += "@CPMin17,"
                strSQL += "@CPMin18,"
                strSQL += "@CPMin19,"
                strSQL += "@CPMin20,"
                strSQL += "@CPMin21,"
                strSQL += "@CPMin22,"
                strSQL += "@CPMin23,"
                strSQL += "@CPMin24,"
                strSQL += "@CPMin25,"
                strSQL += "@CPMin26,"
                strSQL += "@CPMin27,"
                strSQL += "@CPMin28,"
                strSQL += "@CPMin29,"
                strSQL += "@CPMin30,"
                strSQL += "@CPMin31,"
                strSQL += "@CPMin32)"

        End Select
        ' The connection is created outside the Try, so the Finally can close it whether Open,
        ' parameter binding or the statement fails.
        objConn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        '*************************
        '* SQL Execute
        '*************************
        Try
        objConn.Open()
        cmd = New SqlCommand(strSQL, objConn)
        ' Every value is bound as a string taken from a control, so any conversion to the column
        ' types happens in SQL Server.
        cmd.Parameters.AddWithValue("@RouteDesc", txtRouteDesc.Text)
        cmd.Parameters.AddWithValue("@CardNo1", txtCardNo1.Text)
        cmd.Parameters.AddWithValue("@CardNo2", txtCardNo2.Text)
        cmd.Parameters.AddWithValue("@CardNo3", txtCardNo3.Text)
        cmd.Parameters.AddWithValue("@SchID", cboTimeSchedule.Text)
        ' Convert.ToString turns an empty spin editor's Nothing into an empty string instead of
        ' throwing.
        cmd.Parameters.AddWithValue("@GracePeriod", Convert.ToString(txtGracePeriod.Value))
        ' Array position maps to slot number, so both arrays must list their controls in order
        ' from 1 to 32.
        Dim cpEdits() As DevExpress.Web.ASPxEditors.ASPxButtonEdit = {ASPxButtonEdit1, ASPxButtonEdit2, ASPxButtonEdit3, ASPxButtonEdit4, ASPxButtonEdit5, ASPxButtonEdit6, ASPxButtonEdit7, ASPxButtonEdit8, ASPxButtonEdit9, ASPxButtonEdit10, ASPxButtonEdit11, ASPxButtonEdit12, ASPxButtonEdit13, ASPxButtonEdit14, ASPxButtonEdit15, ASPxButtonEdit16, ASPxButtonEdit17, ASPxButtonEdit18, ASPxButtonEdit19, ASPxButtonEdit20, ASPxButtonEdit21, ASPxButtonEdit22, ASPxButtonEdit23, ASPxButtonEdit24, ASPxButtonEdit25, ASPxButtonEdit26, ASPxButtonEdit27, ASPxButtonEdit28, ASPxButtonEdit29, ASPxButtonEdit30, ASPxButtonEdit31, ASPxButtonEdit32}
        Dim cpMins() As DevExpress.Web.ASPxEditors.ASPxSpinEdit = {ASPxSpinEdit1, ASPxSpinEdit2, ASPxSpinEdit3, ASPxSpinEdit4, ASPxSpinEdit5, ASPxSpinEdit6, ASPxSpinEdit7, ASPxSpinEdit8, ASPxSpinEdit9, ASPxSpinEdit10, ASPxSpinEdit11, ASPxSpinEdit12, ASPxSpinEdit13, ASPxSpinEdit14, ASPxSpinEdit15, ASPxSpinEdit16, ASPxSpinEdit17, ASPxSpinEdit18, ASPxSpinEdit19, ASPxSpinEdit20, ASPxSpinEdit21, ASPxSpinEdit22, ASPxSpinEdit23, ASPxSpinEdit24, ASPxSpinEdit25, ASPxSpinEdit26, ASPxSpinEdit27, ASPxSpinEdit28, ASPxSpinEdit29, ASPxSpinEdit30, ASPxSpinEdit31, ASPxSpinEdit32}
        ' Parameter names are built from the index. For example, i = 0 gives @CP1 and @CPMin1, and
        ' i = 31 gives @CP32 and @CPMin32, which together cover the 32 placeholders of each kind
        ' in either statement.
        For i As Integer = 0 To 31
            cmd.Parameters.AddWithValue("@CP" & (i + 1), cpEdits(i).Text)
            cmd.Parameters.AddWithValue("@CPMin" & (i + 1), Convert.ToString(cpMins(i).Value))
        Next
        ' This is bound in both modes. The INSERT has no @ID placeholder, so in New mode the value
        ' goes unused, and Convert.ToString yields an empty string when ID is absent.
        cmd.Parameters.AddWithValue("@ID", Convert.ToString(Request.Params("ID")))
        cmd.ExecuteNonQuery()
        Catch ex As Exception
            ' As in Page_Load, only the message is handed to info.aspx through the session.
            Session("Error") = ex.Message.ToString
            Response.Redirect("~/info.aspx")
        Finally
            objConn.Close()
        End Try
        ' This is reached after the statement has run. The two required-field checks above exit
        ' early with False instead.
        SaveData = True
    End Function
#End Region

#Region "Menu.ItemClick"
    ''' <summary>
    ''' Menu clicks are routed by item name. Save and Save2 both go through SaveData and, on
    ''' success, send the same reload-and-close script as btnSave_Click, while New and Close do
    ''' nothing here.
    ''' </summary>
    Protected Sub ASPxMenu2_ItemClick(ByVal source As Object, ByVal e As DevExpress.Web.ASPxMenu.MenuItemEventArgs) Handles ASPxMenu2.ItemClick

        Dim bSaved As Boolean
        Select Case e.Item.Name.ToString
            Case "New"

            Case "Save"
                bSaved = SaveData()
                If bSaved = True Then
                    Page.RegisterClientScriptBlock("RefreshScr", "<script language=javascript>window.opener.location.reload();window.close();</script>")
                End If
            Case "Save2"
                bSaved = SaveData()
                If bSaved = True Then
                    Page.RegisterClientScriptBlock("RefreshScr", "<script language=javascript>window.opener.location.reload();window.close();</script>")
                End If
            Case "Close"
                '*************************
                '* Close Page
                '*************************

        End Select

    End Sub

#End Region

End Class
