Namespace Resources

    ''' <summary>
    ''' The resources of a badge or report class: each key is the image embedded as "class.key.png".
    ''' </summary>
    Friend Class ImageResourceManager
        Inherits System.Resources.ResourceManager

        Private ReadOnly prefix As String

        ''' <summary>
        ''' For aName "vBadgeFront" the prefix is "Resources.vBadgeFront.", so GetObject("x") looks
        ''' up "Resources.vBadgeFront.x.png".
        ''' </summary>
        Friend Sub New(ByVal aName As String)
            prefix = "Resources." & aName & "."
        End Sub

        Public Overrides Function GetObject(ByVal name As String) As Object
            ' Looks only in the assembly that holds this class, and the built name must match a
            ' manifest resource name exactly.
            Dim s As System.IO.Stream = GetType(ImageResourceManager).Assembly.GetManifestResourceStream(prefix & name & ".png")
            ' A missing image yields Nothing instead of an exception, so callers must check for
            ' it.
            If s Is Nothing Then Return Nothing
            ' The stream stays open because Image.FromStream needs it for as long as the image
            ' lives.
            Return System.Drawing.Image.FromStream(s)
        End Function
    End Class

    Friend Class vBadgeFront
        ''' <summary>
        ''' Shared, so each class builds one manager on first use and all callers share it.
        ''' </summary>
        Friend Shared ReadOnly ResourceManager As New ImageResourceManager("vBadgeFront")
    End Class

    Friend Class vcBadgeFront
        Friend Shared ReadOnly ResourceManager As New ImageResourceManager("vcBadgeFront")
    End Class

    Friend Class vBadgeBack
        Friend Shared ReadOnly ResourceManager As New ImageResourceManager("vBadgeBack")
    End Class

    Friend Class a1
        Friend Shared ReadOnly ResourceManager As New ImageResourceManager("a1")
    End Class

    Friend Class ManualEntry
        Friend Shared ReadOnly ResourceManager As New ImageResourceManager("ManualEntry")
    End Class

End Namespace
