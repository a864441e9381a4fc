''' <summary>
''' Builds a page for enrolling fingerprints against access cards. InitializeCulture sets the thread
''' culture from Session("DL"), and Page_Load swaps in Portuguese or Spanish label text for those
''' two cultures. BindGrid loads the card holders into a grid and caches the DataSet in session so
''' postbacks rebind without querying again. Save sends the focused card number and the two scanned
''' templates, held in hidden fields, as a form POST to EnrollTemplateEngine.aspx on the same site.
''' </summary>
Public Class FingerPrintRegister
    Inherits System.Web.UI.Page

    Protected Overloads Overrides Sub InitializeCulture()
        Dim cultureName As String

        ' A missing Session("DL") compares equal to the empty string here, so it falls back to
        ' en-US just like an empty value.
        If Session("DL") <> "" Then
            cultureName = Session("DL").ToString()
        Else
            cultureName = "en-US"
        End If
        UICulture = cultureName
        Culture = cultureName
        ' CreateSpecificCulture turns a neutral name such as "pt" into a specific culture for
        ' number and date formatting, while the UI culture keeps the name as given.
        System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(cultureName)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(cultureName)
        ' The base call runs only after Culture and UICulture are assigned, so the page sees the
        ' chosen culture.
        MyBase.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The popup starts hidden on every request, postbacks included.
        Popup.ShowOnPageLoad = False
        If Not Page.IsPostBack Then

            Dim lang As String
            ' A missing Session("DL") reads as empty; en-US or any other value keeps the English text
            ' from the markup.
            lang = Convert.ToString(Session("DL"))
            If lang = "en-US" Then
            ElseIf lang = "pt-BR" Then
                ASPxLabel5.Text = "Clique em Buscar para selecionar o usuario"
                ASPxLabel6.Text = "Coloque o dedo na leitora, aplique leve pressãosobre a mesma."
                ASPxLabel7.Text = "Primeiro Scan"
                ASPxLabel8.Text = "Segundo Scan"
                ASPxLabel9.Text = "Posicione o dedo"
                btnSave.Text = "Salvar"
                btnReset.Text = "Restabelecer"
                btnClose.Text = "Fechar"
                ASPxLabel10.Text = "Selecione nr do cartao para atribuir a digital e clique OK."
                btnOkCancel.Text = "Cancelar"
            ElseIf lang = "es-ES" Then
                ASPxLabel5.Text = "Haga clic en el botón de búsqueda para seleccionar el usuario de la tarjeta."
                ASPxLabel6.Text = "Coloque el dedo sobre el lector, a continuación, aplicar una ligera presión."
                ASPxLabel7.Text = "Primera Scan"
                ASPxLabel8.Text = "Segundo Scan"
                ASPxLabel9.Text = "Coloque el dedo"
                btnSave.Text = "Salvar"
                btnReset.Text = "Reajustar"
                btnClose.Text = "Cerrar"
                ASPxLabel10.Text = "Seleccione la tarjeta que desea inscribir la huella y pulse OK.."
                btnOkCancel.Text = "Cancelar"
            End If
            BindGrid()
        Else
            ' Postbacks rebind from the DataSet cached by BindGrid instead of querying again; only
            ' a missing set is queried again, and any other failure here is swallowed.
            Try
                If Session("tmpCardUser") Is Nothing Then
                    BindGrid()
                Else
                    Me.DataGrid.DataSource = Session("tmpCardUser")
                    Me.DataGrid.DataBind()
                End If
            Catch ex As Exception

            End Try

        End If
    End Sub

    Protected Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        postdata(Request.Url.GetLeftPart(UriPartial.Authority) & ResolveUrl("~/"))
    End Sub

    Sub postdata(ByVal aurl As String)
        Dim req As System.Net.WebRequest
        Dim reqStream As IO.Stream
        Dim status As String
        Dim desc As String
        Dim respStream As IO.Stream
        Dim respReader As IO.StreamReader
        Dim thetemplateid As String

        ' The enrollment engine is called as a separate HTTP request back to this same
        ' application.
        req = System.Net.WebRequest.Create(aurl + "EnrollTemplateEngine.aspx")

        req.Method = "POST"
        ' The card chosen in the grid and the two scans the reader's control put in the hidden fields.
        Dim postText As String = "CardNo=" & HttpUtility.UrlEncode(DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CardNo") & "") & "&Tmp=" & HttpUtility.UrlEncode(fingerprinttemplate1.Value) & "&Tmp2=" & HttpUtility.UrlEncode(fingerprinttemplate2.Value)

        Dim byteArray() As Byte
        byteArray = System.Text.Encoding.UTF8.GetBytes(postText)
        req.ContentType = "application/x-www-form-urlencoded"

        ' The length is the UTF-8 byte count, not the character count, because encoded characters
        ' can take several bytes; it has to be set before the request stream is opened.
        req.ContentLength = byteArray.Length

        reqStream = req.GetRequestStream()

        reqStream.Write(byteArray, 0, byteArray.Length)


        ' Closing the stream ends the body before GetResponse sends the request.
        reqStream.Close()

        Dim resp As System.Net.WebResponse
        ' Nothing here catches a WebException, so a failed or non-success reply propagates to the
        ' page's own error handling.
        resp = req.GetResponse()


        desc = CType(resp, Net.HttpWebResponse).StatusDescription


        respStream = resp.GetResponseStream()
        respReader = New IO.StreamReader(respStream)
        ' The first response line is read as the status and everything after it becomes the
        ' template id.
        status = respReader.ReadLine()

        Dim strResponse As String
        strResponse = respReader.ReadToEnd()

        thetemplateid = strResponse

        respReader.Close()
        respStream.Close()
        resp.Close()

    End Sub
    ''' <summary>
    ''' The left join keeps cards that have no matching department, and the rows are ordered by card
    ''' number.
    ''' </summary>
    Sub BindGrid()
        Dim conn As System.Data.SqlClient.SqlConnection
        Dim daData As System.Data.SqlClient.SqlDataAdapter
        Dim dsData As System.Data.DataSet
        Dim sqlSearch As String


        conn = New System.Data.SqlClient.SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))

        sqlSearch = "select CardNo, AccessLevel, Name, Region, CardDB_09, CardDB_10,Status,DepartmentDescription from CardDB Left join Departmenttbl on CardDB.DepartmentID_ = Departmenttbl.DepartmenID " & _
    " Order By CardNo"
        daData = New System.Data.SqlClient.SqlDataAdapter(sqlSearch, conn)
        dsData = New System.Data.DataSet
        ' Fill puts the rows into a table named "aData".
        daData.Fill(dsData, "aData")

        ' The DataSet is cached before binding, and Page_Load's postback branch depends on this
        ' copy.
        Session("tmpCardUser") = dsData


        Me.DataGrid.DataSource = dsData

        Me.DataGrid.DataBind()

        conn.Close()
    End Sub

    Protected Sub CallbackPanel1_Callback(ByVal source As Object, ByVal e As DevExpress.Web.ASPxClasses.CallbackEventArgsBase) Handles CallbackPanel1.Callback

        ' The callback holds the request for ten seconds and then returns without changing
        ' anything.
        System.Threading.Thread.Sleep(10000)


    End Sub


End Class
