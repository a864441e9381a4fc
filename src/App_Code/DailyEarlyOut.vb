' Builds a daily early-out listing: the constructor translates captions into Portuguese (Brazil)
' or Spanish, shows the date and card range it was given, and binds each detail field to a column
' of the supplied DataSet. It then reads a company name from the database for the page header. If
' that name is empty or the lookup fails, the top margin is hidden rather than showing a blank
' header.
Imports System.Data.SqlClient

Imports System
Imports System.Data
Imports System.ComponentModel
Imports DevExpress.XtraReports.UI
Imports System.Threading
Imports System.Configuration


Public Class DailyEarlyOut


    ''' <summary>
    ''' Builds the layout only, with no data, labels or header lookup.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call


    End Sub


    ''' <summary>
    ''' The four range strings are shown exactly as passed, without parsing, and aInfo must hold the
    ''' columns named in the bindings below.
    ''' </summary>
    Public Sub New(ByVal aInfo As DataSet, ByVal datefrom As String, ByVal dateto As String, ByVal cardfrom As String, ByVal cardto As String, ByVal aLang As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Select Case aLang
            Case "pt-BR"
                xrLabel2.Text = "Data : "
                xrLabel3.Text = "Para : "
                xrLabel7.Text = "Cartao : "
                xrLabel4.Text = "Para : "

                xrTableCell6.Text = "Data"
                xrTableCell1.Text = "Departamento"
                xrTableCell2.Text = "No Cartao"
                xrTableCell5.Text = "Nome"
                xrTableCell4.Text = "Porta"
                xrTableCell3.Text = "Hora Ent"
                xrTableCell7.Text = "Hora Sai"

                xrLabel1.Text = "Diario - Saida Antecipada "
            Case "es-ES"
                xrLabel2.Text = "Fecha : "
                xrLabel3.Text = "Para : "
                xrLabel7.Text = "Tarjeta : "
                xrLabel4.Text = "Para : "

                xrTableCell6.Text = "Fecha"
                xrTableCell1.Text = "Departamento"
                xrTableCell2.Text = "Tarjeta Nro."
                xrTableCell5.Text = "Nombre"
                xrTableCell4.Text = "Puerta"
                xrTableCell3.Text = "Hora Ent"
                xrTableCell7.Text = "Hora Sali"

                xrLabel1.Text = "Informe antes de tiempo"
        End Select
        lblDateFrom.Text = datefrom
        lblDateTo.Text = dateto
        lblCardFrom.Text = cardfrom
        lblCardTo.Text = cardto
        ' Each binding names a column of aInfo, so renaming a query column means changing its
        ' field name here too.
        Me.DataSource = aInfo
        dfDate.DataBindings.Add("Text", aInfo, "TrDate")
        dfDept.DataBindings.Add("Text", aInfo, "DepartmentDesc")
        dfName.DataBindings.Add("Text", aInfo, "Name")
        dfCardNo.DataBindings.Add("Text", aInfo, "CardNo")
        dfDoor.DataBindings.Add("Text", aInfo, "Door")
        dfTimeIn.DataBindings.Add("Text", aInfo, "TimeIn")
        dfTimeOut.DataBindings.Add("Text", aInfo, "TimeOut")

        Dim oConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim sSQL, sCompanyName As String
        sCompanyName = ""

        Try
            oConn.Open()
            ' Only the first column of the first row is read, and any further rows are ignored.
            sSQL = "Select table41_01 from table41"
            Dim oCmd As SqlCommand = New SqlCommand(sSQL, oConn)
            Dim oDR As SqlDataReader = oCmd.ExecuteReader
            If oDR.Read Then
                sCompanyName = oDR(0).ToString
            End If
            oDR.Close()

            ' A NULL value also lands here, because DBNull.ToString gives an empty string.
            If sCompanyName = "" Then
                TopMargin.Visible = False
            Else
                TopMargin.Visible = True
                lblHeaderCompanyName.Text = sCompanyName
            End If
        Catch ex As Exception
            TopMargin.Visible = False
        Finally
            oConn.Close()
        End Try

    End Sub

End Class
