/*
 * Declares a dual COM interface that takes an int through SetParameters, adds or removes
 * controllers by IP string and queries each one's connection state. Add and remove return a bool
 * plus a BSTR error message through an out parameter. Early-bound calls go by vtable declaration
 * order, so member order must stay fixed.
 */
namespace TorteRix
{
    using System;
    using System.Diagnostics.CodeAnalysis;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.CustomMarshalers;
    using System.Security;
    using System.Security.Permissions;
    
    
    [TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual)]
    [Guid("D428CEF5-FA36-49BC-843F-28395A9BB6E9")]
    [ComImport()]
    public interface IMinonoTransactionsServer
    {
        
        [DispId(203)]
        void SetParameters([In()] int aport);
        
        [DispId(204)]
        bool IsControllerConnected([In(), MarshalAs(UnmanagedType.BStr)] string aip);
        
        [DispId(206)]
        bool AddController([In(), MarshalAs(UnmanagedType.BStr)] string aip, [MarshalAs(UnmanagedType.BStr)] out string aerrormsg);
        
        [DispId(207)]
        bool RemoveController([In(), MarshalAs(UnmanagedType.BStr)] string aip, [MarshalAs(UnmanagedType.BStr)] out string aerrormsg);
    }
}
