' Stands in for the text editors of DevExpress.Web.ASPxEditors: ASPxTextBox, ASPxButtonEdit,
' ASPxDateEdit and ASPxSpinEdit. Each renders an input named by its UniqueID; the posted text
' becomes its value (a date for ASPxDateEdit, a decimal for ASPxSpinEdit).
Imports System.Globalization
Imports DevExpress.Web.ASPxClasses

Namespace DevExpress.Web.ASPxEditors

    Public MustInherit Class ASPxTextBoxBase
        Inherits ASPxTextEdit
    End Class

    Public Class ASPxTextBox
        Inherits ASPxTextBoxBase

        Public Property Password As Boolean
            Get
                Return CBool(If(ViewState("Password"), False))
            End Get
            Set(value As Boolean)
                ViewState("Password") = value
            End Set
        End Property

        Protected Overrides ReadOnly Property InputType As String
            Get
                Return If(Password, "password", "text")
            End Get
        End Property
    End Class

    ''' <summary>A text box with buttons; a click on a button runs the client ButtonClick handler.</summary>
    Public Class ASPxButtonEdit
        Inherits ASPxTextBoxBase

        Private ReadOnly _buttons As New EditButtonCollection()

        <PersistenceMode(PersistenceMode.InnerProperty), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Buttons As EditButtonCollection
            Get
                Return _buttons
            End Get
        End Property

        Public Overrides Sub RenderControl(writer As HtmlTextWriter)
            If Not Visible Then Return
            writer.Write("<span class=""dxbe"">")
            MyBase.RenderControl(writer)
            For i As Integer = 0 To _buttons.Count - 1
                Dim b As EditButton = _buttons(i)
                If Not b.Visible Then Continue For
                Dim h As String = ClientSideEvents.ButtonClick
                Dim onclick As String = ""
                If h <> "" Then onclick = "window[" & JsString(ClientObjectName) & "].raise(" & JsString(h) & ",{buttonIndex:" & i & "},false);"
                writer.Write("<button type=""button""" & If(Not IsEnabled OrElse Not b.Enabled, " disabled=""disabled""", "") &
                             " onclick=""" & HttpUtility.HtmlAttributeEncode(onclick & "return false;") & """>" &
                             HttpUtility.HtmlEncode(If(b.Text = "", "...", b.Text)) & "</button>")
            Next
            writer.Write("</span>")
        End Sub
    End Class

    Public Enum EditFormat
    [Date]
        DateTime
        Time
        Custom
    End Enum

    ''' <summary>A date editor: its Value is a DateTime (or Nothing when empty).</summary>
    Public Class ASPxDateEdit
        Inherits ASPxTextEdit

        Public Property EditFormat As EditFormat
            Get
                Return CType(If(ViewState("EditFormat"), EditFormat.Date), EditFormat)
            End Get
            Set(value As EditFormat)
                ViewState("EditFormat") = value
            End Set
        End Property

        Public Property EditFormatString As String
            Get
                Return CStr(If(ViewState("EditFormatString"), ""))
            End Get
            Set(value As String)
                ViewState("EditFormatString") = value
            End Set
        End Property

        Private ReadOnly Property FormatString As String
            Get
                Select Case EditFormat
                    Case EditFormat.Custom
                        If EditFormatString <> "" Then Return EditFormatString
                        Return "d"
                    Case EditFormat.DateTime : Return "G"
                    Case EditFormat.Time : Return "t"
                    Case Else : Return "d"
                End Select
            End Get
        End Property

        Public Overrides Property Value As Object
            Get
                Return ViewState("Value")
            End Get
            Set(value As Object)
                If value Is Nothing OrElse TypeOf value Is DBNull OrElse (TypeOf value Is String AndAlso CStr(value).Trim() = "") Then
                    ViewState("Value") = Nothing
                ElseIf TypeOf value Is DateTime Then
                    ViewState("Value") = value
                Else
                    ViewState("Value") = ParseDate(Convert.ToString(value))
                End If
            End Set
        End Property

        Public Property [Date] As DateTime
            Get
                Dim v As Object = Value
                If v Is Nothing Then Return DateTime.MinValue
                Return CDate(v)
            End Get
            Set(value As DateTime)
                If value = DateTime.MinValue Then Me.Value = Nothing Else Me.Value = value
            End Set
        End Property

        ''' <summary>
        ''' The date renders and posts as plain text through an ordinary input in this stub, with no
        ''' calendar drop-down such as DevExpress shows.
        ''' </summary>
        Public Overrides Property Text As String
            Get
                Dim v As Object = Value
                If v Is Nothing Then Return ""
                Return CDate(v).ToString(FormatString, CultureInfo.CurrentCulture)
            End Get
            Set(value As String)
                Me.Value = value
            End Set
        End Property

        Private Function ParseDate(s As String) As Object
            s = s.Trim()
            If s = "" Then Return Nothing
            Dim d As DateTime
            If DateTime.TryParseExact(s, FormatString, CultureInfo.CurrentCulture, DateTimeStyles.AllowWhiteSpaces, d) Then Return d
            If DateTime.TryParse(s, CultureInfo.CurrentCulture, DateTimeStyles.AllowWhiteSpaces, d) Then Return d
            Dim formats() As String = {"yyyy/MM/dd", "yyyy-MM-dd", "yyyy/MM/dd HH:mm:ss", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-ddTHH:mm", "yyyyMMdd"}
            If DateTime.TryParseExact(s, formats, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, d) Then Return d
            If DateTime.TryParse(s, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, d) Then Return d
            Return Nothing
        End Function
    End Class

    Public Enum SpinEditNumberType
        [Float]
        [Integer]
    End Enum

    ''' <summary>A number editor: its Value is a Decimal (or Nothing when empty).</summary>
    Public Class ASPxSpinEdit
        Inherits ASPxTextEdit

        Public Property NumberType As SpinEditNumberType
            Get
                Return CType(If(ViewState("NumberType"), SpinEditNumberType.Float), SpinEditNumberType)
            End Get
            Set(value As SpinEditNumberType)
                ViewState("NumberType") = value
            End Set
        End Property

        Public Property MinValue As Decimal
            Get
                Return CDec(If(ViewState("MinValue"), 0D))
            End Get
            Set(value As Decimal)
                ViewState("MinValue") = value
            End Set
        End Property

        Public Property MaxValue As Decimal
            Get
                Return CDec(If(ViewState("MaxValue"), 0D))
            End Get
            Set(value As Decimal)
                ViewState("MaxValue") = value
            End Set
        End Property

        ''' <summary>
        ''' Increment is never read because no spin buttons are rendered in this stub, unlike
        ''' DevExpress, whose spin buttons step the number by this amount.
        ''' </summary>
        Public Property Increment As Decimal = 1D

        Public Overrides Property Value As Object
            Get
                Return ViewState("Value")
            End Get
            Set(value As Object)
                ViewState("Value") = ToNumber(value)
            End Set
        End Property

        Public Property Number As Decimal
            Get
                Dim v As Object = Value
                If v Is Nothing Then Return 0D
                Return CDec(v)
            End Get
            Set(value As Decimal)
                Me.Value = value
            End Set
        End Property

        Public Overrides Property Text As String
            Get
                Dim v As Object = Value
                If v Is Nothing Then Return ""
                If DisplayFormatString <> "" Then Return String.Format(CultureInfo.CurrentCulture, If(DisplayFormatString.Contains("{"), DisplayFormatString, "{0:" & DisplayFormatString & "}"), v)
                Return CDec(v).ToString(CultureInfo.CurrentCulture)
            End Get
            Set(value As String)
                Me.Value = value
            End Set
        End Property

        Private Function ToNumber(v As Object) As Object
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return Nothing
            Dim d As Decimal
            If TypeOf v Is String Then
                Dim s As String = CStr(v).Trim()
                If s = "" Then Return Nothing
                If Not Decimal.TryParse(s, NumberStyles.Number, CultureInfo.CurrentCulture, d) AndAlso
                   Not Decimal.TryParse(s, NumberStyles.Number, CultureInfo.InvariantCulture, d) Then Return Nothing
            Else
                d = Convert.ToDecimal(v, CultureInfo.CurrentCulture)
            End If
            If NumberType = SpinEditNumberType.Integer Then d = Decimal.Round(d, 0)
            If MinValue <> 0D OrElse MaxValue <> 0D Then
                If d < MinValue Then d = MinValue
                If d > MaxValue Then d = MaxValue
            End If
            Return d
        End Function
    End Class
End Namespace
