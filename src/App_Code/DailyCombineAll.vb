' Builds a daily attendance report that prints one detail row per record of a supplied table and a
' footer of totals for each card. The constructor sets captions from the session language, stores
' the date range and the summary data set, binds the detail fields to the table's columns and
' loads a company name for the top margin. Before each group footer prints, its handler finds the
' card's row in the summary set and calls the four count functions against ManualEntrytbl. Those
' calls use the year-first date strings saved by the constructor, so the constructor must run
' before printing.
Imports System.Drawing.Printing
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraPrinting
Imports System.Web

Public Class DailyCombineAll
    Inherits DevExpress.XtraReports.UI.XtraReport

    ''' <summary>
    ''' These are kept as Date values; the footer queries use the string copies in ddatefrom and
    ''' ddateto instead.
    ''' </summary>
    Public aDateFrom As Date
    Public aDateTo As Date
    ''' <summary>
    ''' Per-card summary rows, read from its first table by the group footer handler. The
    ''' parameterless constructor leaves this unset, so it has to be assigned before the report
    ''' prints.
    ''' </summary>
    Public DSSummary As DataSet
    ''' <summary>
    ''' Year-first text form of the range. It is built once in the constructor and passed as the
    ''' date parameters of every footer count query.
    ''' </summary>
    Private ddatefrom As String
    Private ddateto As String

    ''' <summary>
    ''' Only sets up the designer layout; the captions, data source, bindings and DSSummary are all
    ''' left for the caller.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

    End Sub


    ''' <summary>
    ''' aInfo supplies the detail rows and aSummary the per-card footer figures. cardfrom and cardto
    ''' are printed in the header exactly as given.
    ''' </summary>
    Public Sub New(ByVal aInfo As DataTable, ByVal aSummary As DataSet, ByVal datefrom As Date, ByVal dateto As Date, ByVal cardfrom As String, ByVal cardto As String, ByVal aLang As String)
        InitializeComponent()
        ' Captions are replaced only for the two languages checked here; any other session value
        ' keeps the text set by InitializeComponent.
        If HttpContext.Current.Session("DL") = "pt-BR" Then
            Me.xrLabel1.Text = "Diário Combine Relatório detalhado"
            Me.xrLabel2.Text = "Data"
            Me.xrLabel3.Text = "Para"
            Me.xrLabel4.Text = "Cartão"
            Me.xrLabel5.Text = "Para"

            Me.xrTableCell6.Text = "Data"
            Me.xrTableCell1.Text = "Departamento"
            Me.xrTableCell4.Text = "Dia"
            Me.xrTableCell3.Text = "Hor. Entrada"
            Me.xrTableCell7.Text = "Hor. Saida"
            Me.xrTableCell5.Text = "OT (Min)"
            Me.xrTableCell8.Text = "Total (Min)"
            Me.xrTableCell2.Text = "Estado"

            Me.xrTableCell23.Text = "Razão"

            Me.xrLabel6.Text = "Nome"
            Me.xrLabel9.Text = "Cartao Nr"
            Me.xrTableCell14.Text = "Atraso"
            Me.xrTableCell15.Text = "N.início Fora"
            Me.xrTableCell16.Text = "N.Pay Horas"
            Me.xrTableCell20.Text = "N.Pay Deixar"
            Me.xrTableCell21.Text = "Ausente"
        ElseIf HttpContext.Current.Session("DL") = "es-ES" Then
            Me.xrLabel1.Text = "Combine Informe detallado diario"
            Me.xrLabel2.Text = "Fecha"
            Me.xrLabel3.Text = "Para"
            Me.xrLabel4.Text = "Tarjeta"
            Me.xrLabel5.Text = "Para"

            Me.xrTableCell6.Text = "Fecha"
            Me.xrTableCell1.Text = "Departamento"
            Me.xrTableCell4.Text = "Dia"
            Me.xrTableCell3.Text = "Hor. Entrada"
            Me.xrTableCell7.Text = "Hor. Salida"
            Me.xrTableCell5.Text = "OT (Min)"
            Me.xrTableCell8.Text = "Total (Min)"
            Me.xrTableCell2.Text = "Estado"

            Me.xrTableCell23.Text = "Razón"

            Me.xrLabel6.Text = "Nombre"
            Me.xrLabel9.Text = "Tarjeta Nro."
            Me.xrTableCell14.Text = "Retraso"
            Me.xrTableCell15.Text = "Salida Temprana"
            Me.xrTableCell16.Text = "Horas de Pago"
            Me.xrTableCell20.Text = "No Pague Deja"
            Me.xrTableCell21.Text = "Ausente"
        End If

        DSSummary = aSummary

        aDateFrom = datefrom
        aDateTo = dateto

        ' The header shows the range day-first, while the strings kept for the footer queries are
        ' in year, month, day order.
        Me.lblDateFrom.Text = Format(datefrom, "dd/MM/yyyy") ' Please Don't apply language here              
        Me.lblDateTo.Text = Format(dateto, "dd/MM/yyyy") 'No localized
        ddatefrom = Format(datefrom, "yyyy/MM/dd")
        ddateto = Format(dateto, "yyyy/MM/dd")

        Me.lblCardFrom.Text = cardfrom
        Me.lblCardTo.Text = cardto

        ' Each binding names a column of aInfo, so a renamed column must be changed here too. dfOT
        ' and dfOT1 both show OTMin.
        Me.DataSource = aInfo
        Me.dfDate.DataBindings.Add("Text", aInfo, "TrDate")
        Me.dfDept.DataBindings.Add("Text", aInfo, "DepartmentDesc")
        Me.dfName.DataBindings.Add("Text", aInfo, "Name")
        Me.dfCardNo.DataBindings.Add("Text", aInfo, "CardNo")
        Me.dfDay.DataBindings.Add("Text", aInfo, "TrDay")
        Me.dfTimeIn.DataBindings.Add("Text", aInfo, "TimeIn")
        Me.dfTimeOut.DataBindings.Add("Text", aInfo, "TimeOut")
        Me.dfOT.DataBindings.Add("Text", aInfo, "OTMin")
        Me.dfTotal.DataBindings.Add("Text", aInfo, "TotalMin")
        Me.dfStatus.DataBindings.Add("Text", aInfo, "Status")
        Me.dfReason.DataBindings.Add("Text", aInfo, "ManualReason")
        Me.dfOT1.DataBindings.Add("Text", aInfo, "OTMin")
        ' The connection string comes from the ConnStr application setting, which every count
        ' function below also reads.
        Dim aConn As SqlClient.SqlConnection = New SqlClient.SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        Dim sSQL As String
        Dim aCmd As SqlClient.SqlCommand
        Dim aReader As SqlClient.SqlDataReader

        Dim sCompanyName As String = ""
        Try
            aConn.Open()
            ' Only the first column of the first row is used. With no rows the name stays empty,
            ' and the branch below hides the margin.
            sSQL = "Select table41_01 from table41"
            aCmd = New SqlClient.SqlCommand(sSQL, aConn)
            aReader = aCmd.ExecuteReader
            If aReader.Read Then
                sCompanyName = aReader(0).ToString
            End If
            aReader.Close()
            ' TopMargin also holds the printed date and time, so an empty company name hides that
            ' too. If the query throws, the band is hidden as well.
            If sCompanyName = "" Then
                Me.TopMargin.Visible = False
            Else
                Me.TopMargin.Visible = True
                Me.lblHeaderCompanyName.Text = sCompanyName
            End If
        Catch ex As Exception
            Me.TopMargin.Visible = False
        Finally
            aConn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Runs before each group footer prints and fills it for the card of the current row. The
    ''' summary figures and the four counts are therefore fetched once per footer.
    ''' </summary>
    Private Sub GroupFooter1_BeforePrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles GroupFooter1.BeforePrint
        Dim isCardFound As Boolean = False
        ' This is a linear scan in which Exit For stops at the first row whose CardNo matches, so
        ' a duplicate card further down the table is never read. An empty table skips the loop and
        ' leaves the footer hidden.
        If DSSummary.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To DSSummary.Tables(0).Rows.Count - 1
                If DSSummary.Tables(0).Rows(i)("CardNo") = GetCurrentColumnValue("CardNo") Then
                    Me.dfOT2.Text = DSSummary.Tables(0).Rows(i)("OT2").ToString
                    Me.dfOT3.Text = DSSummary.Tables(0).Rows(i)("OT3").ToString
                    Me.dfOT4.Text = DSSummary.Tables(0).Rows(i)("OT4").ToString
                    Me.dfLate.Text = DSSummary.Tables(0).Rows(i)("Lateness").ToString
                    Me.dfEarly.Text = DSSummary.Tables(0).Rows(i)("Earlyout").ToString
                    ' Each of these four calls opens its own connection and runs one count query,
                    ' so every footer costs four round trips. A database error thrown by any of
                    ' them is not caught here, so it stops the print.
                    Me.dfNPH.Text = GetTotalNPH(ddatefrom, ddateto, GetCurrentColumnValue("CardNo"))
                    Me.dfAL.Text = GetTotalAnnualLeave(ddatefrom, ddateto, GetCurrentColumnValue("CardNo"))
                    Me.dfMC.Text = GetTotalMC(ddatefrom, ddateto, GetCurrentColumnValue("CardNo"))
                    Me.dfNPL.Text = GetTotalNPL(ddatefrom, ddateto, GetCurrentColumnValue("CardNo"))
                    Me.dfAbsentee.Text = DSSummary.Tables(0).Rows(i)("Absent").ToString
                    isCardFound = True
                    Exit For
                End If
            Next
        End If
        ' The footer shows only when a summary row matches the card. Visible is set for each card
        ' group from whether a match was found.
        Me.GroupFooter1.Visible = isCardFound
    End Sub


    ''' <summary>
    ''' This counts ManualEntrytbl rows for the card with both range ends inclusive. Any database
    ''' error is passed on to the caller, so it is not printed as a count of 0.
    ''' </summary>
    Function GetTotalAnnualLeave(ByVal dfrom As String, ByVal dto As String, ByVal CardNo As String) As Integer
        Dim aConn As SqlClient.SqlConnection = New SqlClient.SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        Dim sSQL As String = ""
        Dim aCmd As SqlClient.SqlCommand
        Dim aRec As SqlClient.SqlDataReader
        Dim aCount As Integer = 0
        Try
            aConn.Open()
            ' Annual Leave
            sSQL = "SELECT Count(*) FROM  ManualEntrytbl" _
                       & " Where CardNo=@CardNo" _
                       & " AND TrDate >= @DateFrom" _
                       & " AND TrDate <= @DateTo" _
                       & " AND Reason=3"
            aCmd = New SqlClient.SqlCommand(sSQL, aConn)
            aCmd.Parameters.AddWithValue("@CardNo", CardNo)
            aCmd.Parameters.AddWithValue("@DateFrom", dfrom)
            aCmd.Parameters.AddWithValue("@DateTo", dto)
            aRec = aCmd.ExecuteReader
            If aRec.Read Then
                ' Count(*) without grouping always returns one row, so Read succeeds and Val turns
                ' the text into a number. For example, a count of 4 is read as "4" and stored as
                ' 4.
                aCount = Val(aRec(0).ToString)
            End If
            aRec.Close()
            Return aCount

        Catch ex As Exception
            Throw
        Finally
            ' Finally closes the connection whether the count is returned or the error is
            ' rethrown.
            aConn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Counts ManualEntrytbl rows for the card with reason 5 in the inclusive range, using the same
    ''' query as GetTotalAnnualLeave. Errors are passed on to the caller.
    ''' </summary>
    Function GetTotalNPH(ByVal dfrom As String, ByVal dto As String, ByVal CardNo As String) As Integer
        Dim aConn As SqlClient.SqlConnection = New SqlClient.SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        Dim sSQL As String = ""
        Dim aCmd As SqlClient.SqlCommand
        Dim aRec As SqlClient.SqlDataReader
        Dim aCount As Integer = 0
        Try
            aConn.Open()
            sSQL = "SELECT Count(*) FROM  ManualEntrytbl" _
                   & " Where CardNo=@CardNo" _
                   & " AND TrDate >= @DateFrom" _
                   & " AND TrDate <= @DateTo" _
                   & " AND Reason=5"
            aCmd = New SqlClient.SqlCommand(sSQL, aConn)
            aCmd.Parameters.AddWithValue("@CardNo", CardNo)
            aCmd.Parameters.AddWithValue("@DateFrom", dfrom)
            aCmd.Parameters.AddWithValue("@DateTo", dto)
            aRec = aCmd.ExecuteReader
            If aRec.Read Then
                aCount = Val(aRec(0).ToString)
            End If
            aRec.Close()
            Return aCount

        Catch ex As Exception
            Throw
        Finally
            aConn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Same query shape as GetTotalAnnualLeave, with reason 2. Errors are also passed on.
    ''' </summary>
    Function GetTotalMC(ByVal dfrom As String, ByVal dto As String, ByVal CardNo As String) As Integer
        Dim aConn As SqlClient.SqlConnection = New SqlClient.SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        Dim sSQL As String = ""
        Dim aCmd As SqlClient.SqlCommand
        Dim aRec As SqlClient.SqlDataReader
        Dim aCount As Integer = 0
        Try
            aConn.Open()
            ' The reason value is fixed in the SQL text, while the card and both dates go in as
            ' parameters, so callers can only vary those three.
            sSQL = "SELECT Count(*) FROM  ManualEntrytbl" _
                   & " Where CardNo=@CardNo" _
                   & " AND TrDate >= @DateFrom" _
                   & " AND TrDate <= @DateTo" _
                   & " AND Reason=2"
            aCmd = New SqlClient.SqlCommand(sSQL, aConn)
            aCmd.Parameters.AddWithValue("@CardNo", CardNo)
            aCmd.Parameters.AddWithValue("@DateFrom", dfrom)
            aCmd.Parameters.AddWithValue("@DateTo", dto)
            aRec = aCmd.ExecuteReader
            If aRec.Read Then
                aCount = Val(aRec(0).ToString)
            End If
            aRec.Close()
            Return aCount

        Catch ex As Exception
            Throw
        Finally
            aConn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Same query shape as GetTotalAnnualLeave, with reason 4. Errors are also passed on.
    ''' </summary>
    Function GetTotalNPL(ByVal dfrom As String, ByVal dto As String, ByVal CardNo As String) As Integer
        Dim aConn As SqlClient.SqlConnection = New SqlClient.SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        Dim sSQL As String = ""
        Dim aCmd As SqlClient.SqlCommand
        Dim aRec As SqlClient.SqlDataReader
        Dim aCount As Integer = 0
        Try
            aConn.Open()
            sSQL = "SELECT Count(*) FROM  ManualEntrytbl" _
                   & " Where CardNo=@CardNo" _
                   & " AND TrDate >= @DateFrom" _
                   & " AND TrDate <= @DateTo" _
                   & " AND Reason=4"
            aCmd = New SqlClient.SqlCommand(sSQL, aConn)
            aCmd.Parameters.AddWithValue("@CardNo", CardNo)
            aCmd.Parameters.AddWithValue("@DateFrom", dfrom)
            aCmd.Parameters.AddWithValue("@DateTo", dto)
            aRec = aCmd.ExecuteReader
            ' This returns 0 only when the count itself is 0, since Read always finds the single
            ' count row.
            If aRec.Read Then
                aCount = Val(aRec(0).ToString)
            End If
            aRec.Close()
            Return aCount

        Catch ex As Exception
            Throw
        Finally
            aConn.Close()
        End Try
    End Function

End Class
