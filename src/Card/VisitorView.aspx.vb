Imports System.Data
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Web.UI.WebControls
Imports DevExpress.Web.ASPxGridView.Export

Partial Public Class VisitorView
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Picks the culture from the session value "DL" and falls back to "en-US" when it is empty or
    ''' not set, because comparing Nothing with "" is True in Visual Basic. It runs before Load, so
    ''' the thread culture and UI culture are already fixed when the controls and local resources
    ''' are read.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim strculture As String
        If Not Session("DL") = "" Then
            strculture = Session("DL").ToString
        Else
            strculture = "en-US"
        End If

        UICulture = strculture
        Culture = strculture
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.CreateSpecificCulture(strculture)
        Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(strculture)

        MyBase.InitializeCulture()
    End Sub


    Protected Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Try
            ' Captions are localized only on the first request because the controls keep their
            ' text across postbacks. Any culture other than pt-BR or es-ES keeps the text from the
            ' markup.
            If Not Page.IsPostBack Then

                If Session("DL") = "pt-BR" Then

                    DataGrid.SettingsPager.Summary.Text = "Pagina {0} of {1} ({2} itens)"
                    DataGrid.SettingsPager.NextPageButton.Text = "Prox >"
                    DataGrid.SettingsPager.PrevPageButton.Text = "< Ant"
                    DataGrid.SettingsText.GroupPanel = "Arraste um cabecalho aqui para agrupar por esta coluna"

                    buttonAdd.Text = "Add Visitante"
                    buttonBack.Text = "Voltar"
                    buttonDelete.Text = "Apagar"
                    buttonEdit.Text = "Editar"
                    ButtonExpPdf.ToolTip = "Exportar para PDF"
                    buttonExpXls.ToolTip = "Exportar para Excel"


                ElseIf Session("DL") = "es-ES" Then

                    DataGrid.SettingsPager.Summary.Text = "Pagina {0} of {1} ({2} items)"
                    DataGrid.SettingsPager.NextPageButton.Text = "Prox >"
                    DataGrid.SettingsPager.PrevPageButton.Text = "< Ant"
                    DataGrid.SettingsText.GroupPanel = "Arrastre un título de columna aquí para agrupar por esa columna"

                    buttonAdd.Text = "Add visitante"
                    buttonBack.Text = "Volver"
                    buttonDelete.Text = "Borrar"
                    buttonEdit.Text = "Editar"
                    ButtonExpPdf.ToolTip = "Exportar para PDF"
                    buttonExpXls.ToolTip = "Exportar para Excel"

                End If
            End If

        Catch ex As Exception

        End Try

        Try
            ' Binding runs on every request, postbacks included, and Load comes before the button
            ' click events. The grid therefore holds rows when the edit, delete and export
            ' handlers read the focused row or write the export.
            BindGrid()
        Catch ex As Exception
            Session("Error") = ex.Message.ToString
            Response.Redirect("~/info.aspx")
        End Try

    End Sub


    ''' <summary>
    ''' Loads every row of VisitorDetails into a new DataSet table named "Visitor" and binds the
    ''' grid to it. The adapter opens and closes the connection itself during Fill.
    ''' </summary>
    Public Sub BindGrid()
        Dim strConnString As String = ConfigurationManager.AppSettings("ConnStr")
        Dim conn As New SqlConnection(strConnString)

        Dim Sql As String

        Sql = "select * from VisitorDetails"

        Dim da10 As New SqlDataAdapter(Sql, conn)
        Dim ds10 As New DataSet

        da10.Fill(ds10, "Visitor")

        Me.DataGrid.DataSource = ds10
        DataGrid.DataBind()
    End Sub

    ''' <summary>
    ''' Clears one card from each controller that answers a network broadcast, in both the card
    ''' database and the visitor card database. Any failure stores the message in the session and
    ''' sends the user to the info page.
    ''' </summary>
    Protected Sub DeleteCard(ByVal cardno As String)
        Try

            Dim UtilClass As New Utility
            Dim objSDK_Falco As TorteRix.FalcoCommandClient = Nothing
            Dim ControllerSN As String
            Dim ControllerName As String
            Dim ControllerIP As String
            Dim iCardNo As Integer
            Dim AuditTrial As String

            Dim m_cardno As Long

            ' Pairs with ReleaseSDK in the Finally block, which runs whether the controller work
            ' succeeds or throws.
            UtilClass.UseSDK()
            Try
            objSDK_Falco = New TorteRix.FalcoCommandClientClass()

            objSDK_Falco.ResetControllerCount()
            objSDK_Falco.FalcoBroadcastGetNetworkParameter("255.255.255.255", 32767, "")

            ' Waits one second between the broadcast and the controller enumeration below.
            System.Threading.Thread.Sleep(1000)

            ControllerSN = ""
            ControllerName = ""
            ControllerIP = ""
            AuditTrial = ""

            ' The upper bound is inclusive, and enumeration also stops at the first index for
            ' which EnumControllerInfo returns False.
            For i As Integer = 0 To objSDK_Falco.GetControllerCount()
                If Not objSDK_Falco.EnumControllerInfo(i, ControllerSN, ControllerName, ControllerIP) Then
                    Exit For
                Else

                    ' Card numbers above the Int32 range are mapped to the signed value with the
                    ' same low 32 bits. For example, 3000000000 becomes -1294967296, which is
                    ' 3000000000 - 4294967296.
                    If Val(cardno) > 2147483647 Then
                        m_cardno = Val(cardno)
                        iCardNo = BitConverter.ToInt32(BitConverter.GetBytes(m_cardno), 0)
                    Else
                        iCardNo = Val(cardno)
                    End If

                    objSDK_Falco.FalcoQuickClearCardDb(ControllerSN, "2003", 0, Val(iCardNo), AuditTrial)
                    objSDK_Falco.FalcoQuickClearVisitorCardDb(ControllerSN, "2003", 0, Val(iCardNo), AuditTrial)
                End If
            Next

            Finally
                If objSDK_Falco IsNot Nothing Then System.Runtime.InteropServices.Marshal.ReleaseComObject(objSDK_Falco)

                UtilClass.ReleaseSDK()
                UtilClass = Nothing
            End Try
        Catch ex As Exception
            Session("Error") = ex.Message.ToString
            Response.Redirect("~/info.aspx")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the badge image chosen by the client's callback parameter, which runs from 0 to 10.
    ''' Any other value leaves the current image in place.
    ''' </summary>
    Protected Sub ASPxCallbackPanel1_Callback(ByVal source As Object, ByVal e As DevExpress.Web.ASPxClasses.CallbackEventArgsBase) Handles ASPxCallbackPanel1.Callback
        Select Case e.Parameter
            Case 0
                ASPxImage1.ImageUrl = "~/Badge/VG.jpg"
            Case 1
                ASPxImage1.ImageUrl = "~/Badge/V1.jpg"
            Case 2
                ASPxImage1.ImageUrl = "~/Badge/V2.jpg"
            Case 3
                ASPxImage1.ImageUrl = "~/Badge/V3.jpg"
            Case 4
                ASPxImage1.ImageUrl = "~/Badge/V4.jpg"
            Case 5
                ASPxImage1.ImageUrl = "~/Badge/V5.jpg"
            Case 6
                ASPxImage1.ImageUrl = "~/Badge/HKG.jpg"
            Case 7
                ASPxImage1.ImageUrl = "~/Badge/SG.jpg"
            Case 8
                ASPxImage1.ImageUrl = "~/Badge/CG.jpg"
            Case 9
                ASPxImage1.ImageUrl = "~/Badge/TG.jpg"
            Case 10
                ASPxImage1.ImageUrl = "~/Badge/MG.jpg"
        End Select
    End Sub

    Protected Sub buttonAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonAdd.Click
        Try
            Dim clsQuery As New Utility
            ' A False result sends the user to the access page. Any exception does the same, such
            ' as when no "Role" is stored in the session.
            If clsQuery.CheckAccess(Session("Role").ToString, "Visitor", "Add") = False Then
                Response.Redirect("~/SystemAccessInfo.aspx")
            End If
        Catch ex As Exception
            Response.Redirect("~/SystemAccessInfo.aspx")
        End Try

        Session("DAction") = "Add"
        Response.Redirect("EditVisitor.aspx")
    End Sub

    Protected Sub buttonEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonEdit.Click
        Try
            Dim clsQuery As New Utility
            If clsQuery.CheckAccess(Session("Role").ToString, "Visitor", "Edit") = False Then
                Response.Redirect("~/SystemAccessInfo.aspx")
            End If
        Catch ex As Exception
            Response.Redirect("~/SystemAccessInfo.aspx")
        End Try

        ' FocusedRowIndex is -1 when no row is focused. The user then sees a localized message and
        ' stays on the page.
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = GetLocalResourceObject("String1").ToString
            Exit Sub
        End If

        Session("DAction") = "Edit"
        ' Passes the focused row's CardNo to EditVisitor.aspx through the session, together with
        ' the "Edit" action.
        Session("CardNo") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, New String() {"CardNo"}).ToString
        Response.Redirect("EditVisitor.aspx")
    End Sub

    Protected Sub buttonDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonDelete.Click
        Try
            Dim clsQuery As New Utility
            ' Uses the same access check as Add and Edit, but with the "Delete" right.
            If clsQuery.CheckAccess(Session("Role").ToString, "Visitor", "Delete") = False Then
                Response.Redirect("~/SystemAccessInfo.aspx")
            End If
        Catch ex As Exception
            Response.Redirect("~/SystemAccessInfo.aspx")
        End Try

        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = GetLocalResourceObject("String2").ToString
            Exit Sub
        End If

        Dim CardNo As String

        Dim AL As New Utility
        ' The deletion is written to the audit trail before the delete itself. That work is handed
        ' off to the download status page, not done here.
        AL.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Visitor Database", "Visitor Database", "Delete Card : " & DataGrid.GetRowValues(DataGrid.FocusedRowIndex, New String() {"CardNo"}).ToString)
        AL = Nothing


        CardNo = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, New String() {"CardNo"}).ToString

        Session("DAction") = ""
        ' Start and end are the same number, so the range covers exactly one card, padded to ten
        ' digits. For example, "123" becomes "0000000123".
        Session("StartCardNo") = Format(Val(CardNo), "0000000000")
        Session("EndCardNo") = Format(Val(CardNo), "0000000000")
        Session("GroupBy") = ""
        ' These session markers tell the download status page which operation to run for the card
        ' range set above.
        Session("DA") = "VDC"
        Session("DA222") = "VDC"
        Response.Redirect("~/Download/DownloadStatus.aspx")

    End Sub

    Protected Sub ButtonExpPdf_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonExpPdf.Click
        ' Writes the grid's current data to the response as a PDF named "Visitor List". The data
        ' comes from the binding done in Page_Load.
        ExpGrid.WritePdfToResponse("Visitor List")
    End Sub

    Protected Sub buttonExpXls_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonExpXls.Click
        ' Same as the PDF export, but as an Excel file.
        ExpGrid.WriteXlsToResponse("Visitor List")
    End Sub
End Class
