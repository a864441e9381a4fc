''' <summary>
''' Constructor runs base-class construction first, then calls InitializeComponent.
''' </summary>
Public Class a1

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

End Class
