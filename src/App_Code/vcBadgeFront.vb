Imports DevExpress.XtraReports.UI
Imports System.Data
Imports System.Drawing
Imports System.Configuration
Imports System.Data.SqlClient


''' <summary>
''' Prints one badge face on a custom 233 by 378 page with zero margins. It fills the name, ID,
''' department and photo from the card lookup and colours the floor band by index.
''' </summary>
Public Class vcBadgeFront
    Inherits DevExpress.XtraReports.UI.XtraReport

    ''' <summary>
    ''' Leaves every control at its designer sample value and sets no data source, so the report
    ''' prints the placeholder badge.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Builds the badge for card number aID on floor index atID. Only indexes 0 to 5 change the
    ''' floor band. Any other index keeps the designer default of "G" on gold.
    ''' </summary>
    Sub New(ByVal aID As String, ByVal atID As String)
        InitializeComponent()
        Dim StrCriteria As String = ""
        ' atID is a String compared to numeric cases, so it is converted to a number first; "2"
        ' selects Case 2, and text that is not numeric raises a conversion error.
        Select Case atID
            Case 0
                xrFloorText.Text = "G"
                xrFloor.BackColor = Color.Navy
            Case 1
                xrFloorText.Text = "1"
                xrFloor.BackColor = Color.DarkGreen
            Case 2
                xrFloorText.Text = "2"
                xrFloor.BackColor = Color.DarkGray
            Case 3
                xrFloorText.Text = "3"
                xrFloor.BackColor = Color.Brown
            ' Index 4 prints "3A", not "4".
            Case 4
                xrFloorText.Text = "3A"
                xrFloor.BackColor = Color.DarkOrange
            Case 5
                xrFloorText.Text = "5"
                xrFloor.BackColor = Color.Gold
        End Select
        ' An empty card number skips the lookup, so the badge keeps the designer's sample text and
        ' images.
        If aID <> "" Then

            ' The connection string comes from the ConnStr app setting; a connection is opened
            ' only when a card number is given.
            Dim cn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            Try
                cn.Open()
                Dim SQL As String
                SQL = "Select * from CardDB LEFT JOIN Departmenttbl ON CardDB.DepartmentID_ = Departmenttbl.DepartmenID Where CardDB.CardNo=@CardNo"
                Dim da As SqlDataAdapter = New SqlDataAdapter(SQL, cn)
                ' The card number goes in as a parameter, so it is never part of the SQL text.
                da.SelectCommand.Parameters.AddWithValue("@CardNo", aID)
                Dim DS As DataSet = New DataSet
                ' Fill names the result table CDR, which is the prefix every binding below uses; a
                ' card number with no match still yields the table, just with no rows.
                da.Fill(DS, "CDR")
                Me.DataSource = DS
                ' The bound field names must match columns returned by the join. The ID number
                ' label reads the Region column.
                xrIC.DataBindings.Add("Text", DS, "CDR.Region")
                xrName.DataBindings.Add("Text", DS, "CDR.Name")
                xrDept.DataBindings.Add("Text", DS, "CDR.DepartmentDescription")
                xrPhoto.DataBindings.Add("Image", DS, "CDR.Photo")
            Catch ex As Exception
                ' Rethrows the original exception unchanged, and the Finally block still closes
                ' the connection before the error reaches the caller.
                Throw

            Finally
                ' Runs whether or not the fill succeeds, so the connection is always closed.
                cn.Close()
            End Try
        End If

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private WithEvents xrPanel1 As DevExpress.XtraReports.UI.XRPanel
    Private WithEvents xrFloor As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrDept As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrName As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrPictureBox2 As DevExpress.XtraReports.UI.XRPictureBox
    Private WithEvents xrPhoto As DevExpress.XtraReports.UI.XRPictureBox
    Private WithEvents xrIC As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' xrFloorText sits over the right part of the xrFloor band, so the constructor sets the floor
    ''' text on one and the band colour on the other.
    ''' </summary>
    Private WithEvents xrFloorText As DevExpress.XtraReports.UI.XRLabel
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resourceFileName As String = "vcBadgeFront.resx"
        Dim resources As System.Resources.ResourceManager = GetResourceManager()
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand()
        Me.xrPanel1 = New DevExpress.XtraReports.UI.XRPanel()
        Me.xrIC = New DevExpress.XtraReports.UI.XRLabel()
        Me.xrPhoto = New DevExpress.XtraReports.UI.XRPictureBox()
        Me.xrFloor = New DevExpress.XtraReports.UI.XRLabel()
        Me.xrDept = New DevExpress.XtraReports.UI.XRLabel()
        Me.xrName = New DevExpress.XtraReports.UI.XRLabel()
        Me.xrPictureBox2 = New DevExpress.XtraReports.UI.XRPictureBox()
        Me.xrPictureBox1 = New DevExpress.XtraReports.UI.XRPictureBox()
        Me.xrFloorText = New DevExpress.XtraReports.UI.XRLabel()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrPanel1, Me.xrPictureBox1})
        Me.Detail.Height = 407
        Me.Detail.Name = "Detail"
        '
        'xrPanel1
        '
        Me.xrPanel1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrFloorText, Me.xrIC, Me.xrPhoto, Me.xrFloor, Me.xrDept, Me.xrName, Me.xrPictureBox2})
        Me.xrPanel1.Location = New System.Drawing.Point(0, 57)
        Me.xrPanel1.Name = "xrPanel1"
        Me.xrPanel1.ParentStyleUsing.UseBackColor = False
        Me.xrPanel1.Size = New System.Drawing.Size(233, 319)
        '
        'xrIC
        '
        Me.xrIC.Font = New System.Drawing.Font("Garamond", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xrIC.ForeColor = System.Drawing.Color.White
        Me.xrIC.Location = New System.Drawing.Point(12, 177)
        Me.xrIC.Name = "xrIC"
        Me.xrIC.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrIC.ParentStyleUsing.UseFont = False
        Me.xrIC.ParentStyleUsing.UseForeColor = False
        Me.xrIC.Size = New System.Drawing.Size(212, 21)
        Me.xrIC.Text = "000000-00-0000"
        Me.xrIC.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrPhoto
        '
        Me.xrPhoto.Image = CType(resources.GetObject("xrPhoto.Image"), System.Drawing.Image)
        Me.xrPhoto.Location = New System.Drawing.Point(67, 47)
        Me.xrPhoto.Name = "xrPhoto"
        Me.xrPhoto.Size = New System.Drawing.Size(104, 125)
        Me.xrPhoto.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        '
        'xrFloor
        '
        Me.xrFloor.BackColor = System.Drawing.Color.Gold
        Me.xrFloor.Font = New System.Drawing.Font("Garamond", 32.0!, System.Drawing.FontStyle.Bold)
        Me.xrFloor.ForeColor = System.Drawing.Color.White
        Me.xrFloor.Location = New System.Drawing.Point(0, 260)
        Me.xrFloor.Name = "xrFloor"
        Me.xrFloor.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrFloor.ParentStyleUsing.UseBackColor = False
        Me.xrFloor.ParentStyleUsing.UseFont = False
        Me.xrFloor.ParentStyleUsing.UseForeColor = False
        Me.xrFloor.Size = New System.Drawing.Size(233, 58)
        Me.xrFloor.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'xrDept
        '
        Me.xrDept.Font = New System.Drawing.Font("Garamond", 9.75!, System.Drawing.FontStyle.Bold)
        Me.xrDept.ForeColor = System.Drawing.Color.White
        Me.xrDept.Location = New System.Drawing.Point(8, 234)
        Me.xrDept.Name = "xrDept"
        Me.xrDept.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrDept.ParentStyleUsing.UseFont = False
        Me.xrDept.ParentStyleUsing.UseForeColor = False
        Me.xrDept.Size = New System.Drawing.Size(217, 17)
        Me.xrDept.Text = "STRATEGIC PLANNING"
        Me.xrDept.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.xrDept.WordWrap = False
        '
        'xrName
        '
        Me.xrName.Font = New System.Drawing.Font("Garamond", 11.0!, System.Drawing.FontStyle.Bold)
        Me.xrName.ForeColor = System.Drawing.Color.White
        Me.xrName.Location = New System.Drawing.Point(0, 198)
        Me.xrName.Name = "xrName"
        Me.xrName.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrName.ParentStyleUsing.UseFont = False
        Me.xrName.ParentStyleUsing.UseForeColor = False
        Me.xrName.Size = New System.Drawing.Size(233, 36)
        Me.xrName.Text = "SCARLETT JOHANSSON JOHANSSON JOHANSSON"
        Me.xrName.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'xrPictureBox2
        '
        Me.xrPictureBox2.Image = CType(resources.GetObject("xrPictureBox2.Image"), System.Drawing.Image)
        Me.xrPictureBox2.Location = New System.Drawing.Point(0, 32)
        Me.xrPictureBox2.Name = "xrPictureBox2"
        Me.xrPictureBox2.Size = New System.Drawing.Size(233, 234)
        Me.xrPictureBox2.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        '
        'xrPictureBox1
        '
        Me.xrPictureBox1.Image = CType(resources.GetObject("xrPictureBox1.Image"), System.Drawing.Image)
        Me.xrPictureBox1.Location = New System.Drawing.Point(8, 52)
        Me.xrPictureBox1.Name = "xrPictureBox1"
        Me.xrPictureBox1.Size = New System.Drawing.Size(221, 31)
        Me.xrPictureBox1.Sizing = DevExpress.XtraPrinting.ImageSizeMode.CenterImage
        '
        'xrFloorText
        '
        Me.xrFloorText.Font = New System.Drawing.Font("Times New Roman", 30.0!, System.Drawing.FontStyle.Bold)
        Me.xrFloorText.ForeColor = System.Drawing.Color.White
        Me.xrFloorText.Location = New System.Drawing.Point(121, 260)
        Me.xrFloorText.Name = "xrFloorText"
        Me.xrFloorText.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrFloorText.ParentStyleUsing.UseFont = False
        Me.xrFloorText.ParentStyleUsing.UseForeColor = False
        Me.xrFloorText.Size = New System.Drawing.Size(100, 51)
        Me.xrFloorText.Text = "G"
        Me.xrFloorText.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        '
        'vcBadgeFront
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail})
        Me.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Margins = New System.Drawing.Printing.Margins(0, 0, 0, 0)
        Me.PageHeight = 378
        Me.PageWidth = 233
        Me.PaperKind = System.Drawing.Printing.PaperKind.Custom
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand

    ''' <summary>
    ''' Supplies the resource set from which InitializeComponent loads the three designer images.
    ''' </summary>
    Private Function GetResourceManager() As System.Resources.ResourceManager
        Return Resources.vcBadgeFront.ResourceManager
    End Function

    Private WithEvents xrPictureBox1 As DevExpress.XtraReports.UI.XRPictureBox
End Class
