' Stands in for the columns and settings of DevExpress.Web.ASPxGridView.ASPxGridView: data
' columns (text, date, combo box, check), the command column
' (select check box, edit buttons) and the Settings*, SettingsPager and SettingsText objects.
Imports System.Collections.ObjectModel
Imports System.Globalization
Imports DevExpress.Web.ASPxEditors

Namespace DevExpress.Web.ASPxGridView

    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public MustInherit Class SettingsBase
        Public Overrides Function ToString() As String
            Return ""
        End Function
    End Class

    Public Class EditPropertiesBase
        Inherits SettingsBase
        Public Property DisplayFormatString As String = ""
        Public Property Width As Unit = Unit.Empty
        Public Property Style As New Style()
        Public Property ClientInstanceName As String = ""

        ''' <summary>The text of a value under DisplayFormatString ("{0:d}" or "d").</summary>
        Friend Overridable Function Format(value As Object) As String
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return ""
            If DisplayFormatString <> "" Then
                Try
                    If DisplayFormatString.Contains("{") Then Return String.Format(CultureInfo.CurrentCulture, DisplayFormatString, value)
                    If TypeOf value Is IFormattable Then Return DirectCast(value, IFormattable).ToString(DisplayFormatString, CultureInfo.CurrentCulture)
                Catch ex As FormatException
                End Try
            End If
            Return Convert.ToString(value, CultureInfo.CurrentCulture)
        End Function
    End Class

    Public Class DateEditProperties
        Inherits EditPropertiesBase
        Public Property EditFormat As EditFormat = EditFormat.Date
        Public Property EditFormatString As String = ""
    End Class

    Public Class ComboBoxProperties
        Inherits EditPropertiesBase
        Private ReadOnly _items As New ListEditItemCollection()
        <PersistenceMode(PersistenceMode.InnerProperty), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Items As ListEditItemCollection
            Get
                Return _items
            End Get
        End Property
        Public Property DropDownStyle As DropDownStyle = DropDownStyle.DropDownList
        Friend Overrides Function Format(value As Object) As String
            Dim it As ListEditItem = _items.FindByValue(value)
            If it IsNot Nothing Then Return it.Text
            Return MyBase.Format(value)
        End Function
    End Class

    ''' <summary>A column of the grid.</summary>
    <ParseChildren(True), PersistChildren(False)>
    Public MustInherit Class GridViewColumn
        Private ReadOnly _cellStyle As New TableItemStyle()
        Private ReadOnly _headerStyle As New TableItemStyle()
        Friend Grid As ASPxGridView

        Public Property Name As String = ""
        Public Property Visible As Boolean = True
        Public Property VisibleIndex As Integer = -1
        Public Property Width As Unit = Unit.Empty
        Public Property ToolTip As String = ""

        Private _caption As String
        Public Property Caption As String
            Get
                Return If(_caption, DefaultCaption)
            End Get
            Set(value As String)
                _caption = value
            End Set
        End Property

        Protected Overridable ReadOnly Property DefaultCaption As String
            Get
                Return ""
            End Get
        End Property

        <PersistenceMode(PersistenceMode.InnerProperty), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property CellStyle As TableItemStyle
            Get
                Return _cellStyle
            End Get
        End Property

        <PersistenceMode(PersistenceMode.InnerProperty), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property HeaderStyle As TableItemStyle
            Get
                Return _headerStyle
            End Get
        End Property

        Public ReadOnly Property Index As Integer
            Get
                Return If(Grid Is Nothing, -1, Grid.Columns.IndexOf(Me))
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return Caption
        End Function
    End Class

    Public Class GridViewDataColumn
        Inherits GridViewColumn
        Private _properties As EditPropertiesBase

        Public Sub New()
        End Sub
        Public Sub New(fieldName As String)
            Me.FieldName = fieldName
        End Sub
        Public Sub New(fieldName As String, caption As String)
            Me.FieldName = fieldName
            Me.Caption = caption
        End Sub

        Public Property FieldName As String = ""
        Public Property [ReadOnly] As Boolean
        Public Property UnboundType As String = ""
        Public Property SortOrder As String = ""

        Protected Overrides ReadOnly Property DefaultCaption As String
            Get
                ' A column with no Caption shows its FieldName exactly as written. DevExpress
                ' instead builds the default caption from the field name by splitting it into
                ' words, so FirstName becomes First Name.
                Return FieldName
            End Get
        End Property

        Protected Overridable Function CreateProperties() As EditPropertiesBase
            Return New EditPropertiesBase()
        End Function

        Public ReadOnly Property PropertiesEdit As EditPropertiesBase
            Get
                If _properties Is Nothing Then _properties = CreateProperties()
                Return _properties
            End Get
        End Property

        ''' <summary>The editor the edit form uses for this column.</summary>
        Friend Overridable Function CreateEditor() As ASPxEditBase
            Return New ASPxTextBox()
        End Function
    End Class

    Public Class GridViewEditDataColumn
        Inherits GridViewDataColumn
    End Class

    Public Class GridViewDataTextColumn
        Inherits GridViewEditDataColumn
    End Class

    Public Class GridViewDataDateColumn
        Inherits GridViewEditDataColumn
        Protected Overrides Function CreateProperties() As EditPropertiesBase
            Return New DateEditProperties()
        End Function
        <PersistenceMode(PersistenceMode.InnerProperty), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property PropertiesDateEdit As DateEditProperties
            Get
                Return CType(PropertiesEdit, DateEditProperties)
            End Get
        End Property
        Friend Overrides Function CreateEditor() As ASPxEditBase
            Return New ASPxDateEdit()
        End Function
    End Class

    Public Class GridViewDataComboBoxColumn
        Inherits GridViewEditDataColumn
        Protected Overrides Function CreateProperties() As EditPropertiesBase
            Return New ComboBoxProperties()
        End Function
        <PersistenceMode(PersistenceMode.InnerProperty), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property PropertiesComboBox As ComboBoxProperties
            Get
                Return CType(PropertiesEdit, ComboBoxProperties)
            End Get
        End Property
        Friend Overrides Function CreateEditor() As ASPxEditBase
            Dim c As New ASPxComboBox()
            For Each it As ListEditItem In PropertiesComboBox.Items
                c.Items.Add(it.Text, it.Value)
            Next
            Return c
        End Function
    End Class

    Public Class GridViewDataCheckColumn
        Inherits GridViewEditDataColumn
        Friend Overrides Function CreateEditor() As ASPxEditBase
            Return New ASPxCheckBox()
        End Function
    End Class

    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class GridViewCommandColumnButton
        Public Property Visible As Boolean
        Public Property Text As String = ""
        Public Overrides Function ToString() As String
            Return ""
        End Function
    End Class

    Public Class GridViewCommandColumn
        Inherits GridViewColumn
        Private ReadOnly _edit As New GridViewCommandColumnButton()
        Private ReadOnly _update As New GridViewCommandColumnButton() With {.Visible = True}
        Private ReadOnly _cancel As New GridViewCommandColumnButton() With {.Visible = True}

        Public Property ShowSelectCheckbox As Boolean

        <PersistenceMode(PersistenceMode.InnerProperty), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property EditButton As GridViewCommandColumnButton
            Get
                Return _edit
            End Get
        End Property
        <PersistenceMode(PersistenceMode.InnerProperty), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property UpdateButton As GridViewCommandColumnButton
            Get
                Return _update
            End Get
        End Property
        <PersistenceMode(PersistenceMode.InnerProperty), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property CancelButton As GridViewCommandColumnButton
            Get
                Return _cancel
            End Get
        End Property
    End Class

    Public Class GridViewColumnCollection
        Inherits Collection(Of GridViewColumn)
        Private ReadOnly _grid As ASPxGridView
        Public Sub New(grid As ASPxGridView)
            _grid = grid
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As GridViewColumn)
            item.Grid = _grid
            MyBase.InsertItem(index, item)
        End Sub
    End Class

    ' ---- settings -------------------------------------------------------------------------

    Public Class ASPxGridViewSettings
        Inherits SettingsBase
        Public Property ShowColumnHeaders As Boolean = True
        Public Property ShowFilterRow As Boolean
        Public Property ShowTitlePanel As Boolean
        Public Property GridLines As GridLines = GridLines.Both
    End Class

    Public Class ASPxGridViewBehaviorSettings
        Inherits SettingsBase
        Public Property AllowFocusedRow As Boolean
        Public Property ProcessFocusedRowChangedOnServer As Boolean
    End Class

    Public Enum GridViewPagerMode
        ShowPager
        ShowAllRecords
    End Enum

    Public Class PagerTextSettings
        Inherits SettingsBase
        Public Property Text As String = ""
        Public Property Visible As Boolean = True
    End Class

    Public Class ASPxGridViewPagerSettings
        Inherits SettingsBase
        Private ReadOnly _summary As New PagerTextSettings()
        Private ReadOnly _next As New PagerTextSettings()
        Private ReadOnly _prev As New PagerTextSettings()
        Public Property PageSize As Integer = 10
        Public Property Mode As GridViewPagerMode = GridViewPagerMode.ShowPager
        Public Property AlwaysShowPager As Boolean
        Public Property Position As String = ""
        Public Property Visible As Boolean = True
        <PersistenceMode(PersistenceMode.InnerProperty), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Summary As PagerTextSettings
            Get
                Return _summary
            End Get
        End Property
        <PersistenceMode(PersistenceMode.InnerProperty), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property NextPageButton As PagerTextSettings
            Get
                Return _next
            End Get
        End Property
        <PersistenceMode(PersistenceMode.InnerProperty), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property PrevPageButton As PagerTextSettings
            Get
                Return _prev
            End Get
        End Property
    End Class

    Public Class ASPxGridViewTextSettings
        Inherits SettingsBase
        Public Property GroupPanel As String = ""
        Public Property EmptyDataRow As String = ""
        Public Property Title As String = ""
        Public Property CommandEdit As String = ""
        Public Property CommandUpdate As String = ""
        Public Property CommandCancel As String = ""
    End Class
End Namespace
