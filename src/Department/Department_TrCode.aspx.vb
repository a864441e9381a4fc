' Lists every row of the TrCode table in a DevExpress grid, adds a numeric "Code2" column derived
' from each row's CODE, and offers an Excel export of the grid. On each load the page queries CODE
' and TRANSACTIONS into a DataSet, saves it in session and binds it to the grid. The grid then
' asks the display-text handler for each "Code2" cell; the handler maps the code to a hex string
' with ManageTransactionCode2 and parses it with HexToDec. ManageTransactionCode maps codes back
' the other way.
Imports DevExpress.Web.ASPxGridView
Imports DevExpress.Web.ASPxGridView.Export
Imports System.Configuration
Imports System.Data.SqlClient

Partial Public Class Department_TrCode
    Inherits System.Web.UI.Page

#Region "Page Handlers "

    ''' <summary>
    ''' There is no IsPostBack check, so the query runs and the grid rebinds on every request,
    ''' including the export click, which therefore exports freshly loaded rows.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The connection string comes from the appSettings key "ConnStr". The connection is never
        ' opened here because Fill opens a closed connection itself and closes it again
        ' afterwards.
        Dim conn As SqlClient.SqlConnection = New SqlConnection(
                      ConfigurationManager.AppSettings("ConnStr"))

        ' Only CODE and TRANSACTIONS are selected. The "Code2" text the grid shows is computed
        ' from CODE in the display-text handler, not read from the table.
        Dim da As New SqlClient.SqlDataAdapter(
                   "select CODE,TRANSACTIONS from TrCode", conn)

        Dim ds As New DataSet()
        da.Fill(ds, "Card")

        ' The session entry "ViewCard" is overwritten with a new DataSet on every load.
        Session("ViewCard") = ds
        ' No DataMember is set, so binding the DataSet uses its first table, which is the single
        ' "Card" table filled above.
        DataGrid.DataSource = ds
        DataGrid.DataBind()


    End Sub

    Protected Sub buttonExpXls_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buttonExpXls.Click
        ' The exporter writes an XLS workbook directly into the HTTP response and uses this string
        ' as the download's file name.
        ExpGrid.WriteXlsToResponse("FALCO Transaction Code")
    End Sub

    Protected Sub DataGrid_CustomColumnDisplayText(ByVal sender As Object, ByVal e As ASPxGridViewColumnDisplayTextEventArgs) Handles DataGrid.CustomColumnDisplayText
        ' This handler runs for every cell of every column. Cells outside "Code2" return at once
        ' and keep the grid's default text.
        If e.Column.FieldName <> "Code2" Then Return
        ' A code that is neither in the mapping nor valid hex, such as "C?", makes Convert.ToInt64
        ' throw. A null CODE fails on ToString. Either failure is swallowed, and the cell keeps
        ' its default display text.
        Try
            ' For example, "C+" maps to "2B", shown as 43; "D0" maps to "D0", shown as 208.
            e.DisplayText = HexToDec(ManageTransactionCode2(e.GetFieldValue("CODE").ToString))
        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "function "
    ''' <summary>
    ''' Maps a stored code to a hex string. Each "C" code has its own fixed value, while "D0".."DD",
    ''' "A4" and "A5" map to themselves.
    ''' </summary>
    Function ManageTransactionCode2(ByVal TrCode As String) As String
        Select Case TrCode
            Case "C!"
                Return "21"
            Case "C#"
                Return "23"
            Case "C$"
                Return "24"
            Case "C%"
                Return "25"
            Case "C+"
                Return "2B"
            Case "C-"
                Return "2D"
            Case "C)"
                Return "29"
            Case "C0"
                Return "30"
            Case "C1"
                Return "31"
            Case "C2"
                Return "32"
            Case "C3"
                Return "33"
            Case "C5"
                Return "35"
            Case "C6"
                Return "36"
            Case "C7"
                Return "37"
            Case "C8"
                Return "38"
            Case "C9"
                Return "39"
            Case "C="
                Return "3D"
            Case "C@"
                Return "40"
            Case "CA"
                Return "41"
            Case "CB"
                Return "42"
            Case "CC"
                Return "43"
            Case "CE"
                Return "45"
            Case "CF"
                Return "46"
            Case "CG"
                Return "47"
            Case "CH"
                Return "48"
            Case "C&"
                Return "49"
            Case "CJ"
                Return "4A"
            Case "CO"
                Return "4F"
            Case "C["
                Return "5B"
            Case "C]"
                Return "5D"
            Case "C^"
                Return "5E"
            Case "C("
                Return "5F"
            Case "CV"
                Return "56"
            Case "Cd"
                Return "64"
            Case "C4"
                Return "65"
            Case "CI"
                Return "69"
            Case "Ck"
                Return "6B"
            Case "Cl"
                Return "6C"
            Case "Cm"
                Return "6D"
            Case "Cn"
                Return "6E"
            Case "Cz"
                Return "7A"
            Case "Cp"
                Return "70"
            Case "Cq"
                Return "71"
            Case "Cr"
                Return "72"
            Case "Cs"
                Return "73"
            Case "Ct"
                Return "74"
            Case "Cx"
                Return "78"
            Case "Cy"
                Return "79"
            Case "D0"
                Return "D0"
            Case "D1"
                Return "D1"
            Case "D2"
                Return "D2"
            Case "D3"
                Return "D3"
            Case "D4"
                Return "D4"
            Case "D5"
                Return "D5"
            Case "D6"
                Return "D6"
            Case "D7"
                Return "D7"
            Case "D8"
                Return "D8"
            Case "D9"
                Return "D9"
            Case "DA"
                Return "DA"
            Case "DB"
                Return "DB"
            Case "DC"
                Return "DC"
            Case "DD"
                Return "DD"
            Case "A4"
                Return "A4"
            Case "A5"
                Return "A5"
            ' Unlisted input is returned unchanged. A code already in hex form, such as "B7",
            ' still displays as 183, and a non-hex one fails later in HexToDec.
            Case Else
                Return TrCode
        End Select
    End Function
    ''' <summary>
    ''' Parses the text as base 16, so "D0" gives 13×16+0 = 208 and "2B" gives 2×16+11 = 43. Long
    ''' holds any two-digit result with room to spare.
    ''' </summary>
    Function HexToDec(ByVal value As String) As Long
        Return Convert.ToInt64(value, 16)
    End Function

    ''' <summary>
    ''' Reverse lookup of ManageTransactionCode2. The "C" codes are keyed by their hex text, but the
    ''' D-series is keyed by the decimal numbers that HexToDec produces for them.
    ''' </summary>
    Function ManageTransactionCode(ByVal TrCode As String) As String
        Select Case TrCode
            Case "21"
                Return "C!"
            Case "23"
                Return "C#"
            Case "24"
                Return "C$"
            Case "25"
                Return "C%"
            Case "2B"
                Return "C+"
            Case "2D"
                Return "C-"
            Case "29"
                Return "C)"
            Case "30"
                Return "C0"
            Case "31"
                Return "C1"
            Case "32"
                Return "C2"
            Case "33"
                Return "C3"
            Case "35"
                Return "C5"
            Case "36"
                Return "C6"
            Case "37"
                Return "C7"
            Case "38"
                Return "C8"
            Case "39"
                Return "C9"
            Case "3D"
                Return "C="
            Case "40"
                Return "C@"
            Case "41"
                Return "CA"
            Case "42"
                Return "CB"
            Case "43"
                Return "CC"
            Case "45"
                Return "CE"
            Case "46"
                Return "CF"
            Case "47"
                Return "CG"
            Case "48"
                Return "CH"
            Case "49"
                Return "C&"
            Case "4A"
                Return "CJ"
            Case "4F"
                Return "CO"
            Case "5B"
                Return "C["
            Case "5D"
                Return "C]"
            Case "5E"
                Return "C^"
            Case "5F"
                Return "C("
            Case "56"
                Return "CV"
            Case "64"
                Return "Cd"
            Case "65"
                Return "C4"
            Case "69"
                Return "CI"
            Case "6B"
                Return "Ck"
            Case "6C"
                Return "Cl"
            Case "6D"
                Return "Cm"
            Case "6E"
                Return "Cn"
            Case "7A"
                Return "Cz"
            Case "70"
                Return "Cp"
            Case "71"
                Return "Cq"
            Case "72"
                Return "Cr"
            Case "73"
                Return "Cs"
            Case "74"
                Return "Ct"
            Case "78"
                Return "Cx"
            Case "79"
                Return "Cy"
            ' "208" through "221" are the decimal values of "D0" through "DD". For example, "218"
            ' returns "DA" because 13×16+10 = 218.
            Case "208"
                Return "D0"
            Case "209"
                Return "D1"
            Case "210"
                Return "D2"
            Case "211"
                Return "D3"
            Case "212"
                Return "D4"
            Case "213"
                Return "D5"
            Case "214"
                Return "D6"
            Case "215"
                Return "D7"
            Case "216"
                Return "D8"
            Case "217"
                Return "D9"
            Case "218"
                Return "DA"
            Case "219"
                Return "DB"
            Case "220"
                Return "DC"
            Case "221"
                Return "DD"
            ' "A4" and "A5" stay keyed by their hex text, so the decimal 164 and 165 shown in the
            ' grid fall through to the Else branch.
            Case "A4"
                Return "A4"
            Case "A5"
                Return "A5"
            ' Any other input, including numbers not listed above, comes back unchanged.
            Case Else
                Return TrCode
        End Select
    End Function
#End Region

End Class
