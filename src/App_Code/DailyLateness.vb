' Builds a DevExpress report that lists per-card time-in and time-out rows for a date and card
' range. The language code switches captions to Portuguese or Spanish. The range strings are shown
' as given, and the detail fields are bound to columns of the supplied DataSet. A company name is
' read from the database into the top margin, and that band is hidden when no name can be
' obtained.
Imports DevExpress.XtraReports.UI
Imports System.Data.SqlClient
Imports System.Configuration

Public Class DailyLateness

    ''' <summary>
    ''' Builds only the designer layout, with no data binding, range labels or company header
    ''' lookup.
    ''' </summary>
    Public Sub New()

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' The four range strings go into labels unchanged, and aLang chooses the caption set.
    ''' </summary>
    Public Sub New(ByVal aInfo As DataSet, ByVal datefrom As String, ByVal dateto As String, ByVal cardfrom As String, ByVal cardto As String, ByVal aLang As String)

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Select Case aLang

            Case "pt-BR"

                Me.xrLabel2.Text = "Data : "
                Me.xrLabel3.Text = "Para : "
                Me.xrLabel7.Text = "Cartao : "
                Me.xrLabel4.Text = "Para : "

                Me.xrTableCell6.Text = "Data"
                Me.xrTableCell1.Text = "Departamento"
                Me.xrTableCell2.Text = "No Cartao"
                Me.xrTableCell5.Text = "Nome"
                Me.xrTableCell4.Text = "Porta"
                Me.xrTableCell3.Text = "Hora Ent"
                Me.xrTableCell7.Text = "Hora Sai"

                Me.xrLabel1.Text = "Relatório Lateness Diário"

            Case "es-ES"

                Me.xrLabel2.Text = "Fecha : "
                Me.xrLabel3.Text = "Para : "
                Me.xrLabel7.Text = "Tarjeta : "
                Me.xrLabel4.Text = "Para : "

                Me.xrTableCell6.Text = "Fecha"
                Me.xrTableCell1.Text = "Departamento"
                Me.xrTableCell2.Text = "Tarjeta Nro."
                Me.xrTableCell5.Text = "Nombre"
                Me.xrTableCell4.Text = "Puerta"
                Me.xrTableCell3.Text = "Hora Ent"
                Me.xrTableCell7.Text = "Hora Sali"

                Me.xrLabel1.Text = "Informe Retraso diario"

        End Select

        Me.lblDateFrom.Text = datefrom
        Me.lblDateTo.Text = dateto
        Me.lblCardFrom.Text = cardfrom
        Me.lblCardTo.Text = cardto

        ' Each binding names a column that the bound data must contain, such as TrDate or CardNo.
        Me.DataSource = aInfo
        Me.dfDate.DataBindings.Add("Text", aInfo, "TrDate")
        Me.dfDept.DataBindings.Add("Text", aInfo, "DepartmentDesc")
        Me.dfName.DataBindings.Add("Text", aInfo, "Name")
        Me.dfCardNo.DataBindings.Add("Text", aInfo, "CardNo")
        Me.dfDoor.DataBindings.Add("Text", aInfo, "TrController")
        Me.dfTimeIn.DataBindings.Add("Text", aInfo, "TimeIn")
        Me.dfTimeOut.DataBindings.Add("Text", aInfo, "TimeOut")

        ' The connection string comes from the ConnStr key in appSettings, and any failure from
        ' here on is caught below.
        Dim myConnection As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim sCompanyName As String = ""

        Try
            myConnection.Open()

            Dim mySQL As String = "Select table41_01 from table41"

            Dim comm As New SqlCommand(mySQL, myConnection)
            Dim dr As SqlDataReader = comm.ExecuteReader()

            ' Only the first row is read. If the table has no rows, sCompanyName stays empty and the band
            ' is hidden.
            If dr.Read Then
                sCompanyName = dr.Item(0).ToString
            End If
            dr.Close()

            ' A first row whose value is empty or DBNull gives "", so it is treated like an empty
            ' table.
            If sCompanyName = "" Then
                Me.TopMargin.Visible = False
            Else
                Me.TopMargin.Visible = True
                Me.lblHeaderCompanyName.Text = sCompanyName
            End If

        Catch ex As Exception
            ' A failed lookup only hides the header, so the report is still built with its data.
            Me.TopMargin.Visible = False
        Finally
            myConnection.Close()
        End Try


    End Sub

End Class
