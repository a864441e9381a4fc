' Builds a DevExpress transaction report from a DataSet supplied by the caller. The constructor
' binds each detail field to a column of that DataSet. It then reads one value from the database
' named by the ConnStr app setting and shows it as the company name in the top margin. The margin
' is hidden when that value is empty or the query fails. Finally, the title and column captions
' are switched by the culture code passed in.
Imports System
Imports System.Data

Imports System.Configuration

Imports System.Linq
Imports System.Web
Imports DevExpress.XtraReports.UI

Imports System.Data.SqlClient

Imports System.Drawing.Printing

Partial Public Class rTransactionReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    ''' <summary>
    ''' Leaves the report unbound, with designer captions.
    ''' </summary>
    Sub New()
        InitializeComponent()
    End Sub

    Sub New(ByVal aInfo As DataSet, ByVal aLang As String)
        InitializeComponent()
        ' The same DataSet serves as the report source and the binding source, so each detail
        ' field repeats once per record.
        Me.DataSource = aInfo

        Me.dfDate.DataBindings.Add("Text", aInfo, "TrDate")
        Me.dfTime.DataBindings.Add("Text", aInfo, "TrTime")

        Me.dfName.DataBindings.Add("Text", aInfo, "TrName")
        Me.dfStaffNo.DataBindings.Add("Text", aInfo, "Region")
        Me.dfCardNo.DataBindings.Add("Text", aInfo, "CardNo")
        Me.dfController.DataBindings.Add("Text", aInfo, "TrController")
        Me.dfTransaction.DataBindings.Add("Text", aInfo, "Transaction")

        ' fill company information
        Dim sCmp As String
        Dim strSQL As String
        Dim iReader As SqlDataReader

        Dim sqlConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        sCmp = ""
        Try
            sqlConn.Open()

            strSQL = "Select table41_01 from table41"
            Dim sqlComm As New SqlCommand(strSQL, sqlConn)
            iReader = sqlComm.ExecuteReader()

            ' Only the first column of the first row is used. An empty table leaves sCmp empty.
            If iReader.Read Then
                sCmp = iReader(0).ToString
            End If
            iReader.Close()

            ' An empty name hides the whole top margin rather than printing a blank header band.
            If sCmp = "" Then
                Me.TopMargin.Visible = False
            Else
                Me.TopMargin.Visible = True
                Me.lblHeaderCompanyName.Text = sCmp
            End If

        Catch ex As Exception
            ' Any failure while opening, querying or reading only hides the header, and the report
            ' still builds.
            Me.TopMargin.Visible = False
        Finally
            ' Runs on both success and failure, so the connection is closed either way.
            sqlConn.Close()

        End Try

        Dim sHeader As String = aLang
        ' Matching is exact and case-sensitive. Any other code keeps the captions set by
        ' InitializeComponent.
        Select Case sHeader
            Case "pt-BR"
                xrLabel1.Text = "Relatorio de Transacoes"

                Me.xrTableCell6.Text = "Data"
                Me.xrTableCell3.Text = "Horario"
                Me.xrTableCell1.Text = "Nome"
                Me.xrTableCell7.Text = "ID no Usuario"
                Me.xrTableCell2.Text = "Cartao Nr"
                Me.xrTableCell5.Text = "Controladora"
                Me.xrTableCell4.Text = "Transacao"

            Case "es-ES"
                xrLabel1.Text = "Reporte de Transacciones"

                Me.xrTableCell6.Text = "Fecha"
                Me.xrTableCell3.Text = "Tiempo"
                Me.xrTableCell1.Text = "Nombre"
                Me.xrTableCell7.Text = "ID de usuario"
                Me.xrTableCell2.Text = "Tarjeta Nro. "
                Me.xrTableCell5.Text = "Controlador"
                Me.xrTableCell4.Text = "Transacción"

            Case "zh-CN"

        End Select

    End Sub

End Class
