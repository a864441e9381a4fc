' Builds a localized report over a DataSet: the data constructor binds the detail cells to named
' columns and sets the report's data source, then swaps the caption texts for Portuguese or
' Spanish. It also reads a company name from the database for the header band. The header band is
' shown only when that name is found and non-empty.
Imports System.Configuration
Imports System.Data.SqlClient

Partial Public Class Controller

    ''' <summary>
    ''' Yields a report with the designer's layout and captions only, with no data binding and no
    ''' company header lookup.
    ''' </summary>
    Public Sub New()
        MyBase.new()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' InitializeComponent must run before the bindings and caption changes, since it creates the
    ''' controls they touch.
    ''' </summary>
    Public Sub New(ByVal aInfo As DataSet, ByVal aLang As String)
        MyBase.new()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Set the DataSource for the report
        Me.DataSource = aInfo

        ' Bind the table cells to the appropriate data 
        ' source fields
        dfGroup.DataBindings.Add("Text", aInfo, "AccessNoCardDBTmp")
        dfTagName.DataBindings.Add("Text", aInfo, "TagName")
        dfUnitNo.DataBindings.Add("Text", aInfo, "UnitNo")
        dfDesc.DataBindings.Add("Text", aInfo, "Desc")
        dfOpenTime.DataBindings.Add("Text", aInfo, "OpenTime")
        dfReleaseTime.DataBindings.Add("Text", aInfo, "ReleaseTime")
        dfAP.DataBindings.Add("Text", aInfo, "AntiPBTZ")
        dfRelTz.DataBindings.Add("Text", aInfo, "RelTZ")
        dfTZ.DataBindings.Add("Text", aInfo, "TZNo")


        ' Any other culture code, including Nothing, leaves the designer's captions in place.
        Select Case aLang
            Case "pt-BR"
                xrLabel1.Text = "Relatorio de Controladora de Acesso"
                xrTableCell6.Text = "Nome da Porta"
                xrTableCell1.Text = "Unidade Nr"
                xrTableCell2.Text = "Descricao"
                xrTableCell5.Text = "Abert Porta"
                xrTableCell3.Text = "Abert Fechad"
                xrTableCell4.Text = "AntiPB"
                xrTableCell7.Text = "ZH Abert"
                lblGroup.text="Grupo Nr:"
            Case "es-ES"
                xrLabel1.Text = "Puerta Informe del Grupo Controlador"
                xrTableCell6.Text = "Nombre Door"
                xrTableCell1.Text = "Unidad Nro."
                xrTableCell2.Text = "Descripción"
                xrTableCell5.Text = "Tiempo Abertura"
                xrTableCell3.Text = "Tiempo Liberación"
                xrTableCell4.Text = "AntiPB"
                xrTableCell7.Text = "ZH  Liberación"
                lblGroup.text="Grupo Nro.:"
            Case "zh-CN"
        End Select


        Dim sCompanyName As String = ""
        ' The connection string comes from the "ConnStr" app setting.
        Dim conn2 As SqlConnection = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        ' Any database failure is swallowed here, so the top margin is hidden and the report
        ' still builds.
        Try
            conn2.Open()
            Dim strSQL2 As String = "Select table41_01 from table41"
            Dim cmd2 As SqlCommand = New SqlCommand(strSQL2, conn2)
            Dim reader2 As SqlDataReader = cmd2.ExecuteReader
            ' Only the first column of the first row counts, and any further rows are ignored.
            If reader2.Read Then
                sCompanyName = reader2(0).ToString
            End If
            reader2.Close()
            ' A database NULL converts to an empty string through ToString, so it also hides the
            ' header band.
            If sCompanyName = "" Then
                TopMargin.Visible = False
            Else
                TopMargin.Visible = True
                lblHeaderCompanyName.Text = sCompanyName
            End If
        Catch ex As Exception
            TopMargin.Visible = False
        Finally
            ' Runs on both success and failure, so the connection is closed even when the query
            ' throws.
            conn2.Close()
        End Try


    End Sub

End Class
