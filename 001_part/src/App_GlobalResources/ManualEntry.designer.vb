' Strongly typed accessor of the resources in ManualEntry.resx (the images of the ManualEntry report).
Namespace Resources

    Friend Class ManualEntry

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Resources.ManualEntry", GetType(ManualEntry).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

    End Class

End Namespace
