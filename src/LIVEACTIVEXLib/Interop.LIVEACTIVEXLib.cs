#pragma warning disable CS1591

namespace LIVEACTIVEXLib
{
    [global::System.Runtime.InteropServices.ComImport()]
    [global::System.Runtime.InteropServices.Guid("019C374F-89BE-4B41-9FCC-D32B7E2F455C")]
    [global::System.Runtime.InteropServices.ComSourceInterfacesAttribute("LIVEACTIVEXLib._DLiveActiveXEvents\0\0")]
    [global::System.Runtime.InteropServices.ClassInterfaceAttribute(global::System.Runtime.InteropServices.ClassInterfaceType.None)]
    [global::System.Runtime.InteropServices.TypeLibTypeAttribute(global::System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate | global::System.Runtime.InteropServices.TypeLibTypeFlags.FControl)]
    public partial class LiveActiveXClass : global::LIVEACTIVEXLib._DLiveActiveX, global::LIVEACTIVEXLib.LiveActiveX, global::LIVEACTIVEXLib._DLiveActiveXEvents_Event
    {
        
        /// <summary>
        /// Dispatch ID 5 is the key the runtime uses to reach this member on the native object. The
        /// IDs below run 5 through 54 in declaration order, and changing one would make the call
        /// reach whichever native member owns the new ID. The int result is marshaled as a 32-bit
        /// signed value, and its meaning is defined by the control, not here.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(5)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.I4)]
        public virtual extern int Connect();
        
        /// <summary>
        /// Takes no arguments and hands back the control's 32-bit result unchanged. Managed callers
        /// must use the spelling `DisConnect` as declared, while the native side is reached through
        /// dispatch ID 6.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(6)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.I4)]
        public virtual extern int DisConnect();
        
        /// <summary>
        /// `iView` is passed by value as a plain 32-bit int with no managed range check, so any
        /// value, negative included, goes straight to the control.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(7)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.I4)]
        public virtual extern int SetActiveView(
                    int iView);
        
        /// <summary>
        /// The int result has the same type as the `iView` argument taken by `SetActiveView` and
        /// the other per-view members, so it can be passed straight into them.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(8)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.I4)]
        public virtual extern int GetActiveView();
        
        /// <summary>
        /// Takes a view number and returns an int of the same type that `GetCameraName`,
        /// `GetCameraModel` and `ConnectToCamera` accept as their camera index.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(9)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.I4)]
        public virtual extern int GetCameraIndexFromView(
                    int iView);
        
        /// <summary>
        /// Nothing is cached on the managed side, so each call makes a fresh round trip to the
        /// native object and returns whatever count it reports at that moment.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(10)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.I4)]
        public virtual extern int GetCameraCount();
        
        /// <summary>
        /// The native BSTR result is converted to a managed string by the interop marshaler, which
        /// also frees the native copy. A null BSTR arrives as null, so callers should allow for a
        /// null name.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(11)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)]
        public virtual extern string GetCameraName(
                    int iCameraIndex);
        
        /// <summary>
        /// Marshaled the same way as `GetCameraName` and taking the same index parameter, but it is
        /// a separate dispatch ID and a separate round trip to the native object.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(12)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)]
        public virtual extern string GetCameraModel(
                    int iCameraIndex);
        
        /// <summary>
        /// There is no return value to check after this call. `bEnable` is an int, not a bool, so
        /// the control sees exactly the integer passed rather than a normalized true or false.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(13)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void EnableAudio(
                    int iView, 
                    int bEnable);
        
        /// <summary>
        /// The view comes first and the camera index second. Both are int, so swapping them still
        /// compiles, and the argument order has to be checked by hand.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(14)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.I4)]
        public virtual extern int ConnectToCamera(
                    int iView, 
                    int iCameraIndex);
        
        /// <summary>
        /// Width comes before height, both as plain ints with no validation here. Unlike most
        /// members in this class, it takes no view argument.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(15)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void ChangeResolution(
                    int iWidth, 
                    int iHeight);
        
        /// <summary>
        /// Sends twelve values in one call: a command int, a font-style string marshaled as a BSTR,
        /// a size, two groups of three ints named R, G and B, two int flags and a transparency int.
        /// Each channel is a separate int, so nothing here limits it to 0–255. Every argument
        /// except the string is int, so misordering is not caught at compile time.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(16)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void SetOSDConfig(
                    int icmd, 
                    [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)] 
                    string FontStyle, 
                    int iFontSize, 
                    int iColorR, 
                    int iColorG, 
                    int iColorB, 
                    int iBColorR, 
                    int iBColorG, 
                    int iBColorB, 
                    int bHasEdge, 
                    int bBold, 
                    int iTransparency);
        
        /// <summary>
        /// `UnmanagedType.Struct` on an object return means the value comes back as a VARIANT. The
        /// runtime type of the object depends on what the control stores in it, and an empty
        /// VARIANT arrives as null, so callers must check the type before casting.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(17)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Struct)]
        public virtual extern object GetRawImage(
                    int iView, 
                    int iVideoFormat);
        
        /// <summary>
        /// Returns a 32-bit count. `GetDIName` and `GetDIStatus` take an `iInputIndex` of the same
        /// int type.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(18)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.I4)]
        public virtual extern int GetDICount();
        
        /// <summary>
        /// Counterpart count for the three members that take `iOutputIndex`: `GetDOName`,
        /// `GetDOStatus` and `SetDOStatus`.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(19)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.I4)]
        public virtual extern int GetDOCount();
        
        /// <summary>
        /// As with the other string-returning members, the BSTR is copied into a managed string and
        /// the native buffer is released by the marshaler.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(20)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)]
        public virtual extern string GetDIName(
                    int iInputIndex);
        
        /// <summary>
        /// Takes the same `iOutputIndex` parameter as `GetDOStatus` and `SetDOStatus` and returns
        /// the control's text as a managed string, or null for a null BSTR.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(21)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)]
        public virtual extern string GetDOName(
                    int iOutputIndex);
        
        /// <summary>
        /// The status comes back as a raw int with no mapping to an enum, so interpreting each
        /// value is left entirely to the caller.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(22)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.I4)]
        public virtual extern int GetDIStatus(
                    int iInputIndex);
        
        /// <summary>
        /// Returns an int, the same type that `SetDOStatus` accepts as `iValue` for the same output
        /// index.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(23)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.I4)]
        public virtual extern int GetDOStatus(
                    int iOutputIndex);
        
        /// <summary>
        /// Returns nothing, so this call gives the caller no result code to inspect. Both arguments
        /// are plain ints and are forwarded without checks.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(24)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void SetDOStatus(
                    int iOutputIndex, 
                    int iValue);
        
        /// <summary>
        /// Unlike the digital input and output counts, this count takes a view argument, so it can
        /// differ from one view to another.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(25)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.I4)]
        public virtual extern int GetPresetCount(
                    int iView);
        
        /// <summary>
        /// Takes the view and the preset number in that order. The name is marshaled back from a
        /// BSTR into a managed string, or null if the control returns a null BSTR.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(26)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)]
        public virtual extern string GetPresetName(
                    int iView, 
                    int iPresetNum);
        
        /// <summary>
        /// For the duration of the call, the marshaler allocates a BSTR for `PresetName` and frees
        /// it afterward. A null string is sent as a null BSTR, and the int result is returned as
        /// is.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(27)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.I4)]
        public virtual extern int SetPreset(
                    int iView, 
                    int iPresetNum, 
                    [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)] 
                    string PresetName);
        
        /// <summary>
        /// This and each PTZ movement member after it up to `PTZFocusFar`, except `PTZHome`, take a
        /// single int named `bStart` and return nothing. None of them takes a view argument.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(28)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void PTZZoomTele(
                    int bStart);
        
        /// <summary>
        /// Shares its exact signature with `PTZZoomTele`, so only the dispatch ID, 29 here against
        /// 28, tells the two apart on the native side.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(29)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void PTZZoomWide(
                    int bStart);
        
        /// <summary>
        /// Because `bStart` is an int, the control receives exactly the integer passed, not a
        /// normalized boolean.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(30)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void PTZUp(
                    int bStart);
        
        /// <summary>
        /// Reached through dispatch ID 31 with no return value, so no status comes back from this
        /// call.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(31)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void PTZDown(
                    int bStart);
        
        /// <summary>
        /// Same single-int, void signature as the other direction members. Only dispatch ID 32
        /// distinguishes it from `PTZRight` below.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(32)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void PTZLeft(
                    int bStart);
        
        [global::System.Runtime.InteropServices.DispIdAttribute(33)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void PTZRight(
                    int bStart);
        
        /// <summary>
        /// The four diagonal members that start here hold consecutive dispatch IDs 34 to 37 and
        /// share one signature.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(34)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void PTZUpLeft(
                    int bStart);
        
        [global::System.Runtime.InteropServices.DispIdAttribute(35)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void PTZUpRight(
                    int bStart);
        
        [global::System.Runtime.InteropServices.DispIdAttribute(36)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void PTZDownLeft(
                    int bStart);
        
        [global::System.Runtime.InteropServices.DispIdAttribute(37)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void PTZDownRight(
                    int bStart);
        
        /// <summary>
        /// The only PTZ member here that takes no parameter at all.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(38)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void PTZHome();
        
        /// <summary>
        /// Takes the same `bStart` int as the movement members and, like them, returns nothing.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(39)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void PTZPatrol(
                    int bStart);
        
        /// <summary>
        /// The two focus members take the same single int as the movement members, with dispatch
        /// IDs 40 and 41.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(40)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void PTZFocusNear(
                    int bStart);
        
        [global::System.Runtime.InteropServices.DispIdAttribute(41)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void PTZFocusFar(
                    int bStart);
        
        /// <summary>
        /// `Play`, `Stop` and `Drop` take no arguments and return nothing. They hold dispatch IDs
        /// 42 to 44.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(42)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void Play();
        
        [global::System.Runtime.InteropServices.DispIdAttribute(43)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void Stop();
        
        [global::System.Runtime.InteropServices.DispIdAttribute(44)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void Drop();
        
        /// <summary>
        /// `FileName` is marshaled as a BSTR for the duration of the call and is handed over
        /// without any managed-side checks. The int result is the control's status.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(45)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.I4)]
        public virtual extern int Snapshot(
                    int iView, 
                    [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.BStr)] 
                    string FileName);
        
        /// <summary>
        /// The five layout members starting here, 1x1 through 4x4 and full screen, take no
        /// arguments and hold consecutive dispatch IDs 46 to 50.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(46)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void SetView1x1();
        
        [global::System.Runtime.InteropServices.DispIdAttribute(47)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void SetView2x2();
        
        [global::System.Runtime.InteropServices.DispIdAttribute(48)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void SetView3x3();
        
        [global::System.Runtime.InteropServices.DispIdAttribute(49)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void SetView4x4();
        
        /// <summary>
        /// `IsFullScreen` further down returns an int rather than a bool, so the state set here is
        /// read back as a plain integer.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(50)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void SetViewFullScreen();
        
        /// <summary>
        /// Unlike most int-returning members, no MarshalAs is applied to the return. An int return
        /// is marshaled as a 32-bit value by default, so the result is the same.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(51)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern int GetRawImageWidth(
                    int iView);
        
        /// <summary>
        /// Takes the same `iView` as `GetRawImage` and `GetRawImageWidth`, so all three can be
        /// queried for one view.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(52)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern int GetRawImageHeight(
                    int iView);
        
        /// <summary>
        /// Unlike the other PTZ members, this one takes a view and a preset number, the same pair
        /// of ints that `GetPresetName` and `SetPreset` take.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(53)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void PTZPresetGO(
                    int iView, 
                    int iPresetNum);
        
        /// <summary>
        /// Returns a plain int, not a bool, with no explicit MarshalAs. Callers should compare it
        /// against the values the control defines rather than assume only 0 and 1.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(54)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern int IsFullScreen();
        
        /// <summary>
        /// Dispatch ID -552 is the standard ID that OLE control containers use for a control's
        /// About box, which is why it sits outside the 5 to 54 range.
        /// </summary>
        [global::System.Runtime.InteropServices.DispIdAttribute(-552)]
        [global::System.Runtime.CompilerServices.MethodImplAttribute(global::System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | global::System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern void AboutBox();
    }
    
    /// <summary>
    /// An object the native control can call back through `_DLiveActiveXEvents`: each `OnEvent`
    /// call it receives is handed to `m_OnEventDelegate`. It is sealed and hidden in the type
    /// library, and `ClassInterfaceType.None` means COM sees only the implemented interface, not a
    /// class interface.
    /// </summary>
    [global::System.Runtime.InteropServices.TypeLibTypeAttribute(global::System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    [global::System.Runtime.InteropServices.ClassInterfaceAttribute(global::System.Runtime.InteropServices.ClassInterfaceType.None)]
    public sealed class _DLiveActiveXEvents_SinkHelper : _DLiveActiveXEvents
    {
        
        /// <summary>
        /// Whatever is assigned here runs on each `OnEvent`, and null means incoming events are
        /// dropped. Delegates can be combined, so one value can carry several handlers.
        /// </summary>
        public _DLiveActiveXEvents_OnEventEventHandler m_OnEventDelegate;
        
        /// <summary>
        /// Public and set to 0 by the constructor. This class never reads or changes it afterward.
        /// </summary>
        public int m_dwCookie;
        
        /// <summary>
        /// Receives the native event with its two ints and passes them on unchanged; for example,
        /// `OnEvent(3, 1)` calls the delegate with (3, 1). It returns nothing, so handlers cannot
        /// send a result back to the control.
        /// </summary>
        public void OnEvent(int a, int b)
        {
            // Without this check, a call arriving before any handler is assigned would throw
            // `NullReferenceException` back into the native caller.
            if ((this.m_OnEventDelegate != null))
            {
                // Calls every handler combined into the delegate, in the order they were added. An
                // exception from one handler stops the handlers after it.
                this.m_OnEventDelegate(a, b);
            }
        }
        
        /// <summary>
        /// Internal, so only code in this assembly can create a sink. A new sink starts with no
        /// handler and a zero in `m_dwCookie`.
        /// </summary>
        internal _DLiveActiveXEvents_SinkHelper()
        {
            // Both assignments restate the defaults the fields already have, so a new sink does
            // nothing with events until a delegate is assigned.
            this.m_dwCookie = 0;
            this.m_OnEventDelegate = null;
        }
    }
}
