' Adds or edits one output trigger group row in tblIOOutputGroup: a group number, a description
' and 64 true/false point flags, one per checkbox ASPxCheckBox1..64 (columns P1..P64). Session
' carries the shared state: DL picks the culture, OTGAction chooses "Edit" or "Add", and OTGNo
' names the group being edited. InitializeCulture runs first and sets the culture. On the first
' request Page_Load translates the labels, then either loads the row through ShowData or proposes
' a number through GetNextNo. Saving runs CheckTSNo, builds and runs an UPDATE or INSERT, clears
' the session keys and opens a popup that sends the user to the download page or back to the view
' page.
Imports System.Data.SqlClient
Imports System.Configuration

Partial Public Class OutputTriggerEdit
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Runs before the controls load, so the culture chosen here governs parsing and formatting for
    ''' the whole request; InitializeCulture is the page hook for that.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()

        ' The culture name comes from Session("DL"); when it is empty, the else branch falls back
        ' to en-US.
        If Session("DL") <> "" Then
            Dim l_strlanguage As String
            l_strlanguage = Session("DL").ToString()
            MyBase.UICulture = l_strlanguage
            MyBase.Culture = l_strlanguage
            ' CreateSpecificCulture turns a neutral name such as "pt" into a specific culture,
            ' which formatting needs; the UI culture on the next line accepts neutral names as
            ' they are.
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(l_strlanguage)
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(l_strlanguage)

        Else
            Dim l_strlanguage As String
            ' Fallback used whenever no culture is stored in the session.
            l_strlanguage = "en-US"
            MyBase.UICulture = l_strlanguage
            MyBase.Culture = l_strlanguage
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(l_strlanguage)
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(l_strlanguage)

        End If
        ' The base call comes after the page's Culture and UICulture are set, so it sees the
        ' chosen values.
        MyBase.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Sets up the form only on the first GET; postbacks from the save and popup buttons skip this
    ''' block, so clearing the session keys after a save does not trigger the redirect below.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        If Page.IsPostBack = False Then
            ' Only pt-BR and es-ES get translated texts here; any other culture keeps the texts
            ' the controls already carry.
            If Session("DL") = "pt-BR" Then
                Label2.Text = "Grupo Gatilho de Saida"
                ASPxRoundPanel1.HeaderText = "Detalhe do Grupo"
                Label1.Text = "Nr Grupo : "
                Label3.Text = "Descricao : "
                Label4.Text = "Nr. Ponto de Saida"
                Label5.Text = "Ativo"
                Label12.Text = "Ativo"
                Label11.Text = "Nr. Ponto de Saida"
                BtnEdit.text = "Salvar"
                btnCancel.text = "Cancelar"
                Label16.text = "Dados gravados. Download p/controladora?"
                ASPxButton2.text = "OK"
                ASPxButton3.text = "Cancelar"
            ElseIf Session("DL") = "es-ES" Then
                Label2.Text = "Salida de activación Grupo"
                ASPxRoundPanel1.HeaderText = "Grupo Detalle"
                Label1.Text = "Grupo Nr: "
                Label3.Text = "Descripción : "
                Label4.Text = "Nr. Punto de Saida"
                Label5.Text = "Activo"
                Label12.Text = "Activo"
                Label11.Text = "Nr. Punto de Saida"
                BtnEdit.text = "Salvar"
                btnCancel.text = "Cancelar"
                Label16.text = "Datos grabados. Bajar para el controlador?"
                ASPxButton2.text = "OK"
                ASPxButton3.text = "Cancelar"
            End If

            ' OTGAction must be set by the caller before navigating here. An empty or unknown
            ' value, including after a save or cancel has cleared it, sends the user to the site
            ' default page.
            Select Case Session("OTGAction")
                Case "Edit"
                    ShowData()
                Case "Add"
                    ' In add mode the number box starts at one above the current highest group
                    ' number; it can still be edited, and CheckTSNo rejects a taken number on
                    ' save.
                    txtTimeSetNo.Text = GetNextNo()
                Case Else
                    ' Reached when the page is opened directly, without a pending add or edit
                    ' action in the session.
                    Response.Redirect("~/Default.aspx")
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Cancel on the form: clears both session keys so a later visit without a new action is
    ''' redirected away, then returns to the list page.
    ''' </summary>
    Protected Sub ASPxButton1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Session("OTGAction") = ""
        Session("OTGNo") = ""
        Response.Redirect("OutputTriggerView.aspx")
    End Sub

    ''' <summary>
    ''' Save handler. The duplicate check runs first; only if it passes is the statement built, run,
    ''' and the confirmation popup shown.
    ''' </summary>
    Protected Sub BtnEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnEdit.Click
        Dim l_strSQL As String
        ' CheckTSNo is always False in edit mode, so only a new group can be refused here; the
        ' message is set and focus returns to the number box.
        If CheckTSNo() Then
            lblMessage.Text = "Error : This Trigger Output Group already exist!"
            Call SetFocus(txtTimeSetNo)
        Else
            ' In edit mode the UPDATE rewrites every column of the row whose GroupNo equals
            ' Session("OTGNo"), including GroupNo itself from the disabled number box.
            If Session("OTGAction") = "Edit" Then
                l_strSQL = "UPDATE tblIOOutputGroup set "
                ' The number is normalised before it is stored: Val keeps the leading numeric part
                ' and Format pads to two digits, so "7" becomes "07", "12a" becomes "12", "123"
                ' stays "123", and a blank box becomes "00".
                l_strSQL = l_strSQL & "GroupNo = '" & Format(Val(txtTimeSetNo.Text), "00") & "',"
                ' The description goes in through the @Desc parameter, so its text is bound as a
                ' value rather than spliced into the SQL string.
                l_strSQL = l_strSQL & "Description = @Desc,"
                ' A Boolean concatenated into a string gives "True" or "False", so each flag is
                ' written as that quoted text. ShowData reads these columns back with CBool.
                l_strSQL = l_strSQL & "P1 = '" & ASPxCheckBox1.Checked & "',"
                l_strSQL = l_strSQL & "P2 = '" & ASPxCheckBox2.Checked & "',"
                l_strSQL = l_strSQL & "P3 = '" & ASPxCheckBox3.Checked & "',"
                l_strSQL = l_strSQL & "P4 = '" & ASPxCheckBox4.Checked & "',"
                l_strSQL = l_strSQL & "P5 = '" & ASPxCheckBox5.Checked & "',"
                l_strSQL = l_strSQL & "P6 = '" & ASPxCheckBox6.Checked & "',"
                l_strSQL = l_strSQL & "P7 = '" & ASPxCheckBox7.Checked & "',"
                l_strSQL = l_strSQL & "P8 = '" & ASPxCheckBox8.Checked & "',"
                l_strSQL = l_strSQL & "P9 = '" & ASPxCheckBox9.Checked & "',"
                l_strSQL = l_strSQL & "P10 = '" & ASPxCheckBox10.Checked & "',"
                l_strSQL = l_strSQL & "P11 = '" & ASPxCheckBox11.Checked & "',"
                l_strSQL = l_strSQL & "P12 = '" & ASPxCheckBox12.Checked & "',"
                l_strSQL = l_strSQL & "P13 = '" & ASPxCheckBox13.Checked & "',"
                l_strSQL = l_strSQL & "P14 = '" & ASPxCheckBox14.Checked & "',"
                l_strSQL = l_strSQL & "P15 = '" & ASPxCheckBox15.Checked & "',"
                l_strSQL = l_strSQL & "P16 = '" & ASPxCheckBox16.Checked & "',"
                l_strSQL = l_strSQL & "P17 = '" & ASPxCheckBox17.Checked & "',"
                l_strSQL = l_strSQL & "P18 = '" & ASPxCheckBox18.Checked & "',"
                l_strSQL = l_strSQL & "P19 = '" & ASPxCheckBox19.Checked & "',"
                l_strSQL = l_strSQL & "P20 = '" & ASPxCheckBox20.Checked & "',"
                l_strSQL = l_strSQL & "P21 = '" & ASPxCheckBox21.Checked & "',"
                l_strSQL = l_strSQL & "P22 = '" & ASPxCheckBox22.Checked & "',"
                l_strSQL = l_strSQL & "P23 = '" & ASPxCheckBox23.Checked & "',"
                l_strSQL = l_strSQL & "P24 = '" & ASPxCheckBox24.Checked & "',"
                l_strSQL = l_strSQL & "P25 = '" & ASPxCheckBox25.Checked & "',"
                l_strSQL = l_strSQL & "P26 = '" & ASPxCheckBox26.Checked & "',"
                l_strSQL = l_strSQL & "P27 = '" & ASPxCheckBox27.Checked & "',"
                l_strSQL = l_strSQL & "P28 = '" & ASPxCheckBox28.Checked & "',"
                l_strSQL = l_strSQL & "P29 = '" & ASPxCheckBox29.Checked & "',"
                l_strSQL = l_strSQL & "P30 = '" & ASPxCheckBox30.Checked & "',"
                l_strSQL = l_strSQL & "P31 = '" & ASPxCheckBox31.Checked & "',"
                l_strSQL = l_strSQL & "P32 = '" & ASPxCheckBox32.Checked & "',"
                l_strSQL = l_strSQL & "P33 = '" & ASPxCheckBox33.Checked & "',"
                l_strSQL = l_strSQL & "P34 = '" & ASPxCheckBox34.Checked & "',"
                l_strSQL = l_strSQL & "P35 = '" & ASPxCheckBox35.Checked & "',"
                l_strSQL = l_strSQL & "P36 = '" & ASPxCheckBox36.Checked & "',"
                l_strSQL = l_strSQL & "P37 = '" & ASPxCheckBox37.Checked & "',"
                l_strSQL = l_strSQL & "P38 = '" & ASPxCheckBox38.Checked & "',"
                l_strSQL = l_strSQL & "P39 = '" & ASPxCheckBox39.Checked & "',"
                l_strSQL = l_strSQL & "P40 = '" & ASPxCheckBox40.Checked & "',"
                l_strSQL = l_strSQL & "P41 = '" & ASPxCheckBox41.Checked & "',"
                l_strSQL = l_strSQL & "P42 = '" & ASPxCheckBox42.Checked & "',"
                l_strSQL = l_strSQL & "P43 = '" & ASPxCheckBox43.Checked & "',"
                l_strSQL = l_strSQL & "P44 = '" & ASPxCheckBox44.Checked & "',"
                l_strSQL = l_strSQL & "P45 = '" & ASPxCheckBox45.Checked & "',"
                l_strSQL = l_strSQL & "P46 = '" & ASPxCheckBox46.Checked & "',"
                l_strSQL = l_strSQL & "P47 = '" & ASPxCheckBox47.Checked & "',"
                l_strSQL = l_strSQL & "P48 = '" & ASPxCheckBox48.Checked & "',"
                l_strSQL = l_strSQL & "P49 = '" & ASPxCheckBox49.Checked & "',"
                l_strSQL = l_strSQL & "P50 = '" & ASPxCheckBox50.Checked & "',"
                l_strSQL = l_strSQL & "P51 = '" & ASPxCheckBox51.Checked & "',"
                l_strSQL = l_strSQL & "P52 = '" & ASPxCheckBox52.Checked & "',"
                l_strSQL = l_strSQL & "P53 = '" & ASPxCheckBox53.Checked & "',"
                l_strSQL = l_strSQL & "P54 = '" & ASPxCheckBox54.Checked & "',"
                l_strSQL = l_strSQL & "P55 = '" & ASPxCheckBox55.Checked & "',"
                l_strSQL = l_strSQL & "P56 = '" & ASPxCheckBox56.Checked & "',"
                l_strSQL = l_strSQL & "P57 = '" & ASPxCheckBox57.Checked & "',"
                l_strSQL = l_strSQL & "P58 = '" & ASPxCheckBox58.Checked & "',"
                l_strSQL = l_strSQL & "P59 = '" & ASPxCheckBox59.Checked & "',"
                l_strSQL = l_strSQL & "P60 = '" & ASPxCheckBox60.Checked & "',"
                l_strSQL = l_strSQL & "P61 = '" & ASPxCheckBox61.Checked & "',"
                l_strSQL = l_strSQL & "P62 = '" & ASPxCheckBox62.Checked & "',"
                l_strSQL = l_strSQL & "P63 = '" & ASPxCheckBox63.Checked & "',"
                l_strSQL = l_strSQL & "P64 = '" & ASPxCheckBox64.Checked & "'"
                ' @OTGNo carries the session value as a string, matched against GroupNo as it is
                ' stored.
                l_strSQL = l_strSQL & " Where GroupNo=@OTGNo"
            Else
                ' The INSERT has no column list, so its 66 values (GroupNo, Description, P1..P64)
                ' must match the table's column order exactly; adding or reordering columns would
                ' break it.
                l_strSQL = "INSERT INTO tblIOOutputGroup "
                ' Same two-digit padding as the UPDATE and CheckTSNo use, so the duplicate check
                ' and the stored value agree.
                l_strSQL = l_strSQL & "VALUES ('" & Format(Val(txtTimeSetNo.Text), "00") & "',"
                l_strSQL = l_strSQL & "@Desc,"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox1.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox2.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox3.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox4.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox5.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox6.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox7.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox8.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox9.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox10.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox11.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox12.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox13.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox14.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox15.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox16.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox17.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox18.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox19.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox20.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox21.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox22.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox23.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox24.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox25.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox26.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox27.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox28.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox29.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox30.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox31.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox32.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox33.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox34.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox35.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox36.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox37.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox38.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox39.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox40.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox41.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox42.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox43.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox44.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox45.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox46.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox47.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox48.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox49.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox50.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox51.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox52.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox53.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox54.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox55.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox56.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox57.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox58.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox59.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox60.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox61.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox62.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox63.Checked & "',"
                l_strSQL = l_strSQL & "'" & ASPxCheckBox64.Checked & "')"

            End If
            ' The connection string is read from the ConnStr entry in appSettings, as in every
            ' other database method on this page.
            Dim SQLConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            SQLConn.Open()
            Dim SQLCmd As New SqlCommand(l_strSQL, SQLConn)
            ' Both parameters are added for either statement; the INSERT text references only
            ' @Desc.
            SQLCmd.Parameters.AddWithValue("@Desc", txtDesc.Text)
            SQLCmd.Parameters.AddWithValue("@OTGNo", Convert.ToString(Session("OTGNo")))
            ' Finally closes the connection even when the statement throws. The exception still
            ' propagates, so on failure the session keys are kept and no popup appears.
            Try
                SQLCmd.ExecuteNonQuery()
            Finally
                SQLConn.Close()
            End Try
            ' Clearing the action and number ends this add or edit. Any later first-time load of
            ' the page without a new action redirects to the default page.
            Session("OTGAction") = ""
            Session("OTGNo") = ""
            ' Shows the confirmation popup when the page renders after this postback. Its OK and
            ' Cancel buttons are handled by ASPxButton2_Click and ASPxButton3_Click.
            Popup.ShowOnPageLoad = True
        End If
    End Sub
    ''' <summary>
    ''' Proposes the next group number as one above the current maximum. For example, a maximum of
    ''' "07" gives Val 7 + 1 = 8, returned unpadded as "8"; the save pads it to "08".
    ''' </summary>
    Protected Function GetNextNo() As String
        Dim SQLConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        SQLConn.Open()
        ' MAX over the table returns one row even when the table is empty; in that case the value
        ' is NULL.
        Dim SQLCmd As New SqlCommand("Select Max(GroupNo) from tblIOOutputGroup", SQLConn)
        Dim sdtr As SqlDataReader
        sdtr = SQLCmd.ExecuteReader()
        ' This default is returned only if the reader yields no row.
        Dim l_GroupNo As String = "0"

        If sdtr.Read Then
            ' A NULL maximum gives an empty string from ToString, and Val("") is 0, so an empty
            ' table proposes "1". The Double sum is converted to a String when it is assigned.
            l_GroupNo = Val(sdtr(0).ToString()) + 1
        End If
        sdtr.Close()
        SQLConn.Close()
        Return l_GroupNo
    End Function


    ''' <summary>
    ''' Fills the form from the row named by Session("OTGNo") and locks the number box in edit mode.
    ''' If no row matches, the fields keep their current values.
    ''' </summary>
    Protected Sub ShowData()
        Dim SQLConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        SQLConn.Open()
        ' CAST makes the comparison numeric, so a session value of "7" matches a stored "07".
        Dim SQLCmd As New SqlCommand("Select * from tblIOOutputGroup WHere GroupNo=CAST(@OTGNo AS INT)", SQLConn)
        SQLCmd.Parameters.AddWithValue("@OTGNo", Convert.ToString(Session("OTGNo")))
        Dim sdtr As SqlDataReader = SQLCmd.ExecuteReader()
        ' The group number cannot be changed while editing, which is why CheckTSNo skips the
        ' duplicate test in that mode.
        If Session("OTGAction") = "Edit" Then
            txtTimeSetNo.Enabled = False
        End If
        ' Only the first matching row is read.
        If sdtr.Read Then
            txtTimeSetNo.Text = sdtr("GroupNo").ToString()
            txtDesc.Text = sdtr("Description").ToString()
            ' CBool accepts a bit value or the text True/False written by the save. A NULL in any
            ' P column would throw here.
            ASPxCheckBox1.Checked = CBool(sdtr("P1"))
            ASPxCheckBox2.Checked = CBool(sdtr("P2"))
            ASPxCheckBox3.Checked = CBool(sdtr("P3"))
            ASPxCheckBox4.Checked = CBool(sdtr("P4"))
            ASPxCheckBox5.Checked = CBool(sdtr("P5"))
            ASPxCheckBox6.Checked = CBool(sdtr("P6"))
            ASPxCheckBox7.Checked = CBool(sdtr("P7"))
            ASPxCheckBox8.Checked = CBool(sdtr("P8"))
            ASPxCheckBox9.Checked = CBool(sdtr("P9"))
            ASPxCheckBox10.Checked = CBool(sdtr("P10"))
            ASPxCheckBox11.Checked = CBool(sdtr("P11"))
            ASPxCheckBox12.Checked = CBool(sdtr("P12"))
            ASPxCheckBox13.Checked = CBool(sdtr("P13"))
            ASPxCheckBox14.Checked = CBool(sdtr("P14"))
            ASPxCheckBox15.Checked = CBool(sdtr("P15"))
            ASPxCheckBox16.Checked = CBool(sdtr("P16"))
            ASPxCheckBox17.Checked = CBool(sdtr("P17"))
            ASPxCheckBox18.Checked = CBool(sdtr("P18"))
            ASPxCheckBox19.Checked = CBool(sdtr("P19"))
            ASPxCheckBox20.Checked = CBool(sdtr("P20"))
            ASPxCheckBox21.Checked = CBool(sdtr("P21"))
            ASPxCheckBox22.Checked = CBool(sdtr("P22"))
            ASPxCheckBox23.Checked = CBool(sdtr("P23"))
            ASPxCheckBox24.Checked = CBool(sdtr("P24"))
            ASPxCheckBox25.Checked = CBool(sdtr("P25"))
            ASPxCheckBox26.Checked = CBool(sdtr("P26"))
            ASPxCheckBox27.Checked = CBool(sdtr("P27"))
            ASPxCheckBox28.Checked = CBool(sdtr("P28"))
            ASPxCheckBox29.Checked = CBool(sdtr("P29"))
            ASPxCheckBox30.Checked = CBool(sdtr("P30"))
            ASPxCheckBox31.Checked = CBool(sdtr("P31"))
            ASPxCheckBox32.Checked = CBool(sdtr("P32"))
            ASPxCheckBox33.Checked = CBool(sdtr("P33"))
            ASPxCheckBox34.Checked = CBool(sdtr("P34"))
            ASPxCheckBox35.Checked = CBool(sdtr("P35"))
            ASPxCheckBox36.Checked = CBool(sdtr("P36"))
            ASPxCheckBox37.Checked = CBool(sdtr("P37"))
            ASPxCheckBox38.Checked = CBool(sdtr("P38"))
            ASPxCheckBox39.Checked = CBool(sdtr("P39"))
            ASPxCheckBox40.Checked = CBool(sdtr("P40"))
            ASPxCheckBox41.Checked = CBool(sdtr("P41"))
            ASPxCheckBox42.Checked = CBool(sdtr("P42"))
            ASPxCheckBox43.Checked = CBool(sdtr("P43"))
            ASPxCheckBox44.Checked = CBool(sdtr("P44"))
            ASPxCheckBox45.Checked = CBool(sdtr("P45"))
            ASPxCheckBox46.Checked = CBool(sdtr("P46"))
            ASPxCheckBox47.Checked = CBool(sdtr("P47"))
            ASPxCheckBox48.Checked = CBool(sdtr("P48"))
            ASPxCheckBox49.Checked = CBool(sdtr("P49"))
            ASPxCheckBox50.Checked = CBool(sdtr("P50"))
            ASPxCheckBox51.Checked = CBool(sdtr("P51"))
            ASPxCheckBox52.Checked = CBool(sdtr("P52"))
            ASPxCheckBox53.Checked = CBool(sdtr("P53"))
            ASPxCheckBox54.Checked = CBool(sdtr("P54"))
            ASPxCheckBox55.Checked = CBool(sdtr("P55"))
            ASPxCheckBox56.Checked = CBool(sdtr("P56"))
            ASPxCheckBox57.Checked = CBool(sdtr("P57"))
            ASPxCheckBox58.Checked = CBool(sdtr("P58"))
            ASPxCheckBox59.Checked = CBool(sdtr("P59"))
            ASPxCheckBox60.Checked = CBool(sdtr("P60"))
            ASPxCheckBox61.Checked = CBool(sdtr("P61"))
            ASPxCheckBox62.Checked = CBool(sdtr("P62"))
            ASPxCheckBox63.Checked = CBool(sdtr("P63"))
            ASPxCheckBox64.Checked = CBool(sdtr("P64"))
        End If
        sdtr.Close()
        SQLConn.Close()
    End Sub

    ''' <summary>
    ''' Returns True when the entered number, padded the same way the save pads it, already exists.
    ''' In edit mode it returns False without querying, so an update is never refused.
    ''' </summary>
    Protected Function CheckTSNo() As Boolean
        Dim l_Result As Boolean = True
        Dim SQLConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        SQLConn.Open()
        Dim sdtr As SqlDataReader = Nothing
        ' The connection above is opened even on this branch, and no reader is created here.
        If Session("OTGAction") = "Edit" Then
            l_Result = False
        Else
            ' Builds the same two-digit key as the save, so "7" in the box is looked up as '07'.
            Dim SQLCmd As New SqlCommand("Select GroupNo from tblIOOutputGroup WHERE GroupNo = '" & Format(Val(txtTimeSetNo.Text), "00") & "'", SQLConn)
            sdtr = SQLCmd.ExecuteReader()
            If sdtr.Read Then
                l_Result = True
            Else
                l_Result = False
            End If
        End If

        ' The reader is Nothing on the edit path, so it is closed only when the query actually
        ' ran.
        If Not (sdtr Is Nothing) Then
            sdtr.Close()
        End If
        SQLConn.Close()
        Return l_Result
    End Function

    ''' <summary>
    ''' Popup Cancel: returns to the list page without downloading. The session keys were already
    ''' cleared by the save.
    ''' </summary>
    Protected Sub ASPxButton3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ASPxButton3.Click
        Response.Redirect("OutputTriggerView.aspx")
    End Sub

    ''' <summary>
    ''' Popup OK: opens the download page, with the DA query value naming this group type.
    ''' </summary>
    Protected Sub ASPxButton2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ASPxButton2.Click

        Response.Redirect("~/Download/Download.aspx?DA=IOOutputTriggerGroup")

    End Sub
End Class
