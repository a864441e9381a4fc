Partial Class vBadgeFront
    Inherits DevExpress.XtraReports.UI.XtraReport

    'XtraReport overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the XtraReport designer
    Private WithEvents xrPanel1 As DevExpress.XtraReports.UI.XRPanel
    Private WithEvents xrPictureBox1 As DevExpress.XtraReports.UI.XRPictureBox
    Private WithEvents xrPictureBox2 As DevExpress.XtraReports.UI.XRPictureBox
    Private WithEvents xrName As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrFloor As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrFloortext As DevExpress.XtraReports.UI.XRLabel
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the report designer
    'It can be modified using the report designer.  Do not modify it 
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resourceFileName As String = "vBadgeFront.resx"
        Dim resources As System.Resources.ResourceManager = Me.GetResourceManager
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand
        Me.xrPictureBox1 = New DevExpress.XtraReports.UI.XRPictureBox
        Me.xrPanel1 = New DevExpress.XtraReports.UI.XRPanel
        Me.xrFloortext = New DevExpress.XtraReports.UI.XRLabel
        Me.xrFloor = New DevExpress.XtraReports.UI.XRLabel
        Me.xrName = New DevExpress.XtraReports.UI.XRLabel
        Me.xrPictureBox2 = New DevExpress.XtraReports.UI.XRPictureBox
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrPictureBox1, Me.xrPanel1})
        Me.Detail.Height = 408
        Me.Detail.Name = "Detail"
        '
        'xrPictureBox1
        '
        Me.xrPictureBox1.Image = CType(resources.GetObject("xrPictureBox1.Image"), System.Drawing.Image)
        Me.xrPictureBox1.Location = New System.Drawing.Point(4, 58)
        Me.xrPictureBox1.Name = "xrPictureBox1"
        Me.xrPictureBox1.Size = New System.Drawing.Size(225, 31)
        Me.xrPictureBox1.Sizing = DevExpress.XtraPrinting.ImageSizeMode.CenterImage
        '
        'xrPanel1
        '
        Me.xrPanel1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrFloortext, Me.xrFloor, Me.xrName, Me.xrPictureBox2})
        Me.xrPanel1.Location = New System.Drawing.Point(0, 92)
        Me.xrPanel1.Name = "xrPanel1"
        Me.xrPanel1.ParentStyleUsing.UseBackColor = False
        Me.xrPanel1.Size = New System.Drawing.Size(233, 275)
        '
        'xrFloortext
        '
        Me.xrFloortext.Font = New System.Drawing.Font("Garamond", 32.0!, System.Drawing.FontStyle.Bold)
        Me.xrFloortext.ForeColor = System.Drawing.Color.White
        Me.xrFloortext.Location = New System.Drawing.Point(138, 229)
        Me.xrFloortext.Name = "xrFloortext"
        Me.xrFloortext.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrFloortext.ParentStyleUsing.UseFont = False
        Me.xrFloortext.ParentStyleUsing.UseForeColor = False
        Me.xrFloortext.Size = New System.Drawing.Size(83, 45)
        Me.xrFloortext.Text = "G"
        Me.xrFloortext.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        '
        'xrFloor
        '
        Me.xrFloor.BackColor = System.Drawing.Color.Gold
        Me.xrFloor.Location = New System.Drawing.Point(0, 225)
        Me.xrFloor.Name = "xrFloor"
        Me.xrFloor.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrFloor.ParentStyleUsing.UseBackColor = False
        Me.xrFloor.Size = New System.Drawing.Size(233, 60)
        '
        'xrName
        '
        Me.xrName.Font = New System.Drawing.Font("Garamond", 140.0!, System.Drawing.FontStyle.Bold)
        Me.xrName.ForeColor = System.Drawing.Color.White
        Me.xrName.Location = New System.Drawing.Point(0, 4)
        Me.xrName.Name = "xrName"
        Me.xrName.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrName.ParentStyleUsing.UseFont = False
        Me.xrName.ParentStyleUsing.UseForeColor = False
        Me.xrName.Size = New System.Drawing.Size(230, 238)
        Me.xrName.Text = "V"
        Me.xrName.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.xrName.WordWrap = False
        '
        'xrPictureBox2
        '
        Me.xrPictureBox2.Image = CType(resources.GetObject("xrPictureBox2.Image"), System.Drawing.Image)
        Me.xrPictureBox2.Location = New System.Drawing.Point(0, 2)
        Me.xrPictureBox2.Name = "xrPictureBox2"
        Me.xrPictureBox2.Size = New System.Drawing.Size(282, 260)
        Me.xrPictureBox2.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        '
        'vBadgeFront
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail})
        Me.Margins = New System.Drawing.Printing.Margins(0, 0, 0, 0)
        Me.PageHeight = 378
        Me.PageWidth = 233
        Me.PaperKind = System.Drawing.Printing.PaperKind.Custom
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand

    Private Function GetResourceManager() As System.Resources.ResourceManager
        Return Resources.vBadgeFront.ResourceManager
    End Function
End Class
