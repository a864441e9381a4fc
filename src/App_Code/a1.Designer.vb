Partial Class a1
    Inherits DevExpress.XtraReports.UI.XtraReport

    'Required by the Designer
    Private components As System.ComponentModel.IContainer

    'Clean up any resources being used.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If (disposing AndAlso Not components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Designer
    'It can be modified using the Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resourceFileName As String = "a1.resx"
        Dim resources As System.Resources.ResourceManager = Me.GetResourceManager()
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand()
        Me.TestClass = New DevExpress.XtraReports.UI.XRControlStyle()
        Me.xrName = New DevExpress.XtraReports.UI.XRLabel()
        Me.xrFloorText = New DevExpress.XtraReports.UI.XRLabel()
        Me.xrFloor = New DevExpress.XtraReports.UI.XRLabel()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.xrFloor, Me.xrFloorText, Me.xrName})
        Me.Detail.Height = 404
        Me.Detail.Name = "Detail"
        '
        'TestClass
        '
        Me.TestClass.Name = "TestClass"
        '
        'xrName
        '
        Me.xrName.Font = New System.Drawing.Font("Garamond", 100.0!, System.Drawing.FontStyle.Bold)
        Me.xrName.ForeColor = System.Drawing.Color.White
        Me.xrName.Location = New System.Drawing.Point(75, 108)
        Me.xrName.Name = "xrName"
        Me.xrName.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrName.ParentStyleUsing.UseFont = False
        Me.xrName.ParentStyleUsing.UseForeColor = False
        Me.xrName.Size = New System.Drawing.Size(225, 221)
        Me.xrName.Text = "HK"
        Me.xrName.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.xrName.WordWrap = False
        '
        'xrFloorText
        '
        Me.xrFloorText.Font = New System.Drawing.Font("Garamond", 32.0!, System.Drawing.FontStyle.Bold)
        Me.xrFloorText.ForeColor = System.Drawing.Color.White
        Me.xrFloorText.Location = New System.Drawing.Point(325, 250)
        Me.xrFloorText.Name = "xrFloorText"
        Me.xrFloorText.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrFloorText.ParentStyleUsing.UseFont = False
        Me.xrFloorText.ParentStyleUsing.UseForeColor = False
        Me.xrFloorText.Size = New System.Drawing.Size(105, 42)
        Me.xrFloorText.Text = "G"
        Me.xrFloorText.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        '
        'xrFloor
        '
        Me.xrFloor.BackColor = System.Drawing.Color.Gold
        Me.xrFloor.Font = New System.Drawing.Font("Garamond", 32.0!, System.Drawing.FontStyle.Bold)
        Me.xrFloor.ForeColor = System.Drawing.Color.White
        Me.xrFloor.Location = New System.Drawing.Point(208, 117)
        Me.xrFloor.Name = "xrFloor"
        Me.xrFloor.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.xrFloor.ParentStyleUsing.UseBackColor = False
        Me.xrFloor.ParentStyleUsing.UseFont = False
        Me.xrFloor.ParentStyleUsing.UseForeColor = False
        Me.xrFloor.Size = New System.Drawing.Size(235, 58)
        Me.xrFloor.Text = "xrFloor"
        Me.xrFloor.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'a1
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail})
        Me.StyleSheet.AddRange(New DevExpress.XtraReports.UI.XRControlStyle() {Me.TestClass})
        Me.Watermark.Image = CType(resources.GetObject("a1.Watermark.Image"), System.Drawing.Image)
        Me.Watermark.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Private WithEvents TestClass As DevExpress.XtraReports.UI.XRControlStyle
    Private WithEvents xrName As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrFloor As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents xrFloorText As DevExpress.XtraReports.UI.XRLabel

    Private Function GetResourceManager() As System.Resources.ResourceManager
        Return Global.Resources.a1.ResourceManager
    End Function

End Class
