using System.Runtime.InteropServices;

namespace TorteRix
{
    // Structs the command client's members take that the files lacked. Field names and types
    // are those the callers use (Download, Upload, vsASP3 pages); the order follows the records the
    // controllers' UDP protocol carries in NetFalcoLibrary.

    /// <summary>
    /// Controller clock, as FalcoSetDateTime takes it. Callers only pass it to FalcoGetDateTime.
    /// </summary>
    [StructLayout(LayoutKind.Sequential, Pack = 1)]
    public struct DateTimeStruct
    {
        public short Year;
        public byte Month;
        public byte Day;
        public byte Hour;
        public byte Minute;
        public byte Second;
    }

    /// <summary>
    /// One card record; VisitorCardDbStruct without the expiry date.
    /// </summary>
    [StructLayout(LayoutKind.Sequential, Pack = 1)]
    public struct CardDbStruct
    {
        public int CardNo;
        public short PinNo;
        public byte AccessTimeZone;
        public byte Mode;
        public short DualCardGID;
        public byte LiftAccessLvl;
        public byte CardStatus;
    }

    [StructLayout(LayoutKind.Sequential, Pack = 1)]
    public struct CardDbArrayStruct
    {
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 10)]
        public CardDbStruct[] CardDb;
    }

    /// <summary>
    /// Card record of the 64-bit card number forms: CardNoSeg1 and CardNoSeg2 are the two halves
    /// of the number (acardno1, acardno2). Year -1 (0xFFFF) means no expiry.
    /// </summary>
    [StructLayout(LayoutKind.Sequential, Pack = 1)]
    public struct CardDB64Struct
    {
        public byte CardType;
        public int CardNoSeg1;
        public int CardNoSeg2;
        public short PinNo;
        public byte AccessTimeZone;
        public byte Mode;
        public short DualCardGID;
        public byte LiftAccessLvl;
        public byte RackAccessLvl;
        public byte CardStatus;
        public short Year;
        public byte Mon;
        public byte Day;
        public byte Hour;
        public byte Min;
    }

    /// <summary>
    /// Auto-PIN entry of the byte forms: time zone and 4-digit PIN.
    /// </summary>
    [StructLayout(LayoutKind.Sequential, Pack = 1)]
    public struct AutoPinTimezoneStruct
    {
        public byte AutoPin_TZ;
        public short AutoPinNo;
    }

    /// <summary>
    /// Auto-PIN entry of the wide forms (DoorParameterStruct64, IOParameterStruct).
    /// </summary>
    [StructLayout(LayoutKind.Sequential, Pack = 2)]
    public struct AutoPinTimezoneStruct2
    {
        public short AutoPin_TZ;
        public int AutoPinNo;
    }

    /// <summary>
    /// Door parameters. FacilityCode holds 5 entries (slot 0 the group id), AutoPin 10.
    /// </summary>
    [StructLayout(LayoutKind.Sequential, Pack = 1)]
    public struct DoorParameterStruct
    {
        public byte Mode;
        public byte Mode2;
        public byte DoorOpenTime;
        public byte LockRelTime;
        public byte LockRel_Tz;
        public byte InCnP_Tz;
        public byte OutCnP_Tz;
        public byte Antipass_Tz;
        public byte ExitButton_Tz;
        public byte InDualCard_Tz;
        public byte OutDualCard_Tz;
        public byte GlobalAntipass_Tz;

        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 5)]
        public byte[] FacilityCode;

        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 10)]
        public AutoPinTimezoneStruct[] AutoPin;
    }

    /// <summary>
    /// Door parameters of the 64-door forms: the same fields as shorts.
    /// </summary>
    [StructLayout(LayoutKind.Sequential, Pack = 2)]
    public struct DoorParameterStruct64
    {
        public short Mode;
        public short Mode2;
        public short DoorOpenTime;
        public short LockRelTime;
        public short LockRel_Tz;
        public short InCnP_Tz;
        public short OutCnP_Tz;
        public short Antipass_Tz;
        public short ExitButton_Tz;
        public short InDualCard_Tz;
        public short OutDualCard_Tz;
        public short GlobalAntipass_Tz;

        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 5)]
        public short[] FacilityCode;

        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 10)]
        public AutoPinTimezoneStruct2[] AutoPin;
    }

    /// <summary>
    /// Alarm parameters: mode, arming time zone and delays, then for each bank of 8 inputs
    /// (no suffix, 1, 2, 3) the input mask, 24-hour mask, input logic and output logic, then
    /// 10 arming PINs.
    /// </summary>
    [StructLayout(LayoutKind.Sequential, Pack = 1)]
    public struct AlarmParameterStruct
    {
        public byte AlarmMode;
        public byte ArmingTimeZone;
        public byte ArmExitDelay;
        public byte ArmSchDelay;
        public byte ArmAutoDelay;
        public byte AlarmInputMask;
        public byte AlarmInputMask24Hr;
        public byte AlarmInputLogic;
        public byte AlarmOutputLogic;
        public byte AlarmInputMask1;
        public byte AlarmInputMask24Hr1;
        public byte AlarmInputLogic1;
        public byte AlarmOutputLogic1;
        public byte AlarmInputMask2;
        public byte AlarmInputMask24Hr2;
        public byte AlarmInputLogic2;
        public byte AlarmOutputLogic2;
        public byte AlarmInputMask3;
        public byte AlarmInputMask24Hr3;
        public byte AlarmInputLogic3;
        public byte AlarmOutputLogic3;

        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 10)]
        public AutoPinTimezoneStruct[] AlarmPin;
    }

    /// <summary>
    /// Alarm holiday: the same 4-byte record as HolidayTimesetStruct.
    /// </summary>
    [StructLayout(LayoutKind.Sequential, Pack = 1)]
    public struct AlarmHolidayTimesetStruct
    {
        public byte HolidayNo;
        public byte HolidayMon;
        public byte HolidayDay;
        public byte HolidayTimeSet;
    }

    /// <summary>
    /// Taken by Set/Get/ClearExtIOOperationType, which no caller uses; its fields are not known.
    /// </summary>
    [StructLayout(LayoutKind.Sequential, Pack = 2)]
    public struct ExtIOOperationTypeStruct
    {
    }
}
