' Registers the command server stand-in (CommandClient) when the site starts; site/Web.config
' names this module. Mono creates a [ComImport] class by first asking ExtensibleClassFactory for
' a creation delegate registered for that class, and only then asks COM; its public
' RegisterObjectCreationCallback registers for the caller's own class only, so the delegate for
' TorteRix.FalcoCommandClientClass goes into its table here. Each `New` gets its own object.
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Web

Public Class CommandServerModule
    Implements IHttpModule

    Shared Sub New()
        Dim table = CType(GetType(ExtensibleClassFactory).GetField("hashtable", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), Hashtable)
        table(GetType(TorteRix.FalcoCommandClientClass)) = New ObjectCreationDelegate(Function(outer) Marshal.GetIUnknownForObject(New CommandClient()))
    End Sub

    Public Sub Init(app As HttpApplication) Implements IHttpModule.Init
    End Sub

    Public Sub Dispose() Implements IHttpModule.Dispose
    End Sub
End Class
