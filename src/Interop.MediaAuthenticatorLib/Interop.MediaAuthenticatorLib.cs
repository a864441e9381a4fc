/*
 * Declares COM interop bindings for a native media fingerprint checker: a creatable COM class with
 * a dual interface that checks a file or cancels, plus an IDispatch event interface that reports
 * progress as an int. Handlers are attached through the event provider, which wraps the object's
 * connection point container. On the first add it finds the event connection point, then advises
 * one sink helper per handler. Each sink forwards COM callbacks to its delegate and keeps the
 * Advise cookie that removal later passes to Unadvise. Warning 1591 (missing XML comments) is
 * turned off for the file.
 */
#pragma warning disable 1591

namespace Interop.MediaAuthenticatorLib
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// Event handler delegate for progress events
    /// </summary>
    [ComVisible(false)]
    public delegate void _IMediaFingerPrintCheckEvents_CheckFingerPrintEventEventHandler([In] int lProgressValue);


    /// <summary>
    /// Event Interface 
    /// </summary>
    [ComImport(),
    TypeLibType(TypeLibTypeFlags.FDispatchable),
    InterfaceType(ComInterfaceType.InterfaceIsIDispatch),
    Guid("0AC2FD9D-232B-47BC-AFC8-D5D90B282979")]
    public interface _IMediaFingerPrintCheckEvents
    {

        /// <summary>
        /// Dispatch id 1 is how the COM source identifies this callback when it invokes the sink
        /// through IDispatch.
        /// </summary>
        [DispId(1)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void CheckFingerPrintEvent([In] int lProgressValue);
    }


    /// <summary>
    /// This support signaling the EventHandler delegates in the sink interface.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden), ClassInterface(ClassInterfaceType.None)]
    public sealed class _IMediaFingerPrintCheckEvents_SinkHelper : _IMediaFingerPrintCheckEvents
    {
        /// <summary>
        /// Advise cookie for this sink; it stays 0 until the provider stores the value Advise
        /// returned, and Unadvise needs it to detach exactly this sink.
        /// </summary>
        public int m_dwCookie;
        public _IMediaFingerPrintCheckEvents_CheckFingerPrintEventEventHandler m_CheckFingerPrintEventDelegate;
        /// <summary>
        /// Called by the COM source for each progress report; a sink whose delegate is still null
        /// drops the call.
        /// </summary>
        public void CheckFingerPrintEvent(int lProgressValue)
        {
            if (this.m_CheckFingerPrintEventDelegate != null)
            {
                this.m_CheckFingerPrintEventDelegate(lProgressValue);
            }
        }
        internal _IMediaFingerPrintCheckEvents_SinkHelper()
        {
            m_dwCookie = 0;
            m_CheckFingerPrintEventDelegate = null;
        }

    }

    internal sealed partial class _IMediaFingerPrintCheckEvents_EventProvider : _IMediaFingerPrintCheckEvents_Event, IDisposable
    {        
        /// <summary>
        /// Stays null until the first handler is added and goes back to null after the last one is
        /// removed, so it doubles as the "needs Init" flag.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;
        /// <summary>
        /// One sink helper per added handler, in the order they were added.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;

        /// <summary>
        /// Looks up the connection point for the GUID below on the container, then starts a fresh
        /// sink list; add calls it whenever the connection point is null.
        /// </summary>
        private void Init()
        {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint tempConnectionPoint = null;
            Guid tmpguid = new Guid(0x0AC2FD9D, 0x232B, 0x47BC, new byte[] {
                0xAF, 0xC8, 0xD5, 0xD9, 0x0B, 0x28, 0x29, 0x79 });


            this.m_ConnectionPointContainer.FindConnectionPoint(ref tmpguid, out tempConnectionPoint);
            this.m_ConnectionPoint = tempConnectionPoint;
            this.m_aEventSinkHelpers = new System.Collections.ArrayList();
        }

        /// <summary>
        /// Locks on the provider so concurrent add and remove calls cannot race over the connection
        /// point or the sink list.
        /// </summary>
        public void add_CheckFingerPrintEvent(_IMediaFingerPrintCheckEvents_CheckFingerPrintEventEventHandler Handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _IMediaFingerPrintCheckEvents_SinkHelper eventSinkHelper = new _IMediaFingerPrintCheckEvents_SinkHelper();
                int pdwCookie = 0;
                // Advise happens before the delegate is set, so a callback arriving in between
                // hits the sink's null check and is dropped.
                this.m_ConnectionPoint.Advise(eventSinkHelper, out pdwCookie);
                eventSinkHelper.m_dwCookie = pdwCookie;
                eventSinkHelper.m_CheckFingerPrintEventDelegate = Handler;
                this.m_aEventSinkHelpers.Add(eventSinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes only the first sink whose delegate equals Handler; a handler added twice needs
        /// two removes.
        /// </summary>
        public void remove_CheckFingerPrintEvent(_IMediaFingerPrintCheckEvents_CheckFingerPrintEventEventHandler Handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    // count is read once before the loop, which is only valid because the loop
                    // exits right after the single RemoveAt.
                    for (int index = 0; (index < count); index = (index + 1))
                    {
                        _IMediaFingerPrintCheckEvents_SinkHelper eventSinkHelper = ((_IMediaFingerPrintCheckEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                        if (((eventSinkHelper.m_CheckFingerPrintEventDelegate != null)
                                    && eventSinkHelper.m_CheckFingerPrintEventDelegate.Equals(Handler)))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(index);
                            this.m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                            // count is the size before removal, so a value of 1 means the list is
                            // now empty. The connection point is then released and both fields are
                            // nulled, and the next add runs Init again.
                            if ((count <= 1))
                            {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
        /// <summary>
        /// The argument is cast to IConnectionPointContainer, so an object that does not implement
        /// it throws InvalidCastException here.
        /// </summary>
        public _IMediaFingerPrintCheckEvents_EventProvider(object ConnectionPointContainer)
            : base()
        {
            this.m_ConnectionPointContainer = (System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)ConnectionPointContainer;
        }

        /// <summary>
        /// Only suppresses finalization; no sink is unadvised and no connection point is released
        /// here.
        /// </summary>
        public void Dispose()
        {
            System.GC.SuppressFinalize(this);
        }

    }

    /// <summary>
    /// IMediaFingerPrintCheck Interface
    /// </summary>
    [ComImport(),
    Guid("C14DD26B-6823-4EE5-9A62-91D0E91F432A"),
    InterfaceType(ComInterfaceType.InterfaceIsDual)]
    public interface IMediaFingerPrintCheck
    {

        /// <summary>
        /// CheckFingerPrint
        /// </summary>
        /// <param name="strFilePath">file to check</param>
        [MethodImpl(MethodImplOptions.InternalCall)]
        int CheckFingerPrint([MarshalAs(UnmanagedType.BStr)] string strFilePath);

        /// <summary>
        /// Cancel operation
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        void Cancel();
    }


    /// <summary>
    /// MediaFingerPrintCheck Class: Implements Interface IMediaFingerPrintCheck and Event _IMediaFingerPrintCheckEvents
    /// </summary>
    [ClassInterface(ClassInterfaceType.None),
    TypeLibType(TypeLibTypeFlags.FCanCreate),
    Guid("247F0AC9-959F-4795-9992-BE116226A522"),
    ComSourceInterfaces(typeof(_IMediaFingerPrintCheckEvents))]
    [ComImport]
    public partial class MediaFingerPrintCheckClass : IMediaFingerPrintCheck, MediaFingerPrintCheck, _IMediaFingerPrintCheckEvents_Event
    {
        /// <summary>
        /// Creating the class starts the COM object registered under the class GUID. The call
        /// crosses into native code with the path marshalled as a BSTR, and it returns the native
        /// int result.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int CheckFingerPrint([MarshalAs(UnmanagedType.BStr)] string strFilePath);

        /// <summary>
        /// Runs on the same COM object and is meant to stop a CheckFingerPrint already in progress.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Cancel();
    }
}
