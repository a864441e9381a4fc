' Stand-in for DevExpress.XtraReports.UI controls (XRControl, XRLabel, XRTable, XRPictureBox...):
' the properties the report designers set, data bindings, summaries and the BeforePrint event.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Printing
Imports DevExpress.XtraPrinting

Namespace DevExpress.XtraReports.UI

    Public Class XRControlCollection(Of T As XRControl)
        Inherits Collection(Of T)
        Private ReadOnly owner As XRControl
        Public Sub New(ByVal owner As XRControl)
            Me.owner = owner
        End Sub
        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As T)
            item.Parent = owner
            MyBase.InsertItem(index, item)
        End Sub
        Public Sub AddRange(ByVal items As T())
            For Each i In items
                Add(i)
            Next
        End Sub
    End Class

    Public Class StyleUsing
        Public Property UseFont As Boolean = True
        Public Property UseForeColor As Boolean = True
        Public Property UseBackColor As Boolean = True
        Public Property UseBorders As Boolean = True
        Public Property UseBorderColor As Boolean = True
    End Class

    ''' <summary>A binding of a control property ("Text" or "Image") to a column of a data source.</summary>
    Public Class XRBinding
        Public Property PropertyName As String
        Public Property DataSource As Object
        Public Property DataMember As String
        Public Property FormatString As String
        Public Sub New(ByVal propertyName As String, ByVal dataSource As Object, ByVal dataMember As String, ByVal formatString As String)
            Me.PropertyName = propertyName : Me.DataSource = dataSource : Me.DataMember = dataMember : Me.FormatString = formatString
        End Sub
    End Class

    Public Class XRBindingCollection
        Inherits Collection(Of XRBinding)
        Public Overloads Function Add(ByVal propertyName As String, ByVal dataSource As Object, ByVal dataMember As String) As XRBinding
            Return Add(propertyName, dataSource, dataMember, Nothing)
        End Function
        Public Overloads Function Add(ByVal propertyName As String, ByVal dataSource As Object, ByVal dataMember As String, ByVal formatString As String) As XRBinding
            Dim b As New XRBinding(propertyName, dataSource, dataMember, formatString)
            Add(b)
            Return b
        End Function
    End Class

    Public Class XRControl
        Inherits Component

        Public Property Name As String
        Public Property Location As Point
        Public Property Size As Size
        Public Property Font As Font
        Public Property ForeColor As Color
        Public Property BackColor As Color
        Public Property BorderColor As Color
        ''' <summary>
        ''' Borders, BorderColor and Padding are never passed to the printed page here, whereas
        ''' DevExpress draws a control's borders and insets its content by the padding.
        ''' </summary>
        Public Property Borders As BorderSide
        Public Property Padding As PaddingInfo
        Public Overridable Property Text As String = ""
        Public Property TextAlignment As TextAlignment = TextAlignment.TopLeft
        ''' <summary>
        ''' Never read when printing, so a control keeps its full height even when its text is
        ''' empty; in DevExpress, CanShrink lets such a control shrink.
        ''' </summary>
        Public Property CanShrink As Boolean
        Public Property WordWrap As Boolean = True
        Public Property Multiline As Boolean
        Public Property Visible As Boolean = True
        Public ReadOnly Property ParentStyleUsing As New StyleUsing
        Public ReadOnly Property DataBindings As New XRBindingCollection
        Public ReadOnly Property Controls As XRControlCollection(Of XRControl)
        Public Property Parent As XRControl

        Public Event BeforePrint As PrintEventHandler

        Public Sub New()
            Controls = New XRControlCollection(Of XRControl)(Me)
        End Sub

        Public Property Height As Integer
            Get
                Return Size.Height
            End Get
            Set(ByVal value As Integer)
                Size = New Size(Size.Width, value)
            End Set
        End Property

        Friend Sub RaiseBeforePrint(ByVal e As PrintEventArgs)
            RaiseEvent BeforePrint(Me, e)
        End Sub

        ''' <summary>The controls printed inside this one (a table's rows, a row's cells, a panel's controls).</summary>
        Friend Overridable ReadOnly Property Children As IEnumerable(Of XRControl)
            Get
                Return Controls
            End Get
        End Property

        Friend Function EffectiveFont() As Font
            If Font IsNot Nothing Then Return Font
            If Parent IsNot Nothing Then Return Parent.EffectiveFont()
            Return Nothing
        End Function

        Friend Function EffectiveForeColor() As Color
            If Not ForeColor.IsEmpty Then Return ForeColor
            If Parent IsNot Nothing Then Return Parent.EffectiveForeColor()
            Return Color.Black
        End Function
    End Class

    ''' <summary>
    ''' Only Sum and Count exist here; DevExpress's SummaryFunc also offers Avg, Min, Max and
    ''' further functions.
    ''' </summary>
    Public Enum SummaryFunc
        Sum
        Count
    End Enum

    ''' <summary>
    ''' Lacks the Page value that DevExpress's SummaryRunning has for totals that restart on each
    ''' page.
    ''' </summary>
    Public Enum SummaryRunning
        None
        Group
        Report
    End Enum

    ''' <summary>A running Sum or Count of the values its control's binding reads, row after row.</summary>
    Public Class XRSummary
        Public Property Func As SummaryFunc = SummaryFunc.Sum
        Public Property Running As SummaryRunning = SummaryRunning.None
        Public Property FormatString As String
        Friend Total As Double
        Friend Count As Integer

        Friend Sub Reset()
            Total = 0 : Count = 0
        End Sub

        Friend Sub AddValue(ByVal v As Object)
            If v Is Nothing OrElse IsDBNull(v) Then Return
            Count += 1
            Dim d As Double
            If TypeOf v Is String Then
                If Double.TryParse(CStr(v), Globalization.NumberStyles.Any, Globalization.CultureInfo.CurrentCulture, d) Then Total += d
            ElseIf TypeOf v Is IConvertible AndAlso Not TypeOf v Is DateTime Then
                Try
                    Total += Convert.ToDouble(v)
                Catch ex As Exception
                End Try
            End If
        End Sub

        Public Function GetResult() As Object
            If Func = SummaryFunc.Count Then Return Count
            Return Total
        End Function

        Friend Function ResultText() As String
            Dim r = GetResult()
            If String.IsNullOrEmpty(FormatString) Then Return Convert.ToString(r)
            Return String.Format(FormatString, r)
        End Function
    End Class

    Public Class XRLabel
        Inherits XRControl
        Public Property Summary As New XRSummary
    End Class

    Public Class XRTableCell
        Inherits XRLabel
    End Class

    Public Class XRTableRow
        Inherits XRControl
        Public ReadOnly Property Cells As XRControlCollection(Of XRTableCell)
        Public Sub New()
            Cells = New XRControlCollection(Of XRTableCell)(Me)
        End Sub
        Friend Overrides ReadOnly Property Children As IEnumerable(Of XRControl)
            Get
                Return Cells
            End Get
        End Property
    End Class

    Public Class XRTable
        Inherits XRControl
        Implements ISupportInitialize
        Public ReadOnly Property Rows As XRControlCollection(Of XRTableRow)
        Public Sub New()
            Rows = New XRControlCollection(Of XRTableRow)(Me)
        End Sub
        Friend Overrides ReadOnly Property Children As IEnumerable(Of XRControl)
            Get
                Return Rows
            End Get
        End Property
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class XRPageInfo
        Inherits XRLabel
        Public Property PageInfo As PageInfo = PageInfo.None
    End Class

    Public Class XRLine
        Inherits XRControl
    End Class

    Public Class XRPanel
        Inherits XRControl
    End Class

    Public Class XRPictureBox
        Inherits XRControl
        Public Property Image As Image
        Public Property Sizing As ImageSizeMode = ImageSizeMode.Normal
    End Class

    ''' <summary>
    ''' Holds only a Name here; a DevExpress style also carries font, colors, borders and padding,
    ''' which the controls that use it take on.
    ''' </summary>
    Public Class XRControlStyle
        Public Property Name As String
    End Class

    Public Class XRControlStyleSheet
        Inherits Collection(Of XRControlStyle)
        Public Sub AddRange(ByVal styles As XRControlStyle())
            For Each s In styles
                Add(s)
            Next
        End Sub
    End Class

    ''' <summary>
    ''' Never drawn by CreateDocument here, whereas DevExpress prints the watermark on the report's
    ''' pages.
    ''' </summary>
    Public Class XRWatermark
        Public Property Image As Image
        Public Property ImageAlign As ContentAlignment
    End Class

End Namespace
