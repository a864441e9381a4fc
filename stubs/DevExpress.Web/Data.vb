' Stands in for DevExpress.Web.Data: the event arguments of the grid's row updating event
' (ASPxDataUpdatingEventArgs) with the key, old and new field values.
Imports System.Collections.Specialized

Namespace DevExpress.Web.Data

    Public Class ASPxDataBaseUpdatingEventArgs
        Inherits CancelEventArgs
        Private ReadOnly _keys As New OrderedDictionary()
        Private ReadOnly _newValues As New OrderedDictionary()
        Private ReadOnly _oldValues As New OrderedDictionary()
        Public ReadOnly Property Keys As OrderedDictionary
            Get
                Return _keys
            End Get
        End Property
        Public ReadOnly Property NewValues As OrderedDictionary
            Get
                Return _newValues
            End Get
        End Property
        Public ReadOnly Property OldValues As OrderedDictionary
            Get
                Return _oldValues
            End Get
        End Property
    End Class

    Public Class ASPxDataUpdatingEventArgs
        Inherits ASPxDataBaseUpdatingEventArgs
    End Class

    Public Delegate Sub ASPxDataUpdatingEventHandler(sender As Object, e As ASPxDataUpdatingEventArgs)
End Namespace
