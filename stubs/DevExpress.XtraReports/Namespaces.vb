' Stand-in for the namespaces DevExpress.Utils, DevExpress.XtraPrinting.Native and
' DevExpress.XtraPrinting.BarCode, which the code imports and uses nothing from.
Namespace DevExpress.Utils
    Friend Module NamespaceMarker
    End Module
End Namespace

Namespace DevExpress.XtraPrinting.Native
    Friend Module NamespaceMarker
    End Module
End Namespace

Namespace DevExpress.XtraPrinting.BarCode
    Friend Module NamespaceMarker
    End Module
End Namespace
