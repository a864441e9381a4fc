' Creates or edits one row of tblIOOutputType, which holds a description, a type value and on and
' off timers in hours, minutes and seconds. On first load, Session("OTAction") picks the mode.
' "Edit" loads the row keyed by Session("OTNo") through ShowData, "Add" proposes a new ID through
' GetNextNo, and any other value redirects to Default.aspx. Saving calls CheckTSNo first, then
' runs an UPDATE or an INSERT, clears both session keys and shows a popup. Session("DL") sets the
' culture and, for pt-BR and es-ES only, the label and button texts.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports DevExpress.Web.ASPxGridView
Imports DevExpress.Web.ASPxEditors
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Web.Configuration
Imports System.Web

Partial Class OutputTypeEdit
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Runs before Load. A missing or empty DL value compares equal to an empty string here, so
    ''' both cases fall back to en-US.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim lang As String
        If Session("DL") <> "" Then
            lang = Session("DL").ToString
        Else
            lang = "en-US"
        End If
        UICulture = lang
        Culture = lang
        ' CreateSpecificCulture turns a neutral name such as "pt" into a specific culture for
        ' number and date formatting. The UI culture takes the name as given.
        System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(lang)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(lang)
        MyBase.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Texts are set only on the first request, so postbacks keep them. Any language other than
        ' the two listed keeps the texts from the page markup.
        If Not Page.IsPostBack Then
            If Session("DL") = "pt-BR" Then
                Label2.Text = "Tipo de Saida"
                Label1.Text = "ID Tipo de Saida : "
                Label3.Text = "Descricao : "
                Label6.Text = "Tipo de Saida : "

                ASPxRoundPanel1.HeaderText = "Detalhe"
                ASPxRoundPanel2.HeaderText = "Horario - Ligar"
                ASPxRoundPanel3.HeaderText = "Horario - Desligar"
                Label4.Text = "Hora"
                Label5.Text = "Minuto"
                Label12.Text = "Segundo"
                Label8.Text = "Hora"
                Label9.Text = "Minuto"
                Label13.Text = "Segundo"
                BtnEdit.Text = "Salvar"
                btncancel.Text = "Cancelar"

                Label16.Text = "Tipo Saida Salvo. Enviar a Controladora?"
                Popup.HeaderText = "Sistema"
            ElseIf Session("DL") = "es-ES" Then
                Label2.Text = "Tipo de Salida"
                Label1.Text = "ID Tipo de Salida : "
                Label3.Text = "Descripción : "
                Label6.Text = "Tipo de Salida : "

                ASPxRoundPanel1.HeaderText = "Detalle"
                ASPxRoundPanel2.HeaderText = "Horario - Ligar"
                ASPxRoundPanel3.HeaderText = "Horario - Desligar"
                Label4.Text = "Hora"
                Label5.Text = "Minuto"
                Label12.Text = "Segundo"
                Label8.Text = "Hora"
                Label9.Text = "Minuto"
                Label13.Text = "Segundo"
                BtnEdit.Text = "Grabar"
                btncancel.Text = "Cancelar"

                Label16.Text = "Tipo de Salida Grabado Bajarlo al Controlador?"
                Popup.HeaderText = "Sistema"
            End If
            ' A page reached without a mode, such as after a save or cancel cleared the keys, is
            ' sent back to Default.aspx.
            Select Case Session("OTAction")
                Case "Edit"
                    Call ShowData()
                Case "Add"
                    ' GetNextNo returns an unpadded number such as "8". The save pads it to two
                    ' digits.
                    Me.txtTimeSetNo.Text = GetNextNo()
                Case Else
                    Response.Redirect("~/Default.aspx")
            End Select
        End If


    End Sub

    Protected Sub ASPxButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btncancel.Click
        ' Clearing both keys means returning here without choosing a row again leads to the
        ' Default redirect.
        Session("OTAction") = ""
        Session("OTNo") = ""
        Response.Redirect("OutputTypeView.aspx")
    End Sub

    Protected Sub BtnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnEdit.Click
        Dim sqlstr As String
        Dim con As SqlConnection
        Dim sqlCmd As SqlCommand

        ' CheckTSNo can only return True in Add mode, when the typed ID already exists. In that
        ' case nothing is written and focus goes back to the ID box.
        If CheckTSNo() Then
            Me.lblMessage.Text = "Error : This Output Type no already exist in our Output Type profile !"
            SetFocus(Me.txtTimeSetNo)
        Else
            If Session("OTAction") = "Edit" Then
                sqlstr = "UPDATE tblIOOutputType set "
                sqlstr = sqlstr & "OutputTypeID = @OutputTypeID,"
                sqlstr = sqlstr & "Description = @Description,"
                sqlstr = sqlstr & "Type = @Type,"
                sqlstr = sqlstr & "OnTimerHr = @OnTimerHr,"
                sqlstr = sqlstr & "OnTimerMin = @OnTimerMin,"
                sqlstr = sqlstr & "OnTimerSec = @OnTimerSec,"
                sqlstr = sqlstr & "OffTimerHr = @OffTimerHr,"
                sqlstr = sqlstr & "OffTimerMin = @OffTimerMin,"
                sqlstr = sqlstr & "OffTimerSec = @OffTimerSec"
                ' The row is found by the key kept in Session("OTNo"), not by the text box. The ID
                ' box is disabled in Edit mode.
                sqlstr = sqlstr & " Where OutputTypeID=@OTNo"
            Else
                sqlstr = "INSERT INTO tblIOOutputType(OutputTypeID,Description,Type,OnTimerHr,OnTimerMin,OnTimerSec,OffTimerHr,OffTimerMin,OffTimerSec)"
                sqlstr = sqlstr & "VALUES (@OutputTypeID,"
                sqlstr = sqlstr & "@Description,"
                sqlstr = sqlstr & "@Type,"
                sqlstr = sqlstr & "@OnTimerHr,"
                sqlstr = sqlstr & "@OnTimerMin,"
                sqlstr = sqlstr & "@OnTimerSec,"
                sqlstr = sqlstr & "@OffTimerHr,"
                sqlstr = sqlstr & "@OffTimerMin,"
                sqlstr = sqlstr & "@OffTimerSec)"
            End If
            con = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            con.Open()
            sqlCmd = New SqlCommand(sqlstr, con)
            ' Val then Format "00" gives "7" as "07", "123" as "123" and non-numeric text as "00".
            ' CheckTSNo uses the same conversion, so its lookup matches what is stored.
            sqlCmd.Parameters.AddWithValue("@OutputTypeID", Format(Val(Me.txtTimeSetNo.Text), "00"))
            sqlCmd.Parameters.AddWithValue("@Description", Me.txtDesc.Text)
            sqlCmd.Parameters.AddWithValue("@Type", CStr(Me.cboOutputType.Value))
            sqlCmd.Parameters.AddWithValue("@OnTimerHr", Me.OnTimerHr.Value)
            sqlCmd.Parameters.AddWithValue("@OnTimerMin", Me.OnTimerMin.Value)
            sqlCmd.Parameters.AddWithValue("@OnTimerSec", Me.OnTimerSec.Value)
            sqlCmd.Parameters.AddWithValue("@OffTimerHr", Me.OffTimerHr.Value)
            sqlCmd.Parameters.AddWithValue("@OffTimerMin", Me.OffTimerMin.Value)
            sqlCmd.Parameters.AddWithValue("@OffTimerSec", Me.OffTimerSec.Value)
            ' Added in both modes, but only the UPDATE text refers to @OTNo.
            sqlCmd.Parameters.AddWithValue("@OTNo", CStr(Session("OTNo")))
            ' Finally closes the connection even when the command throws. The exception still
            ' leaves the method, so the session keys are kept and the popup is not shown.
            Try
                sqlCmd.ExecuteNonQuery()
            Finally
                con.Close()
            End Try

            Session("OTAction") = ""
            Session("OTNo") = ""
            ' The popup opens on the page rendered for this postback.
            Me.Popup.ShowOnPageLoad = True
        End If
    End Sub

    ''' <summary>
    ''' MAX over the table always returns one row. An empty table gives NULL, which becomes "" and
    ''' then Val 0, so the next number is 1. A stored "07" gives 8.
    ''' </summary>
    Protected Function GetNextNo() As String
        Dim sqlstr As String
        Dim con As SqlConnection
        Dim sqlCmd As SqlCommand
        Dim dr As SqlDataReader
        Dim NextNo As String = "0"

        con = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        con.Open()
        sqlstr = "Select Max(OutputTypeID) from tblIOOutputType"
        sqlCmd = New SqlCommand(sqlstr, con)
        dr = sqlCmd.ExecuteReader
        If dr.Read = True Then
            ' The Double sum is stored in a String, so the result has no leading zero.
            NextNo = Val(dr(0).ToString) + 1
        End If
        dr.Close()
        con.Close()
        Return NextNo
    End Function

    ''' <summary>
    ''' Fills the form from the row keyed by Session("OTNo"). If no row matches, the controls keep
    ''' their markup defaults.
    ''' </summary>
    Protected Sub ShowData()
        Dim sqlstr As String
        Dim con As SqlConnection
        Dim sqlCmd As SqlCommand

        Dim dr As SqlDataReader

        con = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        con.Open()

        sqlstr = "Select * from tblIOOutputType WHere OutputTypeID=@OTNo"

        sqlCmd = New SqlCommand(sqlstr, con)
        sqlCmd.Parameters.AddWithValue("@OTNo", CStr(Session("OTNo")))
        dr = sqlCmd.ExecuteReader

        ' Locking the ID box keeps the saved OutputTypeID tied to the row being edited.
        If Session("OTAction") = "Edit" Then
            Me.txtTimeSetNo.Enabled = False
        End If

        If dr.Read = True Then
            Me.txtTimeSetNo.Text = dr("OutputTypeID").ToString
            Me.txtDesc.Text = dr("Description").ToString
            Me.cboOutputType.Value = dr("Type").ToString
            ' Val turns a NULL or empty timer column into 0.
            Me.OnTimerHr.Value = Val(dr("OnTimerHr").ToString)
            Me.OnTimerMin.Value = Val(dr("OnTimerMin").ToString)
            Me.OnTimerSec.Value = Val(dr("OnTimerSec").ToString)
            Me.OffTimerHr.Value = Val(dr("OffTimerHr").ToString)
            Me.OffTimerMin.Value = Val(dr("OffTimerMin").ToString)
            Me.OffTimerSec.Value = Val(dr("OffTimerSec").ToString)
        End If
        dr.Close()
        con.Close()
    End Sub


    ''' <summary>
    ''' Returns True when the ID typed in Add mode is already in the table. blnExist starts as True,
    ''' but every branch below sets it.
    ''' </summary>
    Protected Function CheckTSNo() As Boolean
        Dim blnExist As Boolean = True

        Dim con As SqlConnection
        Dim sqlCmd As SqlCommand
        Dim dr As SqlDataReader = Nothing

        con = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        con.Open()
        ' In Edit mode no query runs, the reader stays Nothing and the result is False.
        If Session("OTAction") = "Edit" Then
            blnExist = False
        Else
            sqlCmd = New SqlCommand("Select OutputTypeID from tblIOOutputType WHERE OutputTypeID = @OutputTypeID", con)
            sqlCmd.Parameters.AddWithValue("@OutputTypeID", Format(Val(Me.txtTimeSetNo.Text), "00"))
            dr = sqlCmd.ExecuteReader
            If dr.Read = True Then
                blnExist = True
            Else
                blnExist = False
            End If
        End If
        ' The reader exists only in Add mode, so it is closed only when it was created.
        If Not dr Is Nothing Then dr.Close()
        con.Close()

        Return blnExist
    End Function


    ''' <summary>
    ''' Goes back to the list page without clearing the session keys.
    ''' </summary>
    Protected Sub ASPxButton3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ASPxButton3.Click
        Response.Redirect("OutputTypeView.aspx")

    End Sub

    Protected Sub ASPxButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ASPxButton2.Click
        ' DA=IOOutputType tells the download page which data set to send.
        Response.Redirect("~/Download/Download.aspx?DA=IOOutputType")

    End Sub
End Class
