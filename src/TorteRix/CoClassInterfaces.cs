using System;
using System.Runtime.InteropServices;

namespace TorteRix
{
    /// <summary>
    /// Co-class and event interfaces the classes of this interop name but the files lacked,
    /// written as the type library importer writes them. The co-class interface carries the IID
    /// of the class's default interface; `New` on it creates the COM class named in CoClass.
    /// </summary>
    [ComImport]
    [Guid("C900D106-142B-4A64-90F9-43A0E603834B")]
    [CoClass(typeof(FalcoCommandClientClass))]
    public interface FalcoCommandClient : IMinonoCommandClient, IMinonoCommandClientEvents_Event
    {
    }

    /// <summary>
    /// Source interface of the command client. Its IID and members are not known here, and no
    /// caller handles its events.
    /// </summary>
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface IMinonoCommandClientEvents
    {
    }

    /// <summary>
    /// .NET event interfaces of the three classes; they declare no events, as the classes
    /// declare none.
    /// </summary>
    [ComVisible(false)]
    public interface IMinonoCommandClientEvents_Event
    {
    }

    [ComVisible(false)]
    public interface IMinonoTransactionsServerEvents_Event
    {
    }

    [ComVisible(false)]
    public interface IMinonoTransactionsClientEvents_Event
    {
    }

    [ComImport]
    [Guid("D428CEF5-FA36-49BC-843F-28395A9BB6E9")]
    [CoClass(typeof(MinonoTransactionsServerClass))]
    public interface MinonoTransactionsServer : IMinonoTransactionsServer, IMinonoTransactionsServerEvents_Event
    {
    }

    [ComImport]
    [Guid("892D329D-07E4-41C5-98C9-36DB42EAF1CF")]
    [CoClass(typeof(MinonoTransactionsClientClass))]
    public interface MinonoTransactionsClient : IMinonoTransactionsClient, IMinonoTransactionsClientEvents_Event
    {
    }
}
