Imports DevExpress.XtraReports.UI

Public Class vBadgeBack

    ''' <summary>
    ''' The back of the badge, printed after vBadgeFront or vcBadgeFront: the back image on a page
    ''' of the same size.
    ''' </summary>
    Sub New()

        InitializeComponent()

    End Sub

End Class
