' Strongly typed accessor of the resources in vBadgeFront.resx (the images of the vBadgeFront report).
Namespace Resources

    Friend Class vBadgeFront

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Resources.vBadgeFront", GetType(vBadgeFront).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

    End Class

End Namespace
