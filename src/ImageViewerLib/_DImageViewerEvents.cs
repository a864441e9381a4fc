/*
 * Connects the control's COM events to .NET delegates. The control calls methods on the dispatch
 * event interface. The event interface below is tied by ComEventInterface to the provider type,
 * and it lets callers subscribe with ordinary C# events. The provider creates one sink per
 * subscription, stores a single delegate and the Advise cookie in it, and registers it with the
 * control's connection point. When the control raises an event, the sink's matching method calls
 * that delegate if one is set. Every event appears in four places: the interface method, a
 * delegate type, a .NET event and a sink field with its forwarding method. A new event also needs
 * its own add and remove block in the provider.
 */
using System;
using System.Runtime.InteropServices;

namespace ImageViewerLib {
    /// <summary>
    /// The control's event interface; the events' arguments are not known from their use, so here they carry none.
    /// </summary>
    [ComImport, Guid("977457B5-0F3C-4D86-AB48-1816C8374513"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface _DImageViewerEvents {
        /// <summary>
        /// The sink implements these methods, and the control invokes them through IDispatch on
        /// each sink that was passed to Advise.
        /// </summary>
        void onClick();
        void onDoubleClick();
        void onImageReceived();
        void onConnectResponseReceived();
        void onConnectionLost();
        void onExportCompleted();
        void onAlarmsReceived();
        void onAviInfoReceived();
        void onMouseControlledPtzCenter();
        void onMouseControlledPtzRectangle();
        void onScrollWheel();
        void onMiddleButtonClick();
        void onRecordedImageDisplayed();
        void onGridMaskChanged();
        void onLiveImageDisplayed();
        void onRightClick();
        void onLiveInformationStatePackageChanged();
        void onPresetListReceived();
        void onSetPresetResponseReceived();
    }

    /// <summary>
    /// Each delegate type takes no arguments and returns void, matching its interface method, so
    /// the sink has nothing to pass on to the handler.
    /// </summary>
    public delegate void _DImageViewerEvents_onClickEventHandler();
    public delegate void _DImageViewerEvents_onDoubleClickEventHandler();
    public delegate void _DImageViewerEvents_onImageReceivedEventHandler();
    public delegate void _DImageViewerEvents_onConnectResponseReceivedEventHandler();
    public delegate void _DImageViewerEvents_onConnectionLostEventHandler();
    public delegate void _DImageViewerEvents_onExportCompletedEventHandler();
    public delegate void _DImageViewerEvents_onAlarmsReceivedEventHandler();
    public delegate void _DImageViewerEvents_onAviInfoReceivedEventHandler();
    public delegate void _DImageViewerEvents_onMouseControlledPtzCenterEventHandler();
    public delegate void _DImageViewerEvents_onMouseControlledPtzRectangleEventHandler();
    public delegate void _DImageViewerEvents_onScrollWheelEventHandler();
    public delegate void _DImageViewerEvents_onMiddleButtonClickEventHandler();
    public delegate void _DImageViewerEvents_onRecordedImageDisplayedEventHandler();
    public delegate void _DImageViewerEvents_onGridMaskChangedEventHandler();
    public delegate void _DImageViewerEvents_onLiveImageDisplayedEventHandler();
    public delegate void _DImageViewerEvents_onRightClickEventHandler();
    public delegate void _DImageViewerEvents_onLiveInformationStatePackageChangedEventHandler();
    public delegate void _DImageViewerEvents_onPresetListReceivedEventHandler();
    public delegate void _DImageViewerEvents_onSetPresetResponseReceivedEventHandler();

    /// <summary>
    /// The runtime reads this attribute to find the provider that backs these events on a COM
    /// object. The example program reads it too, through reflection, to locate the provider type.
    /// </summary>
    [ComVisible(false), ComEventInterface(typeof(_DImageViewerEvents), typeof(_DImageViewerEvents_EventProvider))]
    public interface _DImageViewerEvents_Event {
        event _DImageViewerEvents_onClickEventHandler onClick;
        event _DImageViewerEvents_onDoubleClickEventHandler onDoubleClick;
        event _DImageViewerEvents_onImageReceivedEventHandler onImageReceived;
        event _DImageViewerEvents_onConnectResponseReceivedEventHandler onConnectResponseReceived;
        event _DImageViewerEvents_onConnectionLostEventHandler onConnectionLost;
        event _DImageViewerEvents_onExportCompletedEventHandler onExportCompleted;
        event _DImageViewerEvents_onAlarmsReceivedEventHandler onAlarmsReceived;
        event _DImageViewerEvents_onAviInfoReceivedEventHandler onAviInfoReceived;
        event _DImageViewerEvents_onMouseControlledPtzCenterEventHandler onMouseControlledPtzCenter;
        event _DImageViewerEvents_onMouseControlledPtzRectangleEventHandler onMouseControlledPtzRectangle;
        event _DImageViewerEvents_onScrollWheelEventHandler onScrollWheel;
        event _DImageViewerEvents_onMiddleButtonClickEventHandler onMiddleButtonClick;
        event _DImageViewerEvents_onRecordedImageDisplayedEventHandler onRecordedImageDisplayed;
        event _DImageViewerEvents_onGridMaskChangedEventHandler onGridMaskChanged;
        event _DImageViewerEvents_onLiveImageDisplayedEventHandler onLiveImageDisplayed;
        event _DImageViewerEvents_onRightClickEventHandler onRightClick;
        event _DImageViewerEvents_onLiveInformationStatePackageChangedEventHandler onLiveInformationStatePackageChanged;
        event _DImageViewerEvents_onPresetListReceivedEventHandler onPresetListReceived;
        event _DImageViewerEvents_onSetPresetResponseReceivedEventHandler onSetPresetResponseReceived;
    }

    /// <summary>
    /// With ClassInterfaceType.None no class interface is generated, so COM sees only
    /// _DImageViewerEvents on a sink handed to Advise.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class _DImageViewerEvents_SinkHelper : _DImageViewerEvents {
        /// <summary>
        /// Holds the cookie returned by Advise. It stays zero until the provider sets it. The
        /// remove accessors and Dispose pass it to Unadvise to end this sink's connection.
        /// </summary>
        public int m_dwCookie;
        /// <summary>
        /// In a sink made by the provider exactly one of these nineteen fields is non-null. Each
        /// remove accessor finds its sink by checking its own field for null and then comparing it
        /// with Equals.
        /// </summary>
        public _DImageViewerEvents_onClickEventHandler m_onClickDelegate;
        public _DImageViewerEvents_onDoubleClickEventHandler m_onDoubleClickDelegate;
        public _DImageViewerEvents_onImageReceivedEventHandler m_onImageReceivedDelegate;
        public _DImageViewerEvents_onConnectResponseReceivedEventHandler m_onConnectResponseReceivedDelegate;
        public _DImageViewerEvents_onConnectionLostEventHandler m_onConnectionLostDelegate;
        public _DImageViewerEvents_onExportCompletedEventHandler m_onExportCompletedDelegate;
        public _DImageViewerEvents_onAlarmsReceivedEventHandler m_onAlarmsReceivedDelegate;
        public _DImageViewerEvents_onAviInfoReceivedEventHandler m_onAviInfoReceivedDelegate;
        public _DImageViewerEvents_onMouseControlledPtzCenterEventHandler m_onMouseControlledPtzCenterDelegate;
        public _DImageViewerEvents_onMouseControlledPtzRectangleEventHandler m_onMouseControlledPtzRectangleDelegate;
        public _DImageViewerEvents_onScrollWheelEventHandler m_onScrollWheelDelegate;
        public _DImageViewerEvents_onMiddleButtonClickEventHandler m_onMiddleButtonClickDelegate;
        public _DImageViewerEvents_onRecordedImageDisplayedEventHandler m_onRecordedImageDisplayedDelegate;
        public _DImageViewerEvents_onGridMaskChangedEventHandler m_onGridMaskChangedDelegate;
        public _DImageViewerEvents_onLiveImageDisplayedEventHandler m_onLiveImageDisplayedDelegate;
        public _DImageViewerEvents_onRightClickEventHandler m_onRightClickDelegate;
        public _DImageViewerEvents_onLiveInformationStatePackageChangedEventHandler m_onLiveInformationStatePackageChangedDelegate;
        public _DImageViewerEvents_onPresetListReceivedEventHandler m_onPresetListReceivedDelegate;
        public _DImageViewerEvents_onSetPresetResponseReceivedEventHandler m_onSetPresetResponseReceivedDelegate;
        /// <summary>
        /// The null check turns a call for an event this sink does not serve into a no-op. A click
        /// therefore runs only in sinks created by an onClick add, and every other sink connected
        /// to the same control ignores it.
        /// </summary>
        public void onClick() { if (m_onClickDelegate != null) m_onClickDelegate(); }
        public void onDoubleClick() { if (m_onDoubleClickDelegate != null) m_onDoubleClickDelegate(); }
        public void onImageReceived() { if (m_onImageReceivedDelegate != null) m_onImageReceivedDelegate(); }
        public void onConnectResponseReceived() { if (m_onConnectResponseReceivedDelegate != null) m_onConnectResponseReceivedDelegate(); }
        public void onConnectionLost() { if (m_onConnectionLostDelegate != null) m_onConnectionLostDelegate(); }
        public void onExportCompleted() { if (m_onExportCompletedDelegate != null) m_onExportCompletedDelegate(); }
        public void onAlarmsReceived() { if (m_onAlarmsReceivedDelegate != null) m_onAlarmsReceivedDelegate(); }
        public void onAviInfoReceived() { if (m_onAviInfoReceivedDelegate != null) m_onAviInfoReceivedDelegate(); }
        public void onMouseControlledPtzCenter() { if (m_onMouseControlledPtzCenterDelegate != null) m_onMouseControlledPtzCenterDelegate(); }
        public void onMouseControlledPtzRectangle() { if (m_onMouseControlledPtzRectangleDelegate != null) m_onMouseControlledPtzRectangleDelegate(); }
        public void onScrollWheel() { if (m_onScrollWheelDelegate != null) m_onScrollWheelDelegate(); }
        public void onMiddleButtonClick() { if (m_onMiddleButtonClickDelegate != null) m_onMiddleButtonClickDelegate(); }
        public void onRecordedImageDisplayed() { if (m_onRecordedImageDisplayedDelegate != null) m_onRecordedImageDisplayedDelegate(); }
        public void onGridMaskChanged() { if (m_onGridMaskChangedDelegate != null) m_onGridMaskChangedDelegate(); }
        public void onLiveImageDisplayed() { if (m_onLiveImageDisplayedDelegate != null) m_onLiveImageDisplayedDelegate(); }
        public void onRightClick() { if (m_onRightClickDelegate != null) m_onRightClickDelegate(); }
        public void onLiveInformationStatePackageChanged() { if (m_onLiveInformationStatePackageChangedDelegate != null) m_onLiveInformationStatePackageChangedDelegate(); }
        public void onPresetListReceived() { if (m_onPresetListReceivedDelegate != null) m_onPresetListReceivedDelegate(); }
        public void onSetPresetResponseReceived() { if (m_onSetPresetResponseReceivedDelegate != null) m_onSetPresetResponseReceivedDelegate(); }
        /// <summary>
        /// The internal constructor limits creation to code in this assembly, such as the provider.
        /// Other code needs Activator.CreateInstance with nonPublic set to true, as the example
        /// program does.
        /// </summary>
        internal _DImageViewerEvents_SinkHelper() { }
    }
}
