' Stands in for the Virdi UCBioBSP COM library (UCBioBSP / UCBioBSPClass and its IFPData,
' IDevice, IExtraction, IMatching, IFPImage parts), which the fingerprint utility uses to turn a
' stored template text (FIR) into the sample data it sends to Virdi terminals. Plain stand-in:
' FPData.Export takes the FIR text as one finger (id 1) whose sample 0 is the text's UTF-8 bytes
' and whose sample 1 (the image) is empty; an empty FIR sets ErrorCode to 1, otherwise it is 0.
' The other parts are only held by the callers and have no members here.
Namespace UCBioBSPCOMLib

    Public Interface IDevice
    End Interface

    Public Interface IExtraction
    End Interface

    Public Interface IMatching
    End Interface

    Public Interface IFPImage
    End Interface

    Public Interface IFPData
        Sub Export(ByVal FIR As String, ByVal MinConvType As Integer)
        ReadOnly Property TotalFingerCount() As Integer
        ReadOnly Property FingerID(ByVal index As Integer) As Integer
        ReadOnly Property FPSampleDataLength(ByVal fingerID As Integer, ByVal sampleIndex As Integer) As Integer
        ReadOnly Property FPSampleData(ByVal fingerID As Integer, ByVal sampleIndex As Integer) As Byte()
    End Interface

    Public Class UCBioBSP
        Private Class Part
            Implements IDevice, IExtraction, IMatching, IFPImage
        End Class

        Private Class FPDataPart
            Implements IFPData
            Private ReadOnly _owner As UCBioBSP
            Private _template As Byte() = New Byte() {}

            Public Sub New(ByVal owner As UCBioBSP)
                _owner = owner
            End Sub

            Public Sub Export(ByVal FIR As String, ByVal MinConvType As Integer) Implements IFPData.Export
                If String.IsNullOrEmpty(FIR) Then
                    _template = New Byte() {}
                    _owner._errorCode = 1
                Else
                    _template = Text.Encoding.UTF8.GetBytes(FIR)
                    _owner._errorCode = 0
                End If
            End Sub

            Public ReadOnly Property TotalFingerCount() As Integer Implements IFPData.TotalFingerCount
                Get
                    Return If(_template.Length > 0, 1, 0)
                End Get
            End Property

            Public ReadOnly Property FingerID(ByVal index As Integer) As Integer Implements IFPData.FingerID
                Get
                    Return 1
                End Get
            End Property

            Public ReadOnly Property FPSampleDataLength(ByVal fingerID As Integer, ByVal sampleIndex As Integer) As Integer Implements IFPData.FPSampleDataLength
                Get
                    Return FPSampleData(fingerID, sampleIndex).Length
                End Get
            End Property

            Public ReadOnly Property FPSampleData(ByVal fingerID As Integer, ByVal sampleIndex As Integer) As Byte() Implements IFPData.FPSampleData
                Get
                    Return If(sampleIndex = 0, CType(_template.Clone(), Byte()), New Byte() {})
                End Get
            End Property
        End Class

        Private _errorCode As Integer
        Private ReadOnly _part As New Part()
        Private ReadOnly _fpData As FPDataPart

        Public Sub New()
            _fpData = New FPDataPart(Me)
        End Sub

        Public ReadOnly Property ErrorCode() As Integer
            Get
                Return _errorCode
            End Get
        End Property

        Public ReadOnly Property Device() As IDevice
            Get
                Return _part
            End Get
        End Property

        Public ReadOnly Property Extraction() As IExtraction
            Get
                Return _part
            End Get
        End Property

        Public ReadOnly Property Matching() As IMatching
            Get
                Return _part
            End Get
        End Property

        Public ReadOnly Property FPImage() As IFPImage
            Get
                Return _part
            End Get
        End Property

        Public ReadOnly Property FPData() As IFPData
            Get
                Return _fpData
            End Get
        End Property
    End Class

    Public Class UCBioBSPClass
        Inherits UCBioBSP
    End Class

End Namespace
