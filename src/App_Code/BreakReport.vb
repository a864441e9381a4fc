' Builds a break report from a DataSet of transactions, with a company name read from the database
' as its header. The parameterized constructor first sets column captions for Portuguese or
' Spanish. It then fills the filter labels, binds each detail field to a named column of the
' DataSet, and finally queries the company name to decide whether the top margin shows. The
' parameterless constructor only runs the designer setup, so captions, bindings and header stay as
' designed.
Imports DevExpress.XtraPrinting.Native
Imports DevExpress.XtraPrinting

Public Class BreakReport

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' The date and card range strings are copied into the header labels as given, so any
    ''' formatting has to be done by the caller.
    ''' </summary>
    Public Sub New(ByVal aInfo As DataSet, ByVal datefrom As String, ByVal dateto As String, _
                       ByVal cardfrom As String, ByVal cardto As String, _
                       ByVal aTitle As String, ByVal aLang As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Select Case aLang
            Case "pt-BR"
                Me.lblTitle.Text = "Relatorio de Pausas - Completo"
                Me.xrLabel2.Text = "Data : "
                Me.xrLabel3.Text = "Para : "
                Me.xrLabel7.Text = "Cartao : "
                Me.xrLabel4.Text = "Para : "

                Me.xrTableCell6.Text = "Data"
                Me.xrTableCell1.Text = "Departamento"
                Me.xrTableCell2.Text = "Cartao Nr"
                Me.xrTableCell5.Text = "Nome"
                Me.xrTableCell4.Text = "Porta"
                Me.xrTableCell3.Text = "Break Out"
                Me.xrTableCell7.Text = "Break In"
                Me.xrTableCell8.Text = "Hor. Saida"
                Me.xrTableCell9.Text = "Hor. Entrada"

            Case "es-ES"
                Me.lblTitle.Text = "Informe de Pausa - Completo"
                Me.xrLabel2.Text = "Fecha : "
                Me.xrLabel3.Text = "Para : "
                Me.xrLabel7.Text = "Tarjeta : "
                Me.xrLabel4.Text = "Para : "

                Me.xrTableCell6.Text = "Fecha"
                Me.xrTableCell1.Text = "Departamento"
                Me.xrTableCell2.Text = "Tarjeta Nro."
                Me.xrTableCell5.Text = "Nombre"
                Me.xrTableCell4.Text = "Puerta"
                Me.xrTableCell3.Text = "Break Out"
                Me.xrTableCell7.Text = "Break In"
                Me.xrTableCell8.Text = "Tiempo Libre"
                Me.xrTableCell9.Text = "Hor. Entrada"
        End Select
        Me.lblDateFrom.Text = datefrom
        Me.lblDateTo.Text = dateto
        Me.lblCardFrom.Text = cardfrom
        Me.lblCardTo.Text = cardto

        ' This runs after the language switch, so the caller's aTitle always replaces the
        ' localized title text.
        Me.lblTitle.Text = aTitle
        Me.DataSource = aInfo
        ' Each binding names a column that aInfo must supply, and the column names must match
        ' these strings exactly.
        Me.dfDate.DataBindings.Add("Text", aInfo, "TrDate")
        Me.dfDept.DataBindings.Add("Text", aInfo, "DepartmentDesc")
        Me.dfName.DataBindings.Add("Text", aInfo, "Name")
        Me.dfCardNo.DataBindings.Add("Text", aInfo, "CardNo")
        Me.dfDoor.DataBindings.Add("Text", aInfo, "TrController")
        Me.dfBreakIn.DataBindings.Add("Text", aInfo, "BreakIn")
        Me.dfBreakOut.DataBindings.Add("Text", aInfo, "BreakOut")
        Me.dfTimeIn.DataBindings.Add("Text", aInfo, "TimeIn")
        Me.dfTimeOut.DataBindings.Add("Text", aInfo, "TimeOut")


        Dim cn As New SqlClient.SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        Dim sCompanyName As String = ""
        ' If the connection or query fails, the error is discarded and the top margin is hidden,
        ' as for an empty name.
        Try
            cn.Open()
            Dim SQL As String = "Select table41_01 from table41"
            Dim cm As New SqlClient.SqlCommand(SQL, cn)
            Dim dr As SqlClient.SqlDataReader
            dr = cm.ExecuteReader

            ' Only the first column of the first row is used, and extra rows are ignored; with no
            ' row, the name stays empty and the margin is hidden.
            If dr.Read() Then
                sCompanyName = dr(0).ToString
            End If
            dr.Close()

            If sCompanyName = "" Then
                Me.TopMargin.Visible = False
            Else
                Me.TopMargin.Visible = True
                Me.lblHeaderCompanyName.Text = sCompanyName
            End If

        Catch ex As Exception
            Me.TopMargin.Visible = False
        Finally
            ' Finally closes the connection both on success and after the Catch has swallowed an
            ' error.
            cn.Close()
        End Try
    End Sub

End Class
