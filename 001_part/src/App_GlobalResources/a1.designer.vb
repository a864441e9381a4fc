' Strongly typed accessor of the resources in a1.resx (the images of the a1 report).
Namespace Resources

    Friend Class a1

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Resources.a1", GetType(a1).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

    End Class

End Namespace
