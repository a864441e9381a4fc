Imports DevExpress.XtraReports.UI

''' <summary>
''' The card list of RGroupCard.aspx (cards filtered by access level range and department). It is
''' the card-user report (CardReport), which binds the CardDB columns the page's query returns.
''' </summary>
Public Class GroupCard
    Inherits CardReport

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' aInfo is CardDB LEFT JOIN Departmenttbl (Name, CardNo, DepartmentDescription, AccessLevel,
    ''' CardDB_03); aLang picks the headings.
    ''' </summary>
    Public Sub New(ByVal aInfo As DataSet, ByVal aLang As String)
        MyBase.New(aInfo, aLang)
    End Sub
End Class
