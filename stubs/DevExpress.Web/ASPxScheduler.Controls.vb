' Stands in for DevExpress.Web.ASPxScheduler.Controls.MonthEdit: a combo box of the twelve
' months whose Value is the month number (1-12).
Imports System.Globalization
Imports DevExpress.Web.ASPxEditors

Namespace DevExpress.Web.ASPxScheduler.Controls

    Public Class MonthEdit
        Inherits ASPxComboBox

        Public Sub New()
            For m As Integer = 1 To 12
                Items.Add(CultureInfo.CurrentCulture.DateTimeFormat.GetMonthName(m), m)
            Next
        End Sub

        Public Property Month As Integer
            Get
                Dim v As Object = Value
                Return If(v Is Nothing, 0, CInt(v))
            End Get
            Set(value As Integer)
                Me.Value = value
            End Set
        End Property
    End Class
End Namespace
