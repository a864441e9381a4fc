' Strongly typed accessor of the resources in vBadgeBack.resx (the images of the vBadgeBack report).
Namespace Resources

    Friend Class vBadgeBack

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Resources.vBadgeBack", GetType(vBadgeBack).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

    End Class

End Namespace
