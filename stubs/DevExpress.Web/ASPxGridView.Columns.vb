' Stands in for the columns and settings of DevExpress.Web.ASPxGridView.ASPxGridView: data
' columns (text, date, spin, combo box, check, hyperlink, memo, image), the command column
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
        Public Property NullText As String = ""
        Public Property Width As Unit = Unit.Empty
        Public Property Style As New Style()
        Public Property ValidationSettings As New ValidationSettings()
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

    Public Class TextBoxProperties
        Inherits EditPropertiesBase
        Public Property MaxLength As Integer
        Public Property Password As Boolean
    End Class

    Public Class MemoProperties
        Inherits EditPropertiesBase
        Public Property Rows As Integer
    End Class

    Public Class DateEditProperties
        Inherits EditPropertiesBase
        Public Property EditFormat As EditFormat = EditFormat.Date
        Public Property EditFormatString As String = ""
    End Class

    Public Class SpinEditProperties
        Inherits EditPropertiesBase
        Public Property NumberType As SpinEditNumberType = SpinEditNumberType.Float
        Public Property MinValue As Decimal
        Public Property MaxValue As Decimal
        Public Property DecimalPlaces As Integer
    End Class

    Public Class CheckBoxProperties
        Inherits EditPropertiesBase
    End Class

    Public Class ImageEditProperties
        Inherits EditPropertiesBase
        Public Property ImageUrlFormatString As String = "{0}"
        Public Property ImageWidth As Unit = Unit.Empty
        Public Property ImageHeight As Unit = Unit.Empty
    End Class

    Public Class HyperLinkProperties
        Inherits EditPropertiesBase
        Public Property NavigateUrlFormatString As String = "{0}"
        Public Property TextField As String = ""
        Public Property TextFormatString As String = ""
        Public Property Text As String = ""
        Public Property Target As String = ""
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
        <TypeConverter(GetType(DevExpress.Web.ASPxClasses.TypeNameConverter))>
        Public Property ValueType As Type
        Public Property TextField As String = ""
        Public Property ValueField As String = ""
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
        Public Property ShowInCustomizationForm As Boolean = True
        Public Property FixedStyle As String = ""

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

    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class GridViewDataColumnSettings
        Public Property AllowSort As String = ""
        Public Property AllowGroup As String = ""
        Public Property AllowAutoFilter As String = ""
        Public Property AllowHeaderFilter As String = ""
        Public Property AutoFilterCondition As String = ""
        Public Property FilterMode As String = ""
        Public Property SortMode As String = ""
        Public Overrides Function ToString() As String
            Return ""
        End Function
    End Class

    Public Class GridViewDataColumn
        Inherits GridViewColumn
        Private ReadOnly _settings As New GridViewDataColumnSettings()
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
        Public Property SortIndex As Integer = -1
        Public Property SortOrder As String = ""
        Public Property GroupIndex As Integer = -1

        <PersistenceMode(PersistenceMode.InnerProperty), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Settings As GridViewDataColumnSettings
            Get
                Return _settings
            End Get
        End Property

        Protected Overrides ReadOnly Property DefaultCaption As String
            Get
                Return FieldName
            End Get
        End Property

        Protected Overridable Function CreateProperties() As EditPropertiesBase
            Return New TextBoxProperties()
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
        <PersistenceMode(PersistenceMode.InnerProperty), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property PropertiesTextEdit As TextBoxProperties
            Get
                Return CType(PropertiesEdit, TextBoxProperties)
            End Get
        End Property
    End Class

    Public Class GridViewDataMemoColumn
        Inherits GridViewEditDataColumn
        Protected Overrides Function CreateProperties() As EditPropertiesBase
            Return New MemoProperties()
        End Function
        <PersistenceMode(PersistenceMode.InnerProperty), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property PropertiesMemoEdit As MemoProperties
            Get
                Return CType(PropertiesEdit, MemoProperties)
            End Get
        End Property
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

    Public Class GridViewDataTimeEditColumn
        Inherits GridViewDataDateColumn
    End Class

    Public Class GridViewDataSpinEditColumn
        Inherits GridViewEditDataColumn
        Protected Overrides Function CreateProperties() As EditPropertiesBase
            Return New SpinEditProperties()
        End Function
        <PersistenceMode(PersistenceMode.InnerProperty), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property PropertiesSpinEdit As SpinEditProperties
            Get
                Return CType(PropertiesEdit, SpinEditProperties)
            End Get
        End Property
        Friend Overrides Function CreateEditor() As ASPxEditBase
            Return New ASPxSpinEdit()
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
        Protected Overrides Function CreateProperties() As EditPropertiesBase
            Return New CheckBoxProperties()
        End Function
        <PersistenceMode(PersistenceMode.InnerProperty), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property PropertiesCheckEdit As CheckBoxProperties
            Get
                Return CType(PropertiesEdit, CheckBoxProperties)
            End Get
        End Property
        Friend Overrides Function CreateEditor() As ASPxEditBase
            Return New ASPxCheckBox()
        End Function
    End Class

    Public Class GridViewDataHyperLinkColumn
        Inherits GridViewEditDataColumn
        Protected Overrides Function CreateProperties() As EditPropertiesBase
            Return New HyperLinkProperties()
        End Function
        <PersistenceMode(PersistenceMode.InnerProperty), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property PropertiesHyperLinkEdit As HyperLinkProperties
            Get
                Return CType(PropertiesEdit, HyperLinkProperties)
            End Get
        End Property
    End Class

    Public Class GridViewDataImageColumn
        Inherits GridViewEditDataColumn
        Protected Overrides Function CreateProperties() As EditPropertiesBase
            Return New ImageEditProperties()
        End Function
        <PersistenceMode(PersistenceMode.InnerProperty), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property PropertiesImage As ImageEditProperties
            Get
                Return CType(PropertiesEdit, ImageEditProperties)
            End Get
        End Property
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
        Private ReadOnly _clear As New GridViewCommandColumnButton()

        Public Property ShowSelectCheckbox As Boolean
        Public Property ButtonType As String = ""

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
        <PersistenceMode(PersistenceMode.InnerProperty), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property ClearFilterButton As GridViewCommandColumnButton
            Get
                Return _clear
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
        Public Property ShowGroupPanel As Boolean
        Public Property ShowFilterRow As Boolean
        Public Property ShowFilterRowMenu As Boolean
        Public Property ShowFooter As Boolean
        Public Property ShowTitlePanel As Boolean
        Public Property ShowStatusBar As String = ""
        Public Property ShowGroupButtons As Boolean = True
        Public Property ShowVerticalScrollBar As Boolean
        Public Property ShowHorizontalScrollBar As Boolean
        Public Property VerticalScrollableHeight As Integer
        Public Property GridLines As GridLines = GridLines.Both
        Public Property UseFixedTableLayout As Boolean
        Public Property ShowHeaderFilterButton As Boolean
    End Class

    Public Class ASPxGridViewBehaviorSettings
        Inherits SettingsBase
        Public Property AllowFocusedRow As Boolean
        Public Property AllowSort As Boolean = True
        Public Property AllowGroup As Boolean = True
        Public Property AllowDragDrop As Boolean = True
        Public Property AllowMultiSelection As Boolean = True
        Public Property AllowSelectByRowClick As Boolean
        Public Property AllowSelectSingleRowOnly As Boolean
        Public Property ProcessFocusedRowChangedOnServer As Boolean
        Public Property ProcessSelectionChangedOnServer As Boolean
        Public Property ConfirmDelete As Boolean
        Public Property AutoExpandAllGroups As Boolean
        Public Property EnableRowHotTrack As Boolean
        Public Property ColumnResizeMode As String = ""
        Public Property AutoFilterRowInputDelay As Integer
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
        Public Property ShowDefaultImages As Boolean = True
        Public Property ShowSeparators As Boolean
        Public Property NumericButtonCount As Integer = 10
        Public Property EllipsisMode As String = ""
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
        Public Property CommandSelect As String = ""
        Public Property ConfirmDelete As String = ""
        Public Property PopupEditFormCaption As String = ""
    End Class

    Public Class ASPxGridViewEditingSettings
        Inherits SettingsBase
        Public Property Mode As String = ""
        Public Property NewItemRowPosition As String = ""
        Public Property PopupEditFormWidth As Unit = Unit.Empty
    End Class

    Public Class ASPxGridViewLoadingPanelSettings
        Inherits SettingsBase
        Public Property Text As String = ""
        Public Property Mode As String = ""
        Public Property ShowImage As Boolean = True
    End Class
End Namespace
