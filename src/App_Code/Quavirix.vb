''' <summary>
''' Builds an instance whose only setup step is calling InitializeComponent.
''' </summary>
Public Class Quavirix

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
