' Strongly typed accessor of the resources in vcBadgeFront.resx (the images of the vcBadgeFront report).
Namespace Resources

    Friend Class vcBadgeFront

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Resources.vcBadgeFront", GetType(vcBadgeFront).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

    End Class

End Namespace
