#pragma warning disable 1591

namespace LIVEACTIVEXLib {
    
    
    /// <summary>
    /// ComImport tells the runtime that an existing COM object implements this interface, and the
    /// GUID identifies the dispinterface. FHidden marks it as hidden from type-library browsers,
    /// and FDispatchable marks it as callable through IDispatch.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("900145F7-5C4E-4B3F-B949-8FDC5AA426B4")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface _DLiveActiveX {
        
        /// <summary>
        /// The DispId alone selects the member on the control, so changing a number here would
        /// invoke a different control method at runtime with no compile-time error, while moving
        /// declarations around has no effect.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(5)]
        int Connect();
        
        [System.Runtime.InteropServices.DispIdAttribute(6)]
        int DisConnect();
        
        [System.Runtime.InteropServices.DispIdAttribute(7)]
        int SetActiveView(int iView);
        
        [System.Runtime.InteropServices.DispIdAttribute(8)]
        int GetActiveView();
        
        [System.Runtime.InteropServices.DispIdAttribute(9)]
        int GetCameraIndexFromView(int iView);
        
        [System.Runtime.InteropServices.DispIdAttribute(10)]
        int GetCameraCount();
        
        /// <summary>
        /// Returned strings come back as BSTRs; the interop marshaler turns each into a managed
        /// string and releases the native buffer, so callers never handle the BSTR themselves.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(11)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string GetCameraName(int iCameraIndex);
        
        [System.Runtime.InteropServices.DispIdAttribute(12)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string GetCameraModel(int iCameraIndex);
        
        /// <summary>
        /// Parameters with a b prefix are declared as int, not bool, so callers pass integer values
        /// straight through and no boolean marshaling takes place.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(13)]
        void EnableAudio(int iView, int bEnable);
        
        [System.Runtime.InteropServices.DispIdAttribute(14)]
        int ConnectToCamera(int iView, int iCameraIndex);
        
        [System.Runtime.InteropServices.DispIdAttribute(15)]
        void ChangeResolution(int iWidth, int iHeight);
        
        /// <summary>
        /// The twelve arguments are positional in the dispatch call, so reordering or dropping one
        /// here would shift every later value onto the wrong parameter of the control; only
        /// FontStyle is marshaled as a BSTR.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(16)]
        void SetOSDConfig(int icmd, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string FontStyle, int iFontSize, int iColorR, int iColorG, int iColorB, int iBColorR, int iBColorG, int iBColorB, int bHasEdge, int bBold, int iTransparency);
        
        /// <summary>
        /// UnmanagedType.Struct on the return means the control hands back a VARIANT, which the
        /// marshaler turns into whatever managed object fits its contents, so callers must cast or
        /// inspect the result before use.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(17)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)]
        object GetRawImage(int iView, int iVideoFormat);
        
        [System.Runtime.InteropServices.DispIdAttribute(18)]
        int GetDICount();
        
        [System.Runtime.InteropServices.DispIdAttribute(19)]
        int GetDOCount();
        
        [System.Runtime.InteropServices.DispIdAttribute(20)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string GetDIName(int iInputIndex);
        
        [System.Runtime.InteropServices.DispIdAttribute(21)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string GetDOName(int iOutputIndex);
        
        [System.Runtime.InteropServices.DispIdAttribute(22)]
        int GetDIStatus(int iInputIndex);
        
        [System.Runtime.InteropServices.DispIdAttribute(23)]
        int GetDOStatus(int iOutputIndex);
        
        [System.Runtime.InteropServices.DispIdAttribute(24)]
        void SetDOStatus(int iOutputIndex, int iValue);
        
        [System.Runtime.InteropServices.DispIdAttribute(25)]
        int GetPresetCount(int iView);
        
        [System.Runtime.InteropServices.DispIdAttribute(26)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string GetPresetName(int iView, int iPresetNum);
        
        [System.Runtime.InteropServices.DispIdAttribute(27)]
        int SetPreset(int iView, int iPresetNum, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string PresetName);
        
        [System.Runtime.InteropServices.DispIdAttribute(28)]
        void PTZZoomTele(int bStart);
        
        [System.Runtime.InteropServices.DispIdAttribute(29)]
        void PTZZoomWide(int bStart);
        
        [System.Runtime.InteropServices.DispIdAttribute(30)]
        void PTZUp(int bStart);
        
        [System.Runtime.InteropServices.DispIdAttribute(31)]
        void PTZDown(int bStart);
        
        [System.Runtime.InteropServices.DispIdAttribute(32)]
        void PTZLeft(int bStart);
        
        [System.Runtime.InteropServices.DispIdAttribute(33)]
        void PTZRight(int bStart);
        
        [System.Runtime.InteropServices.DispIdAttribute(34)]
        void PTZUpLeft(int bStart);
        
        [System.Runtime.InteropServices.DispIdAttribute(35)]
        void PTZUpRight(int bStart);
        
        [System.Runtime.InteropServices.DispIdAttribute(36)]
        void PTZDownLeft(int bStart);
        
        [System.Runtime.InteropServices.DispIdAttribute(37)]
        void PTZDownRight(int bStart);
        
        [System.Runtime.InteropServices.DispIdAttribute(38)]
        void PTZHome();
        
        [System.Runtime.InteropServices.DispIdAttribute(39)]
        void PTZPatrol(int bStart);
        
        [System.Runtime.InteropServices.DispIdAttribute(40)]
        void PTZFocusNear(int bStart);
        
        [System.Runtime.InteropServices.DispIdAttribute(41)]
        void PTZFocusFar(int bStart);
        
        [System.Runtime.InteropServices.DispIdAttribute(42)]
        void Play();
        
        [System.Runtime.InteropServices.DispIdAttribute(43)]
        void Stop();
        
        [System.Runtime.InteropServices.DispIdAttribute(44)]
        void Drop();
        
        /// <summary>
        /// FileName is marshaled as a BSTR that lives only for the duration of this call.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(45)]
        int Snapshot(int iView, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string FileName);
        
        [System.Runtime.InteropServices.DispIdAttribute(46)]
        void SetView1x1();
        
        [System.Runtime.InteropServices.DispIdAttribute(47)]
        void SetView2x2();
        
        [System.Runtime.InteropServices.DispIdAttribute(48)]
        void SetView3x3();
        
        [System.Runtime.InteropServices.DispIdAttribute(49)]
        void SetView4x4();
        
        [System.Runtime.InteropServices.DispIdAttribute(50)]
        void SetViewFullScreen();
        
        [System.Runtime.InteropServices.DispIdAttribute(51)]
        int GetRawImageWidth(int iView);
        
        [System.Runtime.InteropServices.DispIdAttribute(52)]
        int GetRawImageHeight(int iView);
        
        [System.Runtime.InteropServices.DispIdAttribute(53)]
        void PTZPresetGO(int iView, int iPresetNum);
        
        [System.Runtime.InteropServices.DispIdAttribute(54)]
        int IsFullScreen();
        
        /// <summary>
        /// -552 is the standard OLE dispatch ID reserved for a control's About box; negative IDs
        /// belong to standard members and are not picked per control.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-552)]
        void AboutBox();
    }
    
    /// <summary>
    /// Unlike the control interface above, this one has no FHidden flag. The control calls into an
    /// object that implements it, so a managed sink must expose OnEvent under DispId 1 to receive
    /// callbacks.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.GuidAttribute("3FC96073-0A1F-4647-9678-7BA72B4946A2")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface _DLiveActiveXEvents {
        
        /// <summary>
        /// Both arguments are plain ints whose identifiers and payloads are defined by the control,
        /// not by this declaration.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        void OnEvent(int iEventID, int iParameter);
    }
    
    /// <summary>
    /// The delegate mirrors OnEvent parameter for parameter, so a wrapper can forward each callback
    /// to managed subscribers. ComVisible(false) keeps the delegate out of any type library
    /// exported from this assembly.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _DLiveActiveXEvents_OnEventEventHandler(int iEventID, int iParameter);
}
#pragma warning restore 1591
