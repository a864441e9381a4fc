/*
 * Declares the COM interop types for the control. The class interface combines the dispatch
 * interface with the event interface. OnEvent subscriptions go to the event provider.
 */
using System.Runtime.InteropServices;

namespace LIVEACTIVEXLib {
    [ComImport, Guid("900145F7-5C4E-4B3F-B949-8FDC5AA426B4"), CoClass(typeof(LiveActiveXClass))]
    public interface LiveActiveX : _DLiveActiveX, _DLiveActiveXEvents_Event { }

    [ComVisible(false), ComEventInterface(typeof(_DLiveActiveXEvents), typeof(_DLiveActiveXEvents_EventProvider))]
    public interface _DLiveActiveXEvents_Event {
        event _DLiveActiveXEvents_OnEventEventHandler OnEvent;
    }

    public partial class LiveActiveXClass {
        public virtual extern event _DLiveActiveXEvents_OnEventEventHandler OnEvent;
    }

    internal sealed partial class _DLiveActiveXEvents_EventProvider {
        /// <summary>
        /// This explicit implementation forwards to add_OnEvent and remove_OnEvent. Each added
        /// handler gets its own advised sink, and removing the handler unadvises that sink.
        /// </summary>
        event _DLiveActiveXEvents_OnEventEventHandler _DLiveActiveXEvents_Event.OnEvent {
            add { add_OnEvent(value); }
            remove { remove_OnEvent(value); }
        }
    }
}
