/*
 * Declares the COM interop surface for taking transactions from native code. It has a dual
 * interface that callers go through, an IDispatch-only event interface with a matching delegate
 * for the acknowledgement callback, and fixed-layout structs. The structs' field order, packing
 * and inline array lengths set the native byte layout. No logic runs here: the runtime binds calls
 * by GUID, by dispatch ID and, for the dual interface, by declaration order. GetTransaction hands
 * back one transaction as separate out values rather than as a struct.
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
    
    
    /// <summary>
    /// The interface is flagged dual and has no InterfaceType attribute, so early-bound calls go
    /// through the vtable in declaration order. Reordering, inserting or removing a member shifts
    /// every later slot. The DispId values only matter to late-bound IDispatch callers.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual)]
    [Guid("892D329D-07E4-41C5-98C9-36DB42EAF1CF")]
    [ComImport()]
    public interface IMinonoTransactionsClient
    {
        
        [DispId(201)]
        void SetParameters([In()] int aport);
        
        [DispId(203)]
        bool IsControllerConnected([In(), MarshalAs(UnmanagedType.BStr)] string aip);
        
        /// <summary>
        /// All eleven results come back through out parameters, and the interop marshaler turns the
        /// returned BSTR for asrcip into a managed string. aeventid is a 64-bit long while the
        /// other numeric outputs are 16-bit shorts, so the native signature must use the same width
        /// behind each pointer.
        /// </summary>
        [DispId(205)]
        int GetTransaction(
                    out int auid, 
                    [MarshalAs(UnmanagedType.BStr)] out string asrcip, 
                    out short aid, 
                    out short ayear, 
                    out short amonth, 
                    out short aday, 
                    out short ahour, 
                    out short amin, 
                    out short asec, 
                    out long aeventid, 
                    out short acode);
        
        [DispId(206)]
        bool TransactionAvailable();
        
        [DispId(207)]
        int GetTransactionCount();
    }
    
    /// <summary>
    /// This interface is IDispatch-only, so the event arrives through Invoke with DispId 201 and
    /// member order plays no part. The out bool gives the handler a way to report acknowledgement
    /// back to the caller.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    [Guid("3AE6DBA9-F3F2-4B44-B0C1-87E8C9093CA4")]
    [ComImport()]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface IMinonoTransactionsClientEvents
    {
        
        [DispId(201)]
        void OnTransactionAvailable(out bool aacknowledged);
    }
    
    /// <summary>
    /// The delegate has the same signature as OnTransactionAvailable so a handler can be bound to
    /// that event. ComVisible(false) keeps the delegate type out of what COM sees.
    /// </summary>
    [ComVisible(false)]
    public delegate void IMinonoTransactionsClientEvents_OnTransactionAvailableEventHandler(out bool aacknowledged);
    
    /// <summary>
    /// Pack=2 with only shorts and bytes: the four shorts take 8 bytes and Reserve1 adds 22, for 30
    /// bytes with no padding.
    /// </summary>
    [Guid("13099AB2-8E67-48F0-916A-AE5D63CFD87E")]
    [StructLayout(LayoutKind.Sequential, Pack=2)]
    public struct IOIndOutputParameterStruct
    {
        
        public short OutputID;
        
        public short OutputTypeID;
        
        public short TimeZone;
        
        public short aConfig;
        
        /// <summary>
        /// ByValArray fields are stored inline in the struct. A default struct leaves the array
        /// null, so create it with exactly SizeConst elements before passing the struct to native
        /// code.
        /// </summary>
        [MarshalAs(UnmanagedType.ByValArray, SizeConst=22)]
        public byte[] Reserve1;
    }
    
    /// <summary>
    /// The five shorts take 10 bytes and Reserve1 adds 15, giving 25. The size is padded to 26 so
    /// it is a multiple of the 2-byte alignment.
    /// </summary>
    [Guid("E63C14D2-02D2-4F82-999F-DD37114DEE7D")]
    [StructLayout(LayoutKind.Sequential, Pack=2)]
    public struct IOInputParameterStruct
    {
        
        public short InputID;
        
        public short InputType;
        
        public short Parameter;
        
        public short TimeZone;
        
        public short OutPareGroup;
        
        [MarshalAs(UnmanagedType.ByValArray, SizeConst=15)]
        public byte[] Reserve1;
    }
    
    /// <summary>
    /// OutParaSet takes offsets 0-1 and the eight mask bytes end at offset 10. The four ExtOutID
    /// shorts end at 18, and Reserve1 brings the total to 34 bytes.
    /// </summary>
    [Guid("AE5132B5-173C-4D13-A999-00CCBE07CF95")]
    [StructLayout(LayoutKind.Sequential, Pack=2)]
    public struct IOOutputParameterStruct
    {
        
        public short OutParaSet;
        
        public byte LocalOutMask1;
        
        public byte LocalOutMask2;
        
        public byte LocalOutMask3;
        
        public byte LocalOutMask4;
        
        public byte LocalOutMask5;
        
        public byte LocalOutMask6;
        
        public byte LocalOutMask7;
        
        public byte LocalOutMask8;
        
        public short ExtOutID1;
        
        public short ExtOutID2;
        
        public short ExtOutID3;
        
        public short ExtOutID4;
        
        [MarshalAs(UnmanagedType.ByValArray, SizeConst=16)]
        public byte[] Reserve1;
    }
    
    /// <summary>
    /// Pack=4 lets the int fields align on 4 bytes. The six shorts and Reserve1 fill offsets 0 to
    /// 19, and AlarmPin starts at 20. Every field after AlarmPin moves with the size of ten
    /// AutoPinTimezoneStruct2 elements.
    /// </summary>
    [Guid("81861A67-6DAD-4ACF-9FAE-47B9FCE89CB9")]
    [StructLayout(LayoutKind.Sequential, Pack=4)]
    public struct IOParameterStruct
    {
        
        public short AlarmMode;
        
        public short ArmingTimeZone;
        
        public short ArmExitDelay;
        
        public short ArmSchDelay;
        
        public short ArmAutoDelay;
        
        public short SirenDelayTimer;
        
        [MarshalAs(UnmanagedType.ByValArray, SizeConst=8)]
        public byte[] Reserve1;
        
        [MarshalAs(UnmanagedType.ByValArray, SizeConst=10)]
        public AutoPinTimezoneStruct2[] AlarmPin;
        
        public int AlarmInputMask;
        
        public int AlarmInputMask24Hr;
        
        public int AlarmInputLogic;
        
        public int AlarmOutputLogic;
        
        public int AlarmInputMask1;
        
        public int AlarmInputMask24Hr1;
        
        public int AlarmInputLogic1;
        
        public int AlarmOutputLogic1;
        
        [MarshalAs(UnmanagedType.ByValArray, SizeConst=15)]
        public byte[] Reserve2;
    }
    
    /// <summary>
    /// Four 2-byte fields plus 40 reserve bytes make 48 bytes.
    /// </summary>
    [Guid("8E9A2D77-C28C-40E9-ADCF-422A15061212")]
    [StructLayout(LayoutKind.Sequential, Pack=2)]
    public struct InternalOutputControlByTypeParameterStruct
    {
        
        public short ControlID;
        
        public short ControlType;
        
        public ushort CtrStatus;
        
        public short Conf;
        
        [MarshalAs(UnmanagedType.ByValArray, SizeConst=40)]
        public byte[] Reserve1;
    }
    
    /// <summary>
    /// Each mask is followed by its status as an unsigned 16-bit pair. ControlID, the eight ushorts
    /// and the four Conf shorts take 26 bytes, and the 32 reserve bytes bring the total to 58.
    /// </summary>
    [Guid("485D2D3E-2A4D-493D-AFC4-6E52A70B9BC5")]
    [StructLayout(LayoutKind.Sequential, Pack=2)]
    public struct InternalOutputControlParameterStruct
    {
        
        public short ControlID;
        
        public ushort CtrMask1;
        
        public ushort CtrStatus1;
        
        public ushort CtrMask2;
        
        public ushort CtrStatus2;
        
        public ushort CtrMask3;
        
        public ushort CtrStatus3;
        
        public ushort CtrMask4;
        
        public ushort CtrStatus4;
        
        public short Conf1;
        
        public short Conf2;
        
        public short Conf3;
        
        public short Conf4;
        
        [MarshalAs(UnmanagedType.ByValArray, SizeConst=32)]
        public byte[] Reserve1;
    }
    
    /// <summary>
    /// The string fields marshal as pointers, so this struct holds three 4- or 8-byte pointers
    /// rather than inline text. LPWStr, as Mono marshals no BStr field of a struct.
    /// </summary>
    [Guid("F6C577EC-7048-458D-A1E2-FA591B7EBAF1")]
    [StructLayout(LayoutKind.Sequential, Pack=4)]
    public struct LCDMessageStruct
    {
        
        /// <summary>
        /// Each LPWStr field is passed as a pointer to a native UTF-16 copy of the string, and a
        /// null managed string becomes a null pointer.
        /// </summary>
        [MarshalAs(UnmanagedType.LPWStr)]
        public string FirstLine;
        
        [MarshalAs(UnmanagedType.LPWStr)]
        public string SecondLine;
        
        [MarshalAs(UnmanagedType.LPWStr)]
        public string ThirdLine;
    }
    
    /// <summary>
    /// Ten 13-byte elements make 130 bytes, with no padding under Pack=1.
    /// </summary>
    [StructLayout(LayoutKind.Sequential, Pack=1)]
    public struct LiftAccessRangeArrayStruct
    {
        
        [MarshalAs(UnmanagedType.ByValArray, SizeConst=10)]
        public LiftAccessRangeStruct[] LifeAccessRange;
    }
    
    [StructLayout(LayoutKind.Sequential, Pack=1)]
    public struct LiftAccessRangeStruct
    {
        
        public byte LiftAccessNo;
        
        public byte LiftStartRange1;
        
        public byte LiftEndRange1;
        
        public byte LiftStartRange2;
        
        public byte LiftEndRange2;
        
        public byte LiftStartRange3;
        
        public byte LiftEndRange3;
        
        public byte LiftStartRange4;
        
        public byte LiftEndRange4;
        
        public byte LiftStartRange5;
        
        public byte LiftEndRange5;
        
        public byte LiftStartRange6;
        
        public byte LiftEndRange6;
    }
    
    /// <summary>
    /// Pack=1 still holds the string fields as pointers, so offsets after them depend on pointer
    /// size. LPWStr, as Mono marshals no BStr field of a struct.
    /// </summary>
    [StructLayout(LayoutKind.Sequential, Pack=1)]
    public struct NetworkParameterStruct
    {
        
        /// <summary>
        /// Traced with 8-byte pointers: Mode is 0-1 and IP is at 2, then DestTCPPort 42, SrcIP 44,
        /// SrcUDPPort 52, InfoDestIP 54, InfoDestPort 62, DeviceName 64 and Password 72, for 80
        /// bytes. With 4-byte pointers the same fields fall at 2, 22, 24, 28, 30, 34, 36 and 40,
        /// for 44 bytes.
        /// </summary>
        [MarshalAs(UnmanagedType.ByValArray, SizeConst=2)]
        public byte[] Mode;
        
        [MarshalAs(UnmanagedType.LPWStr)]
        public string IP;
        
        [MarshalAs(UnmanagedType.LPWStr)]
        public string MAC;
        
        [MarshalAs(UnmanagedType.LPWStr)]
        public string GateWayIP;
        
        [MarshalAs(UnmanagedType.LPWStr)]
        public string NetMask;
        
        [MarshalAs(UnmanagedType.LPWStr)]
        public string DestIP;
        
        public short DestTCPPort;
        
        [MarshalAs(UnmanagedType.LPWStr)]
        public string SrcIP;
        
        public short SrcUDPPort;
        
        [MarshalAs(UnmanagedType.LPWStr)]
        public string InfoDestIP;
        
        public short InfoDestPort;
        
        [MarshalAs(UnmanagedType.LPWStr)]
        public string DeviceName;
        
        [MarshalAs(UnmanagedType.LPWStr)]
        public string Password;
    }
    
    /// <summary>
    /// Ten 8-byte channel entries make 80 bytes.
    /// </summary>
    [StructLayout(LayoutKind.Sequential, Pack=1)]
    public struct OutputSirenChannelTimezoneArrayStruct
    {
        
        [MarshalAs(UnmanagedType.ByValArray, SizeConst=10)]
        public OutputSirenChannelTimezoneStruct[] OutputSirenChannelTimezone;
    }
    
    [StructLayout(LayoutKind.Sequential, Pack=1)]
    public struct OutputSirenChannelTimezoneStruct
    {
        
        [MarshalAs(UnmanagedType.ByValArray, SizeConst=8)]
        public byte[] ChannelTimeZone;
    }
    
    /// <summary>
    /// Ten 4-byte holiday entries make 40 bytes.
    /// </summary>
    [StructLayout(LayoutKind.Sequential, Pack=1)]
    public struct OutputSirenHolidayTimesetArrayStruct
    {
        
        [MarshalAs(UnmanagedType.ByValArray, SizeConst=10)]
        public OutputSirenHolidayTimesetStruct[] OutputSirenHolidayTimeset;
    }
    
    [StructLayout(LayoutKind.Sequential, Pack=1)]
    public struct OutputSirenHolidayTimesetStruct
    {
        
        public byte HolidayNo;
        
        public byte HolidayMon;
        
        public byte HolidayDay;
        
        public byte HolidayTimeSet;
    }
    
    /// <summary>
    /// Ten 3-byte entries make 30 bytes.
    /// </summary>
    [StructLayout(LayoutKind.Sequential, Pack=1)]
    public struct OutputSirenOnOffArrayStruct
    {
        
        [MarshalAs(UnmanagedType.ByValArray, SizeConst=10)]
        public OutputSirenOnOffStruct[] OutputSirenOnOff;
    }
    
    [StructLayout(LayoutKind.Sequential, Pack=1)]
    public struct OutputSirenOnOffStruct
    {
        
        public byte ChannelNo;
        
        public byte SirenOnOffMin;
        
        public byte SirenOnOffSec;
    }
    
    /// <summary>
    /// Ten 5-byte entries make 50 bytes.
    /// </summary>
    [StructLayout(LayoutKind.Sequential, Pack=1)]
    public struct OutputSirenTimeDurationArrayStruct
    {
        
        [MarshalAs(UnmanagedType.ByValArray, SizeConst=10)]
        public OutputSirenTimeDurationStruct[] OutputSirenTimeNDuration;
    }
    
    [StructLayout(LayoutKind.Sequential, Pack=1)]
    public struct OutputSirenTimeDurationStruct
    {
        
        public byte OutputTimeNDurationNo;
        
        public byte OutputTimeHr;
        
        public byte OutputTimeMin;
        
        public byte OutputDurationMin;
        
        public byte OutputDurationSec;
    }
    
    /// <summary>
    /// Each element is one number byte plus twelve inline bytes, so ten elements take 130 bytes.
    /// </summary>
    [StructLayout(LayoutKind.Sequential, Pack=1)]
    public struct OutputSirenTimesetArrayStruct
    {
        
        [MarshalAs(UnmanagedType.ByValArray, SizeConst=10)]
        public OutputSirenTimesetStruct[] OutputSirenTimeSet;
    }
    
    [StructLayout(LayoutKind.Sequential, Pack=1)]
    public struct OutputSirenTimesetStruct
    {
        
        public byte OutputTimeSetNo;
        
        [MarshalAs(UnmanagedType.ByValArray, SizeConst=12)]
        public byte[] OutputTimeNDuration;
    }
    
    /// <summary>
    /// Ten 8-byte entries make 80 bytes. Each entry is a number byte followed by one byte per
    /// weekday, Monday to Sunday.
    /// </summary>
    [StructLayout(LayoutKind.Sequential, Pack=1)]
    public struct OutputSirenTimezoneArrayStruct
    {
        
        [MarshalAs(UnmanagedType.ByValArray, SizeConst=10)]
        public OutputSirenTimezoneStruct[] OutputSirenTimeZone;
    }
    
    [StructLayout(LayoutKind.Sequential, Pack=1)]
    public struct OutputSirenTimezoneStruct
    {
        
        public byte OutputTimeZoneNo;
        
        public byte MonSirenTimeSet;
        
        public byte TueSirenTimeSet;
        
        public byte WedSirenTimeSet;
        
        public byte ThuSirenTimeSet;
        
        public byte FriSirenTimeSet;
        
        public byte SatSirenTimeSet;
        
        public byte SunSirenTimeSet;
    }
    
    /// <summary>
    /// Two shorts and six single bytes end at offset 10. Twenty reserve bytes bring it to 30,
    /// already a multiple of 2, so no padding is added.
    /// </summary>
    [Guid("3F3125CF-395C-451C-85B3-71B469BABDE1")]
    [StructLayout(LayoutKind.Sequential, Pack=2)]
    public struct OutputTypeParameterStruct
    {
        
        public short OutputTypeID;
        
        public short Type;
        
        public byte OTHour;
        
        public byte OTMinute;
        
        public byte OTSec;
        
        public byte DOTHour;
        
        public byte DOTMinute;
        
        public byte DOTSec;
        
        [MarshalAs(UnmanagedType.ByValArray, SizeConst=20)]
        public byte[] Reserve1;
    }
    
    [StructLayout(LayoutKind.Sequential, Pack=1)]
    public struct TenByteArrayStruct
    {
        
        [MarshalAs(UnmanagedType.ByValArray, SizeConst=10)]
        public byte[] id;
    }
    
    /// <summary>
    /// The elements are 32-bit int, so the inline array takes 40 bytes, against 10 for
    /// TenByteArrayStruct.
    /// </summary>
    [StructLayout(LayoutKind.Sequential, Pack=1)]
    public struct TenLongArrayStruct
    {
        
        [MarshalAs(UnmanagedType.ByValArray, SizeConst=10)]
        public int[] id;
    }
    
    /// <summary>
    /// Ten 13-byte entries make 130 bytes. Each entry is a number byte followed by three start/end
    /// hour-minute groups.
    /// </summary>
    [StructLayout(LayoutKind.Sequential, Pack=1)]
    public struct TimesetArrayStruct
    {
        
        [MarshalAs(UnmanagedType.ByValArray, SizeConst=10)]
        public TimesetStruct[] TimeSet;
    }
    
    [StructLayout(LayoutKind.Sequential, Pack=1)]
    public struct TimesetStruct
    {
        
        public byte TimesetNo;
        
        public byte StartTimeHour1;
        
        public byte StartTimeMin1;
        
        public byte EndTimeHour1;
        
        public byte EndTimeMin1;
        
        public byte StartTimeHour2;
        
        public byte StartTimeMin2;
        
        public byte EndTimeHour2;
        
        public byte EndTimeMin2;
        
        public byte StartTimeHour3;
        
        public byte StartTimeMin3;
        
        public byte EndTimeHour3;
        
        public byte EndTimeMin3;
    }
    
    /// <summary>
    /// Ten 10-byte entries make 100 bytes. Each entry has a number byte, one byte per weekday and
    /// two reserved bytes.
    /// </summary>
    [StructLayout(LayoutKind.Sequential, Pack=1)]
    public struct TimezoneArrayStruct
    {
        
        [MarshalAs(UnmanagedType.ByValArray, SizeConst=10)]
        public TimezoneStruct[] TimeZone;
    }
    
    [StructLayout(LayoutKind.Sequential, Pack=1)]
    public struct TimezoneStruct
    {
        
        public byte TimeZoneNo;
        
        public byte MonTimeSet;
        
        public byte TueTimeSet;
        
        public byte WedTimeSet;
        
        public byte ThuTimeSet;
        
        public byte FriTimeSet;
        
        public byte SatTimeSet;
        
        public byte SunTimeSet;
        
        public byte Reserved1;
        
        public byte Reserved2;
    }
    
    /// <summary>
    /// Pack=1 leaves no padding, so Year sits unaligned at offset 1 and the date and time bytes
    /// fill 3 to 7. EventID is at 8 and Code at 12, for 13 bytes in all. EventID is 32 bits here,
    /// while GetTransaction returns its event ID as a 64-bit long.
    /// </summary>
    [StructLayout(LayoutKind.Sequential, Pack=1)]
    public struct TransactionStruct
    {
        
        public byte id;
        
        public short Year;
        
        public byte Month;
        
        public byte Day;
        
        public byte Hour;
        
        public byte Min;
        
        public byte Sec;
        
        public int EventID;
        
        public byte Code;
    }
    
    [StructLayout(LayoutKind.Sequential, Pack=1)]
    public struct VisitorCardDbArrayStruct
    {
        
        [MarshalAs(UnmanagedType.ByValArray, SizeConst=10)]
        public VisitorCardDbStruct[] CardDb;
    }
    
    /// <summary>
    /// There are no gaps: CardNo 0, PinNo 4, AccessTimeZone 6, Mode 7, DualCardGID 8, LiftAccessLvl
    /// 10, CardStatus 11, Year 12, and Mon to Min at 14 to 17, for 18 bytes.
    /// VisitorCardDbArrayStruct holds ten of these, 180 bytes.
    /// </summary>
    [StructLayout(LayoutKind.Sequential, Pack=1)]
    public struct VisitorCardDbStruct
    {
        
        public int CardNo;
        
        public short PinNo;
        
        public byte AccessTimeZone;
        
        public byte Mode;
        
        public short DualCardGID;
        
        public byte LiftAccessLvl;
        
        public byte CardStatus;
        
        public short Year;
        
        public byte Mon;
        
        public byte Day;
        
        public byte Hour;
        
        public byte Min;
    }
}
