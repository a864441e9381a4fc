' Lets a user pick a card holder from a grid and store up to two fingerprint templates for that
' card. The page culture comes from the session's DL value, and Portuguese or Spanish captions are
' set on first load. The card list is read from CardDB once and kept in session as tmpCardUser,
' and later postbacks rebind from that copy. Saving does not touch the database here: it posts the
' focused row's CardNo and the two hidden-field templates to EnrollTemplateEngine.aspx under the
' same application root, which updates or inserts the Table47 row.
Imports System.Data

Imports DevExpress.Web.ASPxEditors

Imports System.Data.SqlClient
Imports System.Data.Common
Imports System.IO

Public Class FingerPrintRegisterV
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Runs before Load, so the culture chosen here governs formatting and resource lookup for the
    ''' whole request; a missing or empty DL compares equal to "" and falls back to en-US.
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

        ' CreateSpecificCulture turns a neutral name such as "pt" into a specific culture, which
        ' the formatting culture needs, while the UI culture may stay neutral.
        System.Threading.Thread.CurrentThread.CurrentCulture = _
        System.Globalization.CultureInfo.CreateSpecificCulture(lang)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(lang)

        MyBase.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Reset on every load, so any code that shows the popup must run after this line.
        Popup.ShowOnPageLoad = False

        If Page.IsPostBack = False Then
            ' Convert.ToString turns a missing DL into an empty string, which matches no branch,
            ' so the captions stay as declared in the markup, the same as for en-US.
            Dim tmplang As String = Convert.ToString(Session("DL"))

            If tmplang = "en-US" Then
            ElseIf tmplang = "pt-BR" Then
                ASPxRoundPanel1.HeaderText = "Registro Biometrico"
                Popup.HeaderText = "Cartao Nr"
                ASPxLabel1.Text = "Nome"
                ASPxLabel2.Text = "Cartao Nr"
                ASPxLabel3.Text = "Departamento"
                ASPxLabel4.Text = "Doc./RG Nr."

                ' The pager fills the placeholders with page number, page count and row count.
                DataGrid.SettingsPager.Summary.Text = "Pagina {0} of {1} (" & "{2} itens)"
                DataGrid.SettingsPager.NextPageButton.Text = "Prox >"
                DataGrid.SettingsPager.PrevPageButton.Text = "< Ant"

                ' Columns are addressed by position, so the markup must keep the card number
                ' column first and the name column second.
                DataGrid.Columns(0).Caption = "Cartao Nr"
                DataGrid.Columns(1).Caption = "Nome"

                ASPxLabel5.Text = "Clique em Buscar para selecionar o usuario"
                ASPxLabel6.Text = "Coloque o dedo na leitora, aplique leve pressãosobre a mesma."
                btnEnroll.Text = "Scan"
                ASPxButton2.Text = "Segundo Scan"
                btnSave.Text = "Salvar"
                btnReset.Text = "Reset"
                btnClose.Text = "Fechar"

                ASPxLabel10.Text = "Selecione nr do cartao para atribuir a digital e clique OK."
                btnOkCancel.Text = "Cancelar"

            ElseIf tmplang = "es-ES" Then
                ASPxRoundPanel1.HeaderText = "Registro de huellas"
                Popup.HeaderText = "Nr. Tarjeta"
                ASPxLabel1.Text = "Nombre de Usuário"
                ASPxLabel2.Text = "Nr. Tarjeta"
                ASPxLabel3.Text = "Departamento"
                ASPxLabel4.Text = "Documento de Identidad Nro. / Pasaporte Nro.:"

                DataGrid.SettingsPager.Summary.Text = "Pagina {0} of {1} (" & "{2} items)"
                DataGrid.SettingsPager.NextPageButton.Text = "Prox >"
                DataGrid.SettingsPager.PrevPageButton.Text = "< Ant"

                DataGrid.Columns(0).Caption = "Nr. Tarjeta"
                DataGrid.Columns(1).Caption = "Nombre"

                ASPxLabel5.Text = "Haga clic en el botón de búsqueda para seleccionar el usuario de la tarjeta."
                ASPxLabel6.Text = "Coloque el dedo sobre el lector, a continuación, aplicar una ligera presión."
                btnEnroll.Text = "Scan"
                ASPxButton2.Text = "Segundo Scan"
                btnSave.Text = "Salvar"
                btnReset.Text = "Reajustar"
                btnClose.Text = "Cerrar"

                ASPxLabel10.Text = "Seleccione la tarjeta que desea inscribir la huella y pulse OK.."
                btnOkCancel.Text = "Cancelar"
            End If
            ' The database is queried on first load. Postbacks rebind from the session copy, so
            ' the rows stay as first loaded; only a missing copy is queried again.
            BindGrid()
        Else
            Try
                ' Rebinding on each postback keeps paging and the focused row working; only a lost
                ' session copy, such as after the session expires, sends a new query.
                If Session("tmpCardUser") Is Nothing Then
                    BindGrid()
                Else
                    DataGrid.DataSource = Session("tmpCardUser")
                    DataGrid.DataBind()
                End If
            Catch ex As Exception

            End Try

        End If
    End Sub

    Protected Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        postdata(Request.Url.GetLeftPart(UriPartial.Authority) & ResolveUrl("~/"))
    End Sub

    ''' <summary>
    ''' Sends a synchronous server-side HTTP POST; GetResponse blocks until the engine replies and
    ''' raises a WebException on an error status. No cookies are attached, so the engine sees none
    ''' of the user's session.
    ''' </summary>
    Sub postdata(ByVal aurl As String)
        ' Create a request using a URL that can receive a post. 
        Dim request As System.Net.WebRequest = System.Net.WebRequest.Create(aurl & "EnrollTemplateEngine.aspx")
        ' Set the Method property of the request to POST.
        request.Method = "POST"
        ' The card chosen in the grid and the two scans the reader's control put in the hidden fields.
        Dim postData As String = "CardNo=" & HttpUtility.UrlEncode(DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CardNo") & "") & "&Tmp=" & HttpUtility.UrlEncode(fingerprinttemplate1.Value) & "&Tmp2=" & HttpUtility.UrlEncode(fingerprinttemplate2.Value)
        ' ContentLength must be the byte count rather than the character count; URL encoding keeps
        ' the body ASCII, so both match here.
        Dim byteArray As Byte() = System.Text.Encoding.UTF8.GetBytes(postData)
        ' Set the ContentType property of the WebRequest.
        request.ContentType = "application/x-www-form-urlencoded"
        ' Set the ContentLength property of the WebRequest.
        request.ContentLength = byteArray.Length
        ' Get the request stream.
        Dim dataStream As System.IO.Stream = request.GetRequestStream()
        ' Write the data to the request stream.
        dataStream.Write(byteArray, 0, byteArray.Length)
        ' Close the Stream object.
        dataStream.Close()
        ' Get the response.
        Dim response As System.Net.WebResponse = request.GetResponse()
        ' Display the status.
        Dim StatusDescription As String = (DirectCast(response, System.Net.HttpWebResponse)).StatusDescription
        ' Get the stream containing content returned by the server.
        dataStream = response.GetResponseStream()
        ' Open the stream using a StreamReader for easy access.
        Dim reader As System.IO.StreamReader = New System.IO.StreamReader(dataStream)
        ' Read the content.
        Dim result1 As String = reader.ReadLine()
        Dim responseFromServer As String = reader.ReadToEnd()
        Dim result As String = responseFromServer
        ' Clean up the streams.
        reader.Close()
        dataStream.Close()
        response.Close()
    End Sub

    ''' <summary>
    ''' Fill opens the closed connection itself and closes it again, so the explicit Close only
    ''' covers the case of an already open connection.
    ''' </summary>
    Sub BindGrid()
        Dim sqlConn As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        ' The LEFT JOIN keeps cards with no matching department, whose DepartmentDescription is
        ' then null; ordering by CardNo fixes the row order that FocusedRowIndex refers to.
        Dim strSQL As String = "select CardNo, AccessLevel, Name, Region, CardDB_09, CardDB_10,Status,DepartmentDescription from CardDB Left join Departmenttbl on CardDB.DepartmentID_ = Departmenttbl.DepartmenID  Order By CardNo"
        Dim da As SqlDataAdapter = New SqlDataAdapter(strSQL, sqlConn)
        Dim dsData As DataSet = New DataSet()

        da.Fill(dsData, "aData")
        ' The whole DataSet is held in session, so new or changed cards appear only when BindGrid
        ' runs again, on a first load or after the session copy is lost.
        Session("tmpCardUser") = dsData
        DataGrid.DataSource = dsData
        DataGrid.DataBind()
        sqlConn.Close()
    End Sub
End Class
