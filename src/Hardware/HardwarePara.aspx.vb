' Code-behind for a page that shows a fixed set of hardware parameters for a numbered mode. It
' applies the session's language on each request, fills sixteen text boxes with that mode's preset
' values, and lets the user either return to the main page or send the selected mode on to the
' download page. On every request, including postbacks, Page_Load first writes the mode 1 presets
' and checks the "ReaderBitConfiguration" Update right. A mode-change postback then runs
' DropDownList1_SelectedIndexChanged after Load, so the selected mode's values replace those
' defaults before the page renders.
Partial Public Class HardwarePara
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Runs before controls are built, so the page culture and the thread culture match for
    ''' resources and formatting. An empty "DL" session value falls back to en-US.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim AvailableLanguage As String
        If Not Session("DL") = "" Then
            AvailableLanguage = Session("DL").ToString()
        Else
            AvailableLanguage = "en-US"
        End If
        Me.UICulture = AvailableLanguage
        Me.Culture = AvailableLanguage
        ' CreateSpecificCulture turns a neutral name such as "fr" into a specific culture for
        ' number and date formatting. The UI culture takes the name as given.
        System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(AvailableLanguage)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(AvailableLanguage)
        MyBase.InitializeCulture()
    End Sub

    Protected Sub DropDownList1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Clears all sixteen boxes first, so any field a mode does not set shows "0" and not a
        ' value left from an earlier mode.
        txt1.Text = "0"
        txt2.Text = "0"
        txt3.Text = "0"
        txt4.Text = "0"
        txt5.Text = "0"
        txt6.Text = "0"
        txt7.Text = "0"
        txt8.Text = "0"
        txt9.Text = "0"
        txt10.Text = "0"
        txt11.Text = "0"
        txt12.Text = "0"
        txt13.Text = "0"
        txt14.Text = "0"
        txt15.Text = "0"
        txt16.Text = "0"
        ' Matches on the item's displayed text, not its value. Text other than "1" to "8" leaves
        ' every box at "0".
        Dim ModeNo As String = cboMode.SelectedItem.Text

        Select Case (ModeNo)
            Case "1"
                txt5.Text = "1"
                txt6.Text = "26"
                txt7.Text = "12"
                txt8.Text = "12"
                txt9.Text = "16"
                txt13.Text = "6"
                txt14.Text = "4"
            ' Same as mode 1 except txt9, which is 24 instead of 16. The modes differ only in txt6
            ' to txt9, while txt5, txt13 and txt14 stay 1, 6 and 4.
            Case "2"
                txt5.Text = "1"
                txt6.Text = "26"
                txt7.Text = "12"
                txt8.Text = "12"
                txt9.Text = "24"
                txt13.Text = "6"
                txt14.Text = "4"
            Case "3"
                txt5.Text = "1"
                txt6.Text = "34"
                txt7.Text = "16"
                txt8.Text = "16"
                txt9.Text = "32"
                txt13.Text = "6"
                txt14.Text = "4"
            Case "4"
                txt5.Text = "1"
                txt6.Text = "34"
                txt7.Text = "16"
                txt8.Text = "16"
                txt9.Text = "24"
                txt13.Text = "6"
                txt14.Text = "4"
            Case "5"
                txt5.Text = "1"
                txt6.Text = "42"
                txt7.Text = "20"
                txt8.Text = "20"
                txt9.Text = "24"
                txt13.Text = "6"
                txt14.Text = "4"
            Case "6"
                txt5.Text = "1"
                txt6.Text = "34"
                txt7.Text = "16"
                txt8.Text = "16"
                txt9.Text = "16"
                txt13.Text = "6"
                txt14.Text = "4"
            Case "7"
                txt5.Text = "1"
                txt6.Text = "32"
                txt7.Text = "20"
                txt8.Text = "20"
                txt9.Text = "16"
                txt13.Text = "6"
                txt14.Text = "4"
            Case "8"
                txt5.Text = "1"
                txt6.Text = "34"
                txt7.Text = "20"
                txt8.Text = "20"
                txt9.Text = "32"
                txt13.Text = "6"
                txt14.Text = "4"
        End Select
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        txt1.Text = "0"
        txt2.Text = "0"
        txt3.Text = "0"
        txt4.Text = "0"
        txt5.Text = "0"
        txt6.Text = "0"
        txt7.Text = "0"
        txt8.Text = "0"
        txt9.Text = "0"
        txt10.Text = "0"
        txt11.Text = "0"
        txt12.Text = "0"
        txt13.Text = "0"
        txt14.Text = "0"
        txt15.Text = "0"
        txt16.Text = "0"
        ' These are the mode 1 presets, matching Case "1", so a first load looks as if mode 1 were
        ' chosen.
        txt5.Text = "1"
        txt6.Text = "26"
        txt7.Text = "12"
        txt8.Text = "12"
        txt9.Text = "16"
        txt13.Text = "6"
        txt14.Text = "4"
        Dim hasAccess As Boolean = False
        Try
            Dim objUtility As New Utility()
            ' Access needs a Role in session and CheckAccess returning True. Any exception during
            ' the check counts as no access.
            If Session("Role") IsNot Nothing AndAlso objUtility.CheckAccess(Session("Role").ToString(), "ReaderBitConfiguration", "Update") <> False Then
                hasAccess = True
            End If
        Catch ex As Exception
            hasAccess = False
        End Try
        If Not hasAccess Then
            ' Runs after the text boxes are filled, but the redirect ends the response, so a user
            ' without access never receives them.
            Response.Redirect("~/SystemAccessInfo.aspx")
        End If
    End Sub

    Protected Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Response.Redirect("~/Main.aspx")
    End Sub

    Protected Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' For a DropDownList, Text returns the selected item's value. The Select in the change
        ' handler reads the item's text instead.
        Session("HardwareParameterMode") = cboMode.Text
        Response.Redirect("~/Download/Download.aspx?DA=DHP")
    End Sub

End Class
