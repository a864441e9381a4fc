' Code-behind for a page that lets a permitted role view and edit three LCD message lines held in
' tblLCDMessage. Page_Load checks access, then fills the three text boxes from the table on first
' display only. BtnSave_Click checks whether a row exists, records an audit entry, then either
' updates the existing row or inserts the first one. The other buttons only redirect.
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Threading
Imports System.Configuration

Partial Public Class LCD
    Inherits System.Web.UI.Page


    ''' <summary>
    ''' Runs before the page's controls are built, so the session's language code applies to all
    ''' formatting and resource lookups on this request.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim ci As String
        ' A missing "DL" session value compares equal to "" under late binding, so it also falls
        ' back to en-US.
        If Not Session("DL") = "" Then
            ci = Session("DL").ToString
        Else
            ci = "en-US"
        End If
        UICulture = ci
        Culture = ci
        ' CreateSpecificCulture also accepts a neutral code such as "fr" and returns a specific
        ' culture, which number and date formatting needs.
        Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture(ci)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(ci)
        MyBase.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try

       
        Dim util As New Utility
        ' A missing Role session value throws here, and the Catch sends the user to the same
        ' access page as a failed check.
        If util.CheckAccess(Session("Role").ToString, "LCD", "Update") = False Then
            Response.Redirect("~/SystemAccessInfo.aspx")
        End If

        Catch ex As Exception
            Response.Redirect("~/SystemAccessInfo.aspx")
        End Try

        ' Loading only on the first request keeps a postback from overwriting the user's edits
        ' before BtnSave_Click reads them.
        If Not Me.Page.IsPostBack Then
            Dim conn1 As SqlConnection
            Dim cmd1 As SqlCommand
            Dim dr1 As SqlDataReader
            conn1 = (New SqlConnection(ConfigurationManager.AppSettings("ConnStr")))
            conn1.Open()
            cmd1 = New SqlCommand("Select * from tblLCDMessage", conn1)
            dr1 = cmd1.ExecuteReader()
            ' Only the first row is read; an empty table leaves all three boxes blank.
            If dr1.Read Then
                txtLCD1.Text = dr1("Message1").ToString
                txtLCD2.Text = dr1("Message2").ToString
                txtLCD3.Text = dr1("Message3").ToString
            End If
            dr1.Close()
            conn1.Close()


        End If
    End Sub

    Protected Sub ASPxButton1_Click(sender As Object, e As System.EventArgs) Handles ASPxButton1.Click
        Response.Redirect("~/main.aspx")
    End Sub

    Protected Sub BtnSave_Click(sender As Object, e As System.EventArgs) Handles BtnSave.Click
        Dim conn As SqlConnection
        Dim cmd As SqlCommand
        conn = (New SqlConnection(ConfigurationManager.AppSettings("ConnStr")))
        conn.Open()
        Dim sql As String
        Dim dr As SqlDataReader
        Dim rowExists As Boolean = False
        Dim cmdd As SqlCommand
        Dim conns As SqlConnection
        cmdd = New SqlCommand("Select * from tblLCDMessage", conn)
        dr = cmdd.ExecuteReader()
        ' A row already present sets rowExists to True, which leads to the UPDATE branch; an empty
        ' table leads to the INSERT.
        If dr.Read Then
            rowExists = True
        End If
        dr.Close()
        conn.Close()

        ' The UPDATE has no WHERE clause, so it rewrites every row in the table.
        If rowExists = True Then
            sql = "UPDATE tblLCDMessage set "
            sql = sql & "Message1 = @Message1,"
            sql = sql & "Message2 = @Message2,"
            sql = sql & "Message3 = @Message3"
            Dim audit As New Utility
            ' The audit entry is written before the save runs, and both branches log the same
            ' action text.
            audit.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "LCD", "LCD Message Display", "Update LCD Message")
            audit = Nothing
        Else
            sql = "INSERT INTO tblLCDMessage(Message1,Message2,Message3,ExpiredDate)"
            sql = sql & "VALUES (@Message1,"
            sql = sql & "@Message2,"
            sql = sql & "@Message3,"
            sql = sql & "@ExpiredDate)"

            Dim audit As New Utility
            audit.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "LCD", "LCD Message Display", "Update LCD Message")
            audit = Nothing
        End If

        conns = (New SqlConnection(ConfigurationManager.AppSettings("ConnStr")))
        conns.Open()


        cmdd = New SqlCommand(sql, conns)
        cmdd.Parameters.AddWithValue("@Message1", txtLCD1.Text)
        cmdd.Parameters.AddWithValue("@Message2", txtLCD2.Text)
        cmdd.Parameters.AddWithValue("@Message3", txtLCD3.Text)
        ' @ExpiredDate appears only in the INSERT text, so an update leaves that column as it was.
        cmdd.Parameters.AddWithValue("@ExpiredDate", Now)
        cmdd.ExecuteNonQuery()
        conns.Close()
        ' Shows the confirmation popup once ExecuteNonQuery has returned.
        Popup.ShowOnPageLoad = True
    End Sub

    Protected Sub ASPxButton3_Click(sender As Object, e As System.EventArgs) Handles ASPxButton3.Click
        Response.Redirect("~/main.aspx")
    End Sub

    Protected Sub ASPxButton2_Click(sender As Object, e As System.EventArgs) Handles ASPxButton2.Click
        Response.Redirect("~/Download/Download.aspx?DA=DLCD")
    End Sub
End Class
