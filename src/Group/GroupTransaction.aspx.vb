' Lets a user choose controllers and transaction event types in two checkbox lists, store those
' choices as flags in the database, and open a live transaction view filtered by them. The display
' language in Session("DL") sets the page culture and also picks which table supplies the event
' names and flags. On the first request the lists are filled from the database, and later
' postbacks keep them through view state, so the Edit and View handlers read the user's current
' checks. Edit writes each item's checked state back row by row. View turns the checks into a SQL
' WHERE clause, stores it in session and opens a popup window.
Imports System
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports DevExpress.Web
Imports System.Configuration
Imports System.Web.UI.Page

Partial Public Class GroupTransaction
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Runs before controls are built, so the chosen language applies to resource lookups and
    ''' formatting on this request; a missing or empty Session("DL") falls back to en-US.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim Lang As String
        If Not Session("DL") = "" Then
            Lang = Session("DL").ToString()
        Else
            Lang = "en-US"
        End If

        Me.UICulture = Lang
        Me.Culture = Lang
        ' Formatting needs a specific culture, so CreateSpecificCulture is used here, while the UI
        ' culture accepts the name as given.
        Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(Lang)
        Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(Lang)
        MyBase.InitializeCulture()
    End Sub

    ''' <summary>
    ''' The Edit right is needed even just to open the page; a missing Role in session throws on
    ''' ToString and is caught, which gives the same redirect as a denied check.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Dim su As New Utility
            If su.CheckAccess(Session("Role").ToString, "GroupTransactionEvent", "Edit") = False Then
                Response.Redirect("~/SystemAccessInfo.aspx")
            End If
        Catch ex As Exception
            Response.Redirect("~/SystemAccessInfo.aspx")
        End Try

        ' Filling only on the first request matters: reloading on postback would replace the
        ' user's checks with the stored flags before the click handlers read them.
        If Not Page.IsPostBack Then
            LoadInfo()
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds both lists from scratch; an item starts checked only when its flag column reads
    ''' exactly 1, so NULL or any other value shows unchecked.
    ''' </summary>
    Protected Sub LoadInfo()
        ChkBoxEvent.Items.Clear()
        chkboxController.Items.Clear()
        Dim SqlCon As SqlConnection = Nothing
        Try
            Dim SqlStr As String
            Dim SqlCmd1 As SqlCommand
            Dim SqlCmd2 As SqlCommand
            Dim SqlCmd3 As SqlCommand
            Dim SqlCmd4 As SqlCommand
            Dim SqlCmd5 As SqlCommand
            Dim SDR As SqlDataReader
            SqlCon = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            SqlCon.Open()

            SqlCmd1 = New SqlCommand("Select TagName,Controller_11 from Controller Order By TagName", SqlCon)
            SDR = SqlCmd1.ExecuteReader
            While SDR.Read
                Dim LItem As New ListItem
                If SDR("Controller_11").ToString = "1" Then
                    LItem.Selected = True
                Else
                    LItem.Selected = False
                End If
                LItem.Text = SDR("TagName").ToString
                ' Text and value are both the tag name, which BtnEdit and btnView rely on when
                ' they match rows by item text.
                LItem.Value = SDR("TagName").ToString
                chkboxController.Items.Add(LItem)
            End While
            SDR.Close()
            SqlStr = ""
            ' A null language falls back to en-US; any value outside the four cases leaves the
            ' event list empty.
            Select Case If(Session("DL"), "en-US").ToString
                Case "en-US"
                    SqlStr = "Select TRANSACTIONS,TrCode_01,Code from TrCode Order By TRANSACTIONS"
                    SqlCmd2 = New SqlCommand(SqlStr, SqlCon)
                    SDR = SqlCmd2.ExecuteReader
                    While SDR.Read
                        Dim LItem As New ListItem
                        If SDR("TrCode_01").ToString = "1" Then
                            LItem.Selected = True
                        Else
                            LItem.Selected = False
                        End If
                        LItem.Text = SDR("TRANSACTIONS").ToString
                        ' Value holds the code that btnView filters TrCode on, while Text holds
                        ' the name that BtnEdit matches on.
                        LItem.Value = SDR("Code").ToString
                        ChkBoxEvent.Items.Add(LItem)
                    End While
                    SDR.Close()

                Case "zh-CN"
                    ' The other language tables share one layout: column 01 is the code, 02 the
                    ' displayed name and 03 the checked flag.
                    SqlStr = "Select Table04_01,Table04_02,Table04_03 from Table04 Order By Table04_02"
                    SqlCmd3 = New SqlCommand(SqlStr, SqlCon)
                    SDR = SqlCmd3.ExecuteReader
                    While SDR.Read
                        Dim LItem As New ListItem
                        If SDR("Table04_03").ToString = "1" Then
                            LItem.Selected = True
                        Else
                            LItem.Selected = False
                        End If
                        LItem.Text = SDR("Table04_02").ToString
                        LItem.Value = SDR("Table04_01").ToString
                        ChkBoxEvent.Items.Add(LItem)
                    End While
                    SDR.Close()

                Case "pt-BR"
                    SqlStr = "Select Table05_01,Table05_02,Table05_03 from Table05 Order By Table05_02"
                    SqlCmd4 = New SqlCommand(SqlStr, SqlCon)
                    SDR = SqlCmd4.ExecuteReader
                    While SDR.Read
                        Dim LItem As New ListItem
                        If SDR("Table05_03").ToString = "1" Then
                            LItem.Selected = True
                        Else
                            LItem.Selected = False
                        End If
                        LItem.Text = SDR("Table05_02").ToString
                        LItem.Value = SDR("Table05_01").ToString
                        ChkBoxEvent.Items.Add(LItem)
                    End While
                    SDR.Close()

                Case "es-ES"
                    SqlStr = "Select Table02_01,Table02_02,Table02_03 from Table02 Order By Table02_02"
                    SqlCmd5 = New SqlCommand(SqlStr, SqlCon)
                    SDR = SqlCmd5.ExecuteReader
                    While SDR.Read
                        Dim LItem As New ListItem
                        If SDR("Table02_03").ToString = "1" Then
                            LItem.Selected = True
                        Else
                            LItem.Selected = False
                        End If
                        LItem.Text = SDR("Table02_02").ToString
                        LItem.Value = SDR("Table02_01").ToString
                        ChkBoxEvent.Items.Add(LItem)
                    End While
                    SDR.Close()
            End Select

            SqlCon.Close()
        Catch ex As Exception

        Finally
            ' Errors from any query are swallowed, so the lists keep whatever items were added
            ' before the failure; the connection is closed here either way.
            If SqlCon IsNot Nothing Then
                SqlCon.Close()
            End If
        End Try
    End Sub
    Protected Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Response.Redirect("~/main.aspx")
    End Sub

    ''' <summary>
    ''' Writes every item's checked state back with one UPDATE per item and no transaction, so an
    ''' exception partway leaves earlier rows already changed and skips the rest.
    ''' </summary>
    Protected Sub BtnEdit_Click(sender As Object, e As EventArgs) Handles BtnEdit.Click
        Dim SqlCon As SqlConnection
        SqlCon = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        SqlCon.Open()
        Try
        Dim SqlStr, TValue, CName As String
        Dim SqlCmd1 As SqlCommand
        Dim SqlCmd2 As SqlCommand
        For i As Integer = 0 To chkboxController.Items.Count - 1
            ' ListItem.ToString returns the item text, so rows are matched by tag name or by
            ' displayed event name rather than by code.
            CName = chkboxController.Items(i).ToString
            If chkboxController.Items(i).Selected = True Then
                TValue = "1"
            Else
                ' LoadInfo only treats 1 as checked, so the text NULL written here reads back as
                ' unchecked.
                TValue = "NULL"
            End If
            SqlStr = "UPDATE Controller set "
            SqlStr = SqlStr & "Controller_11 = @TValue Where TagName=@CName"
            SqlCmd1 = New SqlCommand(SqlStr, SqlCon)
            SqlCmd1.Parameters.AddWithValue("@TValue", TValue)
            SqlCmd1.Parameters.AddWithValue("@CName", CName)
            SqlCmd1.ExecuteNonQuery()
        Next
        For i As Integer = 0 To ChkBoxEvent.Items.Count - 1
            CName = ChkBoxEvent.Items(i).ToString
            If ChkBoxEvent.Items(i).Selected = True Then
                TValue = "1"
            Else
                TValue = "NULL"
            End If
            ' This must pick the same table LoadInfo used for this language, otherwise the names
            ' would not match any row.
            Select Case If(Session("DL"), "en-US").ToString
                Case "en-US"
                    SqlStr = "UPDATE TrCode set "
                    SqlStr = SqlStr & "TrCode_01 = @TValue Where TRANSACTIONS=@CName"
                Case "zh-CN"
                    SqlStr = "UPDATE Table04 set "
                    SqlStr = SqlStr & "Table04_03 = @TValue Where Table04_02=@CName"
                Case "pt-BR"
                    SqlStr = "UPDATE Table05 set "
                    SqlStr = SqlStr & "Table05_03 = @TValue Where Table05_02=@CName"
                Case "es-ES"
                    SqlStr = "UPDATE Table02 set "
                    SqlStr = SqlStr & "Table02_03 = @TValue Where Table02_02=@CName"
            End Select

            SqlCmd2 = New SqlCommand(SqlStr, SqlCon)
            SqlCmd2.Parameters.AddWithValue("@TValue", TValue)
            SqlCmd2.Parameters.AddWithValue("@CName", CName)
            SqlCmd2.ExecuteNonQuery()
        Next
        Finally
            SqlCon.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Viewing needs only the View right, and it is checked again on each click.
    ''' </summary>
    Protected Sub btnView_Click(sender As Object, e As EventArgs) Handles btnView.Click
        Try
            'Utility
            Dim su As New Utility
            If su.CheckAccess(Session("Role").ToString, "GroupTransactionEvent", "View") = False Then
                Response.Redirect("~/SystemAccessInfo.aspx")
            End If
        Catch ex As Exception
            Response.Redirect("~/SystemAccessInfo.aspx")
        End Try

        Dim SqlStrCom As String = ""
        Try
            ' pt-BR and zh-CN join their table on TrCode to show the translated name as
            ' [Transaction]. Other languages use the column stored in tblTransaction, and the
            ' catch falls back to that form if reading the session fails. TrDate <> '' drops rows
            ' with empty or NULL dates.
            If Session("DL") = "pt-BR" Then
                SqlStrCom = "SELECT TOP 20 ID, TrDate, TrTime,TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, Table05.Table05_02 AS [Transaction], TrCode, TrController, TrName, IsAlarm, IsAcknowledged, Type, TrCamTag, TransacReason,TrCurrentPtr, TrFilename, TrPlateNo FROM tblTransaction INNER JOIN Table05 ON tblTransaction.TrCode = Table05.Table05_01 Where TrDate <> '' "
            ElseIf Session("DL") = "zh-CN" Then
                SqlStrCom = "SELECT TOP 20 ID, TrDate, TrTime,TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, Table04.Table04_02 AS [Transaction], TrCode, TrController, TrName, IsAlarm, IsAcknowledged, Type, TrCamTag, TransacReason,TrCurrentPtr, TrFilename, TrPlateNo FROM tblTransaction INNER JOIN Table04 ON tblTransaction.TrCode = Table04.Table04_01 Where TrDate <> '' "
            Else
                SqlStrCom = "SELECT TOP 20 ID, TrDate, TrTime,TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, [Transaction], TrCode, TrController, TrName, IsAlarm, IsAcknowledged, Type, TrCamTag, TransacReason,TrCurrentPtr, TrFilename, TrPlateNo FROM tblTransaction Where TrDate <> '' "
            End If
        Catch ex As Exception
            SqlStrCom = "SELECT TOP 20 ID, TrDate, TrTime,TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, [Transaction], TrCode, TrController, TrName, IsAlarm, IsAcknowledged, Type, TrCamTag, TransacReason,TrCurrentPtr, TrFilename, TrPlateNo FROM tblTransaction Where TrDate <> '' "
        End Try


        Dim SqlStr, SqlStrController, SqlStrEvent, tController, tEvent As String
        Dim iCon, iE As Integer
        iCon = 0
        SqlStrController = ""
        SqlStrEvent = ""

        ' Builds an OR group over the checked controllers, doubling single quotes so a quote in a
        ' name stays inside the literal. With A and B checked the result is " AND
        ' (TrController='A' OR TrController='B')"; with nothing checked, no controller filter is
        ' added.
        For i As Integer = 0 To chkboxController.Items.Count - 1
            If chkboxController.Items(i).Selected = True Then
                tController = chkboxController.Items(i).ToString.Replace("'", "''")
                If iCon = 0 Then
                    SqlStrController = SqlStrController & "TrController='" & tController & "'"
                Else
                    SqlStrController = SqlStrController & " OR TrController='" & tController & "'"
                End If
                iCon = iCon + 1
            End If
        Next
        If iCon > 0 Then
            SqlStrController = " AND (" & SqlStrController & ")"
        End If

        tEvent = ""
        SqlStrEvent = ""
        iE = 0
        For i As Integer = 0 To ChkBoxEvent.Items.Count - 1
            If ChkBoxEvent.Items(i).Selected = True Then
                ' Filters on the item value, which is the event code, not on the displayed name.
                tEvent = ChkBoxEvent.Items(i).Value.ToString.Replace("'", "''")
                If iE = 0 Then
                    SqlStrEvent = SqlStrEvent & "TrCode='" & tEvent & "'"
                Else
                    SqlStrEvent = SqlStrEvent & " OR TrCode='" & tEvent & "'"
                End If
                iE = iE + 1
            End If
        Next
        If iE > 0 Then
            SqlStrEvent = " AND (" & SqlStrEvent & ")"
        End If

        ' ORDER BY ID DESC with TOP 20 keeps the 20 highest IDs that pass the filters.
        SqlStr = SqlStrCom & SqlStrController & SqlStrEvent & " ORDER BY ID DESC"
        Session("TGSQL") = SqlStr
        ' The second query keeps the same filters but returns only the newest matching row.
        Session("TGSQL2") = SqlStr.Replace("TOP 20", "TOP 1")

        ' Writes the script straight into the response ahead of the page markup, so the browser
        ' opens TransactionLive.aspx in an 800-pixel-wide window once it loads; both queries are
        ' left in session for later requests.
        Response.Write("<script>")
        Response.Write("window.open('TransactionLive.aspx',null,'width=800,toolbar=no,menubar=no,location=no')")
        Response.Write("</script>")
    End Sub
End Class
