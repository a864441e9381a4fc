/*
 * Declares the managed COM view of a fingerprint-check object. The coclass interface joins the
 * method interface with an event interface, and subscriptions to CheckFingerPrintEvent go through
 * an event provider.
 */
using System.Runtime.InteropServices;

namespace Interop.MediaAuthenticatorLib
{
    /// <summary>
    /// CoClass lets callers write new MediaFingerPrintCheck() and get a MediaFingerPrintCheckClass
    /// instance.
    /// </summary>
    [ComImport, Guid("C14DD26B-6823-4EE5-9A62-91D0E91F432A"), CoClass(typeof(MediaFingerPrintCheckClass))]
    public interface MediaFingerPrintCheck : IMediaFingerPrintCheck, _IMediaFingerPrintCheckEvents_Event { }

    /// <summary>
    /// ComEventInterface pairs this event with its source interface and names the provider class
    /// that handles subscriptions.
    /// </summary>
    [ComVisible(false), ComEventInterface(typeof(_IMediaFingerPrintCheckEvents), typeof(_IMediaFingerPrintCheckEvents_EventProvider))]
    public interface _IMediaFingerPrintCheckEvents_Event
    {
        event _IMediaFingerPrintCheckEvents_CheckFingerPrintEventEventHandler CheckFingerPrintEvent;
    }

    public partial class MediaFingerPrintCheckClass
    {
        public virtual extern event _IMediaFingerPrintCheckEvents_CheckFingerPrintEventEventHandler CheckFingerPrintEvent;
    }

    internal sealed partial class _IMediaFingerPrintCheckEvents_EventProvider
    {
        event _IMediaFingerPrintCheckEvents_CheckFingerPrintEventEventHandler _IMediaFingerPrintCheckEvents_Event.CheckFingerPrintEvent
        {
            // Add and remove pass the delegate on unchanged to the provider's own methods.
            add { add_CheckFingerPrintEvent(value); }
            remove { remove_CheckFingerPrintEvent(value); }
        }
    }
}
