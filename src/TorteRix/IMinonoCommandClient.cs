/*
 * Declares the managed view of a COM automation object that configures and drives networked door
 * and alarm controllers; it holds no logic of its own. Calls made through it go to the registered
 * COM component. Most methods name their target with an IP address, a port and a door id, and
 * return an Int16 status plus an out error string. The setters come in three kinds: those that
 * send an array struct with a packet count, the "Quick" ones that send one struct, and the 64-bit
 * ones that split a card number into two Int32 values. Getters usually take a key and hand back
 * the matching struct through an out parameter.
 */
using System;
using System.Runtime.InteropServices;

namespace TorteRix
{
    #region Interfaces
    /// <summary>
    /// ComImport plus this Guid means the runtime never looks for a managed body: an object of this
    /// type can only be obtained by casting a COM object whose class answers QueryInterface for
    /// this IID, so the Guid must match the registered interface exactly. A ComImport interface
    /// without an InterfaceType attribute is treated as dual, so early-bound calls go through the
    /// vtable in declaration order after the seven IUnknown and IDispatch slots. That puts
    /// dummyFunc1 in slot 7 and FalcoSetDateTime in slot 22. Reordering, inserting or deleting
    /// members silently changes which native function each call reaches.
    /// </summary>
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    [Guid("C900D106-142B-4A64-90F9-43A0E603834B")]
    public interface IMinonoCommandClient
    {
        /// <summary>
        /// The fifteen dummyFunc members each take one element struct by value and are marked
        /// FHidden, so type library browsers don't list them. They still fill slots 7 to 21, and
        /// removing any of them shifts every later method onto the wrong native entry.
        /// </summary>
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [DispId(186)]
        void dummyFunc1(AutoPinTimezoneStruct param);

        /// <summary>
        /// TimesetStruct is also the single-record type used by FalcoQuickSetTimeset and
        /// FalcoQuickGetTimeset further down.
        /// </summary>
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [DispId(187)]
        void dummyFunc2(TimesetStruct param);

        /// <summary>
        /// TimezoneStruct is the same type that FalcoQuickSetTimezone and FalcoQuickGetTimeZone
        /// exchange.
        /// </summary>
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [DispId(188)]
        void dummyFunc3(TimezoneStruct param);

        /// <summary>
        /// CardDbStruct is the per-card record used by the Quick card database methods. The 64-bit
        /// card methods use CardDB64Struct instead.
        /// </summary>
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [DispId(189)]
        void dummyFunc4(CardDbStruct param);

        /// <summary>
        /// VisitorCardDbStruct is the visitor counterpart of CardDbStruct, exchanged by the Quick
        /// visitor card methods.
        /// </summary>
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [DispId(190)]
        void dummyFunc5(VisitorCardDbStruct param);

        /// <summary>
        /// HolidayTimesetStruct is shared by the door, alarm and output-siren Quick holiday
        /// setters.
        /// </summary>
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [DispId(191)]
        void dummyFunc6(HolidayTimesetStruct param);

        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [DispId(192)]
        void dummyFunc7(AlarmHolidayTimesetStruct param);

        /// <summary>
        /// OutputSirenHolidayTimesetStruct appears only as the result of
        /// MinonoQuickGetOutputSirenHolidayTimeSet, while the matching setter takes
        /// HolidayTimesetStruct.
        /// </summary>
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [DispId(193)]
        void dummyFunc8(OutputSirenHolidayTimesetStruct param);

        /// <summary>
        /// AlarmParameterStruct is the same type that MinonoSetAlarmParameter sends by ref and
        /// FalcoGetAlarmParameter returns through out.
        /// </summary>
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [DispId(194)]
        void dummyFunc9(AlarmParameterStruct param);

        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [DispId(195)]
        void dummyFunc10(LiftAccessRangeStruct param);

        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [DispId(196)]
        void dummyFunc11(OutputSirenTimeDurationStruct param);

        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [DispId(197)]
        void dummyFunc12(OutputSirenTimesetStruct param);

        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [DispId(198)]
        void dummyFunc13(OutputSirenTimezoneStruct param);

        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [DispId(199)]
        void dummyFunc14(OutputSirenOnOffStruct param);

        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [DispId(200)]
        void dummyFunc15(OutputSirenChannelTimezoneStruct param);

        /// <summary>
        /// This method is marked FHidden like the dummies but is a full, callable method. The date
        /// travels as a short year and byte fields, so each byte field must lie in 0 to 255 and the
        /// year in the short range. For example, a year of 2024 with month 6 and day 15 fits, but
        /// any value over 255 in a byte field will not compile without a cast.
        /// </summary>
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [DispId(201)]
        Int16 FalcoSetDateTime(String aipaddress, Int32 aport, Int32 adoorid, short ayear, byte amonth, byte aday, byte ahour, byte aminute, byte asecond, out String aerrormsg);

        /// <summary>
        /// The reply comes back through out DateTimeStruct, so the caller's struct content is never
        /// sent to the component. It is only filled in on return.
        /// </summary>
        [DispId(202)]
        Int16 FalcoGetDateTime(String aipaddress, Int32 aport, Int32 adoorid, out DateTimeStruct areplystruct, out String aerrormsg);

        /// <summary>
        /// The door parameter struct is passed ref, which the interop marshaler copies in both
        /// directions. Any change the component makes to it is therefore visible in the caller's
        /// variable after the call.
        /// </summary>
        [DispId(203)]
        Int16 FalcoSetDoorParameter(String aipaddress, Int32 aport, Int32 adoorid, ref DoorParameterStruct adoorparameter, out String aerrormsg);

        [DispId(204)]
        Int16 FalcoGetDoorParameter(String aipaddress, Int32 aport, Int32 adoorid, out DoorParameterStruct areplystruct, out String aerrormsg);

        /// <summary>
        /// Clear methods of this shape carry only the target triple and the error string, so no
        /// record selector is passed.
        /// </summary>
        [DispId(205)]
        Int16 MinonoClearDoorParameter(String aipaddress, Int32 aport, Int32 adoorid, out String aerrormsg);

        [DispId(206)]
        Int16 FalcoSetSecurityMode(String aipaddress, Int32 aport, Int32 adoorid, byte asecuritymode, out String aerrormsg);

        /// <summary>
        /// Packet-style setters pair a byte packet count, limited to 0 to 255, with an array
        /// struct. The shown signature does not say how many entries of the array the count covers;
        /// the component decides that.
        /// </summary>
        [DispId(207)]
        Int16 MinonoSetTimeset(String aipaddress, Int32 aport, Int32 adoorid, byte apacketcount, ref TimesetArrayStruct atimeset, out String aerrormsg);

        /// <summary>
        /// Packet-style getters send the keys to look up through a ref TenByteArrayStruct and
        /// receive the records in a separate out array struct. The key struct and the result struct
        /// are therefore different types.
        /// </summary>
        [DispId(208)]
        Int16 MinonoGetTimeset(String aipaddress, Int32 aport, Int32 adoorid, byte apacketcount, ref TenByteArrayStruct atimeset, out TimesetArrayStruct areplystruct, out String aerrormsg);

        /// <summary>
        /// Unlike the packet getter above, this clear takes no packet count or key array, so it has
        /// no selector for individual timesets.
        /// </summary>
        [DispId(209)]
        Int16 MinonoClearTimeset(String aipaddress, Int32 aport, Int32 adoorid, out String aerrormsg);

        /// <summary>
        /// Timezones follow the same set, get and clear triple as timesets, with
        /// TimezoneArrayStruct in place of TimesetArrayStruct.
        /// </summary>
        [DispId(210)]
        Int16 MinonoSetTimezone(String aipaddress, Int32 aport, Int32 adoorid, byte apacketcount, ref TimezoneArrayStruct atimezone, out String aerrormsg);

        [DispId(211)]
        Int16 MinonoGetTimeZone(String aipaddress, Int32 aport, Int32 adoorid, byte apacketcount, ref TenByteArrayStruct atimezone, out TimezoneArrayStruct areplystruct, out String aerrormsg);

        [DispId(212)]
        Int16 MinonoClearTimeZone(String aipaddress, Int32 aport, Int32 adoorid, out String aerrormsg);

        /// <summary>
        /// Holiday timesets use the same packet pattern with HolidayTimesetArrayStruct. The alarm
        /// and output-siren holiday setters below reuse this same array type.
        /// </summary>
        [DispId(213)]
        Int16 MinonoSetHolidayTimeset(String aipaddress, Int32 aport, Int32 adoorid, byte apacketcount, ref HolidayTimesetArrayStruct aholidaytimeset, out String aerrormsg);

        [DispId(214)]
        Int16 MinonoGetHolidayTimeSet(String aipaddress, Int32 aport, Int32 adoorid, byte apacketcount, ref TenByteArrayStruct aholidaytimeset, out HolidayTimesetArrayStruct areplystruct, out String aerrormsg);

        [DispId(215)]
        Int16 FalcoClearHolidayTimeSet(String aipaddress, Int32 aport, Int32 adoorid, out String aerrormsg);

        /// <summary>
        /// Card records go out as CardDbArrayStruct with a packet count. MinonoUpdateCardDb at
        /// DispId 219 has the identical signature and differs only in the dispatch it reaches.
        /// </summary>
        [DispId(216)]
        Int16 MinonoSetCardDb(String aipaddress, Int32 aport, Int32 adoorid, byte apacketcount, ref CardDbArrayStruct acarddb, out String aerrormsg);

        /// <summary>
        /// Card lookups are keyed by card numbers in a TenLongArrayStruct rather than the byte keys
        /// used for timesets, because card numbers don't fit in a byte.
        /// </summary>
        [DispId(217)]
        Int16 MinonoGetCardDb(String aipaddress, Int32 aport, Int32 adoorid, byte apacketcount, ref TenLongArrayStruct acardno, out CardDbArrayStruct areplystruct, out String aerrormsg);

        /// <summary>
        /// Clearing, lock-out reset and antipass reset all select cards the same way as the getter,
        /// through a packet count and a TenLongArrayStruct of card numbers.
        /// </summary>
        [DispId(218)]
        Int16 MinonoClearCardDb(String aipaddress, Int32 aport, Int32 adoorid, byte apacketcount, ref TenLongArrayStruct acardno, out String aerrormsg);

        [DispId(219)]
        Int16 MinonoUpdateCardDb(String aipaddress, Int32 aport, Int32 adoorid, byte apacketcount, ref CardDbArrayStruct acarddb, out String aerrormsg);

        [DispId(220)]
        Int16 MinonoResetCardLockOut(String aipaddress, Int32 aport, Int32 adoorid, byte apacketcount, ref TenLongArrayStruct acardno, out String aerrormsg);

        [DispId(221)]
        Int16 MinonoResetAntipass(String aipaddress, Int32 aport, Int32 adoorid, byte apacketcount, ref TenLongArrayStruct acardno, out String aerrormsg);

        /// <summary>
        /// Wipes the card database for the target with no selector, as opposed to
        /// MinonoClearCardDb, which selects by card number.
        /// </summary>
        [DispId(222)]
        Int16 FalcoClearAllCardDb(String aipaddress, Int32 aport, Int32 adoorid, out String aerrormsg);

        /// <summary>
        /// The visitor card group mirrors the card group above, DispIds 216 to 222, one for one at
        /// DispIds 224 to 230. DispId 223 is not used here; it belongs to MinonoBroadcastDateTime,
        /// declared much later.
        /// </summary>
        [DispId(224)]
        Int16 MinonoSetVisitorCardDb(String aipaddress, Int32 aport, Int32 adoorid, byte apacketcount, ref VisitorCardDbArrayStruct acarddb, out String aerrormsg);

        [DispId(225)]
        Int16 MinonoGetVisitorCardDb(String aipaddress, Int32 aport, Int32 adoorid, byte apacketcount, ref TenLongArrayStruct acardno, out VisitorCardDbArrayStruct areplystruct, out String aerrormsg);

        [DispId(226)]
        Int16 MinonoClearVisitorCardDb(String aipaddress, Int32 aport, Int32 adoorid, byte apacketcount, ref TenLongArrayStruct acardno, out String aerrormsg);

        [DispId(227)]
        Int16 MinonoUpdateVisitorCardDb(String aipaddress, Int32 aport, Int32 adoorid, byte apacketcount, ref VisitorCardDbArrayStruct acarddb, out String aerrormsg);

        [DispId(228)]
        Int16 MinonoResetVisitorCardLockOut(String aipaddress, Int32 aport, Int32 adoorid, byte apacketcount, ref TenLongArrayStruct acardno, out String aerrormsg);

        [DispId(229)]
        Int16 MinonoResetVisitorAntipass(String aipaddress, Int32 aport, Int32 adoorid, byte apacketcount, ref TenLongArrayStruct acardno, out String aerrormsg);

        [DispId(230)]
        Int16 FalcoClearAllVisitorCardDb(String aipaddress, Int32 aport, Int32 adoorid, out String aerrormsg);

        /// <summary>
        /// DispId 231 is unused, so this method follows FalcoClearAllVisitorCardDb directly in both
        /// vtable order and DispId sequence gap.
        /// </summary>
        [DispId(232)]
        Int16 FalcoClearAllMemory(String aipaddress, Int32 aport, Int32 adoorid, out String aerrormsg);

        [DispId(233)]
        Int16 FalcoResetAllCardLockOut(String aipaddress, Int32 aport, Int32 adoorid, out String aerrormsg);

        [DispId(234)]
        Int16 FalcoResetAllCardAntipass(String aipaddress, Int32 aport, Int32 adoorid, out String aerrormsg);

        /// <summary>
        /// The firmware reply string is marshaled explicitly as a BSTR. That matches the default
        /// for strings on COM interfaces, so the attribute changes nothing here but documents the
        /// wire type.
        /// </summary>
        [DispId(235)]
        Int16 FalcoGetFirmwareVersion(String aipaddress, Int32 aport, Int32 adoorid,  [MarshalAs(UnmanagedType.BStr)]     out String areplystruct, out String aerrormsg);

        /// <summary>
        /// The door and barrier actions come in open and close pairs, each taking only the target
        /// triple and returning the error string.
        /// </summary>
        [DispId(236)]
        Int16 FalcoPulseDoorOpen(String aipaddress, Int32 aport, Int32 adoorid, out String aerrormsg);

        [DispId(237)]
        Int16 MinonoPulseDoorClose(String aipaddress, Int32 aport, Int32 adoorid, out String aerrormsg);

        [DispId(238)]
        Int16 FalcoEntryBarrierOpen(String aipaddress, Int32 aport, Int32 adoorid, out String aerrormsg);

        [DispId(239)]
        Int16 MinonoEntryBarrierClose(String aipaddress, Int32 aport, Int32 adoorid, out String aerrormsg);

        [DispId(240)]
        Int16 FalcoExitBarrierOpen(String aipaddress, Int32 aport, Int32 adoorid, out String aerrormsg);

        [DispId(241)]
        Int16 MinonoExitBarrierClose(String aipaddress, Int32 aport, Int32 adoorid, out String aerrormsg);

        /// <summary>
        /// The card number here is a single int and the group and status are bytes.
        /// MinonoUpdateGlobalAntipassStatus64 widens group and status to Int16 and splits the card
        /// number into two ints.
        /// </summary>
        [DispId(242)]
        Int16 MinonoUpdateGlobalAntipassStatus(String aipaddress, Int32 aport, Int32 adoorid, byte agroupid, int acardno, byte acardstatus, out String aerrormsg);

        [DispId(243)]
        Int16 MinonoUpdateCardReportStatus(String aipaddress, Int32 aport, Int32 adoorid, byte agroupid, int acardno, byte acardstatus, out String aerrormsg);

        [DispId(244)]
        Int16 MinonoResetAllCardReportStatus(String aipaddress, Int32 aport, Int32 adoorid, out String aerrormsg);

        /// <summary>
        /// The arm command is a single byte, so only values 0 to 255 can be expressed; the meaning
        /// of each value is defined by the component.
        /// </summary>
        [DispId(245)]
        Int16 FalcoAlarmArmControl(String aipaddress, Int32 aport, Int32 adoorid, byte aarmcontrol, out String aerrormsg);

        /// <summary>
        /// Nine bytes come back through out parameters: an arm status followed by four input and
        /// output status pairs, with no suffix on the first pair and suffixes 2, 3 and 4 on the
        /// rest.
        /// </summary>
        [DispId(246)]
        Int16 FalcoGetAlarmStatus(String aipaddress, Int32 aport, Int32 adoorid, out byte aarmstatus, out byte ainputstatus, out byte aoutputstatus, out byte ainputstatus2, out byte aoutputstatus2, out byte ainputstatus3, 
        out byte aoutputstatus3, out byte ainputstatus4, out byte aoutputstatus4, out String aerrormsg);

        /// <summary>
        /// An output is changed using a control id, a mask byte and a status byte; how the mask
        /// selects bits is decided by the component.
        /// </summary>
        [DispId(247)]
        Int16 FalcoAlarmOutputControl(String aipaddress, Int32 aport, Int32 adoorid, byte aarmcontrolid, byte acontrolmask, byte acontrolstatus, out String aerrormsg);

        /// <summary>
        /// The alarm parameter is sent by ref as a single struct, with no packet count, unlike the
        /// alarm holiday methods below.
        /// </summary>
        [DispId(248)]
        Int16 MinonoSetAlarmParameter(String aipaddress, Int32 aport, Int32 adoorid, ref AlarmParameterStruct aalarmparameter, out String aerrormsg);

        [DispId(249)]
        Int16 FalcoGetAlarmParameter(String aipaddress, Int32 aport, Int32 adoorid, out AlarmParameterStruct areplystruct, out String aerrormsg);

        [DispId(250)]
        Int16 FalcoClearAlarmParameter(String aipaddress, Int32 aport, Int32 adoorid, out String aerrormsg);

        /// <summary>
        /// The alarm holiday setter and getter reuse HolidayTimesetArrayStruct, the same layout as
        /// the door holiday methods at DispIds 213 and 214.
        /// </summary>
        [DispId(251)]
        Int16 MinonoSetAlarmHolidayTimeSet(String aipaddress, Int32 aport, Int32 adoorid, byte apacketcount, ref HolidayTimesetArrayStruct aholidaytimeset, out String aerrormsg);

        [DispId(252)]
        Int16 MinonoGetAlarmHolidayTimeSet(String aipaddress, Int32 aport, Int32 adoorid, byte apacketcount, ref TenByteArrayStruct aholidaytimeset, out HolidayTimesetArrayStruct areplystruct, out String aerrormsg);

        [DispId(253)]
        Int16 MinonoClearAlarmHolidayTimeSet(String aipaddress, Int32 aport, Int32 adoorid, out String aerrormsg);

        /// <summary>
        /// Lift access ranges use the packet pattern with LiftAccessRangeArrayStruct and byte keys.
        /// </summary>
        [DispId(254)]
        Int16 MinonoSetLiftRangeSet(String aipaddress, Int32 aport, Int32 adoorid, byte apacketcount, ref LiftAccessRangeArrayStruct aliftaccessrangeset, out String aerrormsg);

        [DispId(255)]
        Int16 MinonoGetLiftRangeSet(String aipaddress, Int32 aport, Int32 adoorid, byte apacketcount, ref TenByteArrayStruct aliftaccessrangeset, out LiftAccessRangeArrayStruct areplystruct, out String aerrormsg);

        [DispId(256)]
        Int16 FalcoClearLiftRangeSet(String aipaddress, Int32 aport, Int32 adoorid, out String aerrormsg);

        /// <summary>
        /// The output-siren group from DispId 257 to 273 repeats the set, get and clear triple for
        /// time durations, timesets, timezones, holidays and channel timezones, each with its own
        /// array struct.
        /// </summary>
        [DispId(257)]
        Int16 MinonoSetOutputSirenTimeDuration(String aipaddress, Int32 aport, Int32 adoorid, byte apacketcount, ref OutputSirenTimeDurationArrayStruct aoutputsirentimeduration, out String aerrormsg);

        [DispId(258)]
        Int16 MinonoGetOutputSirenTimeDuration(String aipaddress, Int32 aport, Int32 adoorid, byte apacketcount, ref TenByteArrayStruct aoutputsirentimeduration, out OutputSirenTimeDurationArrayStruct areplystruct, out String aerrormsg);

        [DispId(259)]
        Int16 MinonoClearOutputSirenTimeDuration(String aipaddress, Int32 aport, Int32 adoorid, out String aerrormsg);

        [DispId(260)]
        Int16 MinonoSetOutputSirenTimeset(String aipaddress, Int32 aport, Int32 adoorid, byte apacketcount, ref OutputSirenTimesetArrayStruct aoutputsirentimeset, out String aerrormsg);

        [DispId(261)]
        Int16 MinonoGetOutputSirenTimeSet(String aipaddress, Int32 aport, Int32 adoorid, byte apacketcount, ref TenByteArrayStruct aoutputsirentimeset, out OutputSirenTimesetArrayStruct areplystruct, out String aerrormsg);

        [DispId(262)]
        Int16 MinonoClearOutputSirenTimeSet(String aipaddress, Int32 aport, Int32 adoorid, out String aerrormsg);

        [DispId(263)]
        Int16 MinonoSetOutputSirenTimezone(String aipaddress, Int32 aport, Int32 adoorid, byte apacketcount, ref OutputSirenTimezoneArrayStruct aoutputsirentimezone, out String aerrormsg);

        [DispId(264)]
        Int16 MinonoGetOutputSirenTimeZone(String aipaddress, Int32 aport, Int32 adoorid, byte apacketcount, ref TenByteArrayStruct aoutputsirentimezone, out OutputSirenTimezoneArrayStruct areplystruct, out String aerrormsg);

        [DispId(265)]
        Int16 MinonoClearOutputSirenTimeZone(String aipaddress, Int32 aport, Int32 adoorid, out String aerrormsg);

        /// <summary>
        /// The setter takes HolidayTimesetArrayStruct while the getter at DispId 267 returns
        /// OutputSirenHolidayTimesetArrayStruct. A value read back therefore cannot be passed
        /// straight to this setter without converting it.
        /// </summary>
        [DispId(266)]
        Int16 MinonoSetOutputSirenHolidayTimeSet(String aipaddress, Int32 aport, Int32 adoorid, byte apacketcount, ref HolidayTimesetArrayStruct aholidaytimeset, out String aerrormsg);

        [DispId(267)]
        Int16 MinonoGetOutputSirenHolidayTimeSet(String aipaddress, Int32 aport, Int32 adoorid, byte apacketcount, ref TenByteArrayStruct aholidaytimeset, out OutputSirenHolidayTimesetArrayStruct areplystruct, out String aerrormsg);

        [DispId(268)]
        Int16 MinonoClearOutputSirenHolidayTimeSet(String aipaddress, Int32 aport, Int32 adoorid, out String aerrormsg);

        /// <summary>
        /// Switching sirens on and off share one OutputSirenOnOffArrayStruct and differ only in the
        /// method called.
        /// </summary>
        [DispId(269)]
        Int16 MinonoSetOutputSirenOn(String aipaddress, Int32 aport, Int32 adoorid, byte apacketcount, ref OutputSirenOnOffArrayStruct aoutputsirenonoff, out String aerrormsg);

        [DispId(270)]
        Int16 MinonoSetOutputSirenOff(String aipaddress, Int32 aport, Int32 adoorid, byte apacketcount, ref OutputSirenOnOffArrayStruct aoutputsirenonoff, out String aerrormsg);

        [DispId(271)]
        Int16 MinonoSetOutputSirenChannelTimezone(String aipaddress, Int32 aport, Int32 adoorid, byte apacketcount, ref OutputSirenChannelTimezoneArrayStruct aoutputsirenchanneltimezone, out String aerrormsg);

        [DispId(272)]
        Int16 MinonoGetOutputSirenChannelTimezone(String aipaddress, Int32 aport, Int32 adoorid, byte apacketcount, ref TenByteArrayStruct aoutputsirenchanneltimezone, out OutputSirenChannelTimezoneArrayStruct areplystruct, out String aerrormsg);

        [DispId(273)]
        Int16 MinonoClearOutputSirenChannelTimezone(String aipaddress, Int32 aport, Int32 adoorid, out String aerrormsg);

        /// <summary>
        /// Network settings go out as separate strings and Int16 ports rather than a struct. Each
        /// port must fit the Int16 range of minus 32768 to 32767, so a port such as 40000 cannot be
        /// passed as a positive value.
        /// </summary>
        [DispId(274)]
        Int16 MinonoSetNetworkParameter(String aipaddress, Int32 aport, Int32 adoorid, byte amode, byte amode2, String aip, String amac, String agatewayip, String anetmask, String adestip, Int16 adesttcpport, 
        String asrcip, Int16 asrcudpport, String ainfodestip, Int16 ainfodestport, String adevicename, String apassword, out String aerrormsg);

        /// <summary>
        /// The getter returns a NetworkParameterStruct, while the setter above takes loose fields.
        /// Reading then writing back means copying the struct's fields out into arguments.
        /// </summary>
        [DispId(275)]
        Int16 FalcoGetNetworkParameter(String aipaddress, Int32 aport, Int32 adoorid, out NetworkParameterStruct areplystruct, out String aerrormsg);

        [DispId(276)]
        Int16 MinonoClearNetworkParameter(String aipaddress, Int32 aport, Int32 adoorid, out String aerrormsg);

        /// <summary>
        /// This method addresses a device by MAC and assigns it an IP address, both given as
        /// strings whose format the component parses.
        /// </summary>
        [DispId(277)]
        Int16 MinonoSetIPWithMAC(String aipaddress, Int32 aport, Int32 adoorid, String amac, String aip, out String aerrormsg);

        /// <summary>
        /// The login password is sent as a plain string argument. Logout, reboot and init below
        /// take only the target triple.
        /// </summary>
        [DispId(278)]
        Int16 FalcoLogin(String aipaddress, Int32 aport, Int32 adoorid, String apassword, out String aerrormsg);

        [DispId(279)]
        Int16 FalcoLogout(String aipaddress, Int32 aport, Int32 adoorid, out String aerrormsg);

        [DispId(280)]
        Int16 MinonoReboot(String aipaddress, Int32 aport, Int32 adoorid, out String aerrormsg);

        [DispId(281)]
        Int16 MinonoInit(String aipaddress, Int32 aport, Int32 adoorid, out String aerrormsg);

        /// <summary>
        /// The two Int32 values are set and read as a pair; MinonoResetTrPtr below resets them
        /// without taking any values.
        /// </summary>
        [DispId(282)]
        Int16 FalcoSetTrPtr(String aipaddress, Int32 aport, Int32 adoorid, Int32 acurrenttrptr, Int32 atotaltrptr, out String aerrormsg);

        [DispId(283)]
        Int16 FalcoGetTrPtr(String aipaddress, Int32 aport, Int32 adoorid, out Int32 acurrenttrptr, out Int32 atotaltrptr, out String aerrormsg);

        [DispId(284)]
        Int16 MinonoResetTrPtr(String aipaddress, Int32 aport, Int32 adoorid, out String aerrormsg);



        /// <summary>
        /// The Quick family from DispId 301 to 333 sends or reads one record at a time. Setters
        /// take a single struct by ref, and getters take a byte id or an int card number and return
        /// the struct through out.
        /// </summary>
        [DispId(301)]
        Int16 FalcoQuickSetTimeset(String aipaddress, Int32 aport, Int32 adoorid, ref TimesetStruct atimeset, out String aerrormsg);

        [DispId(302)]
        Int16 FalcoQuickGetTimeset(String aipaddress, Int32 aport, Int32 adoorid, byte atimeset, out TimesetStruct areplystruct, out String aerrormsg);

        [DispId(303)]
        Int16 FalcoQuickSetTimezone(String aipaddress, Int32 aport, Int32 adoorid, ref TimezoneStruct atimezone, out String aerrormsg);

        [DispId(304)]
        Int16 FalcoQuickGetTimeZone(String aipaddress, Int32 aport, Int32 adoorid, byte atimezone, out TimezoneStruct areplystruct, out String aerrormsg);

        [DispId(305)]
        Int16 FalcoQuickSetHolidayTimeset(String aipaddress, Int32 aport, Int32 adoorid, ref HolidayTimesetStruct aholidaytimeset, out String aerrormsg);

        [DispId(306)]
        Int16 FalcoQuickGetHolidayTimeSet(String aipaddress, Int32 aport, Int32 adoorid, byte aholidaytimeset, out HolidayTimesetStruct areplystruct, out String aerrormsg);

        [DispId(307)]
        Int16 FalcoQuickSetCardDb(String aipaddress, Int32 aport, Int32 adoorid, ref CardDbStruct acarddb, out String aerrormsg);

        /// <summary>
        /// Quick card methods key by a single int card number, whereas the packet versions use
        /// TenLongArrayStruct and the 64-bit ones use two ints.
        /// </summary>
        [DispId(308)]
        Int16 FalcoQuickGetCardDb(String aipaddress, Int32 aport, Int32 adoorid, int acardno, out CardDbStruct areplystruct, out String aerrormsg);

        [DispId(309)]
        Int16 FalcoQuickClearCardDb(String aipaddress, Int32 aport, Int32 adoorid, int acardno, out String aerrormsg);

        [DispId(310)]
        Int16 MinonoQuickUpdateCardDb(String aipaddress, Int32 aport, Int32 adoorid, ref CardDbStruct acarddb, out String aerrormsg);

        [DispId(311)]
        Int16 MinonoQuickResetCardLockOut(String aipaddress, Int32 aport, Int32 adoorid, int acardno, out String aerrormsg);

        [DispId(312)]
        Int16 MinonoQuickResetAntipass(String aipaddress, Int32 aport, Int32 adoorid, int acardno, out String aerrormsg);

        [DispId(313)]
        Int16 FalcoQuickSetVisitorCardDb(String aipaddress, Int32 aport, Int32 adoorid, ref VisitorCardDbStruct acarddb, out String aerrormsg);

        [DispId(314)]
        Int16 FalcoQuickGetVisitorCardDb(String aipaddress, Int32 aport, Int32 adoorid, int acardno, out VisitorCardDbStruct areplystruct, out String aerrormsg);

        [DispId(315)]
        Int16 FalcoQuickClearVisitorCardDb(String aipaddress, Int32 aport, Int32 adoorid, int acardno, out String aerrormsg);

        [DispId(316)]
        Int16 MinonoQuickUpdateVisitorCardDb(String aipaddress, Int32 aport, Int32 adoorid, ref VisitorCardDbStruct acarddb, out String aerrormsg);

        [DispId(317)]
        Int16 MinonoQuickResetVisitorCardLockOut(String aipaddress, Int32 aport, Int32 adoorid, int acardno, out String aerrormsg);

        [DispId(318)]
        Int16 MinonoQuickResetVisitorAntipass(String aipaddress, Int32 aport, Int32 adoorid, int acardno, out String aerrormsg);

        /// <summary>
        /// The Quick alarm holiday getter is not next to this setter; it is declared later as
        /// FalcoQuickGetAlarmHolidayTimeSet at DispId 298, so its vtable slot comes much later too.
        /// </summary>
        [DispId(319)]
        Int16 FalcoQuickSetAlarmHolidayTimeSet(String aipaddress, Int32 aport, Int32 adoorid, ref HolidayTimesetStruct aholidaytimeset, out String aerrormsg);

        [DispId(320)]
        Int16 FalcoQuickSetLiftRangeSet(String aipaddress, Int32 aport, Int32 adoorid, ref LiftAccessRangeStruct aliftaccessrangeset, out String aerrormsg);

        [DispId(321)]
        Int16 FalcoQuickGetLiftRangeSet(String aipaddress, Int32 aport, Int32 adoorid, byte aliftaccessrangeset, out LiftAccessRangeStruct areplystruct, out String aerrormsg);

        [DispId(322)]
        Int16 MinonoQuickSetOutputSirenTimeDuration(String aipaddress, Int32 aport, Int32 adoorid, ref OutputSirenTimeDurationStruct aoutputsirentimeduration, out String aerrormsg);

        [DispId(323)]
        Int16 MinonoQuickGetOutputSirenTimeDuration(String aipaddress, Int32 aport, Int32 adoorid, byte aoutputsirentimeduration, out OutputSirenTimeDurationStruct areplystruct, out String aerrormsg);

        [DispId(324)]
        Int16 MinonoQuickSetOutputSirenTimeset(String aipaddress, Int32 aport, Int32 adoorid, ref OutputSirenTimesetStruct aoutputsirentimeset, out String aerrormsg);

        [DispId(325)]
        Int16 MinonoQuickGetOutputSirenTimeSet(String aipaddress, Int32 aport, Int32 adoorid, byte aoutputsirentimeset, out OutputSirenTimesetStruct areplystruct, out String aerrormsg);

        [DispId(326)]
        Int16 MinonoQuickSetOutputSirenTimezone(String aipaddress, Int32 aport, Int32 adoorid, ref OutputSirenTimezoneStruct aoutputsirentimezone, out String aerrormsg);

        [DispId(327)]
        Int16 MinonoQuickGetOutputSirenTimeZone(String aipaddress, Int32 aport, Int32 adoorid, byte aoutputsirentimezone, out OutputSirenTimezoneStruct areplystruct, out String aerrormsg);

        /// <summary>
        /// As with the packet version, the Quick output-siren holiday setter takes
        /// HolidayTimesetStruct but the getter returns OutputSirenHolidayTimesetStruct.
        /// </summary>
        [DispId(328)]
        Int16 MinonoQuickSetOutputSirenHolidayTimeSet(String aipaddress, Int32 aport, Int32 adoorid, ref HolidayTimesetStruct aholidaytimeset, out String aerrormsg);

        [DispId(329)]
        Int16 MinonoQuickGetOutputSirenHolidayTimeSet(String aipaddress, Int32 aport, Int32 adoorid, byte aholidaytimeset, out OutputSirenHolidayTimesetStruct areplystruct, out String aerrormsg);

        [DispId(330)]
        Int16 MinonoQuickSetOutputSirenOn(String aipaddress, Int32 aport, Int32 adoorid, ref OutputSirenOnOffStruct aoutputsirenonoff, out String aerrormsg);

        [DispId(331)]
        Int16 MinonoQuickSetOutputSirenOff(String aipaddress, Int32 aport, Int32 adoorid, ref OutputSirenOnOffStruct aoutputsirenonoff, out String aerrormsg);

        [DispId(332)]
        Int16 MinonoQuickSetOutputSirenChannelTimezone(String aipaddress, Int32 aport, Int32 adoorid, ref OutputSirenChannelTimezoneStruct aoutputsirenchanneltimezone, out String aerrormsg);

        [DispId(333)]
        Int16 MinonoQuickGetOutputSirenChannelTimezone(String aipaddress, Int32 aport, Int32 adoorid, byte aoutputsirenchanneltimezone, out OutputSirenChannelTimezoneStruct areplystruct, out String aerrormsg);

        /// <summary>
        /// DispId 223 is declared here, after 333, so DispIds do not follow declaration order.
        /// Late-bound calls use the DispId, while early-bound calls use this position. The
        /// broadcast takes no door id, and its date fields have the same byte and short ranges as
        /// FalcoSetDateTime.
        /// </summary>
        [DispId(223)]
        Int16 MinonoBroadcastDateTime(String aipaddress, Int32 aport, short ayear, byte amonth, byte aday, byte ahour, byte aminute, byte asecond, out String aerrormsg);

        /// <summary>
        /// GetControllerCount, EnumControllerInfo and ResetControllerCount take no target address,
        /// unlike the device commands.
        /// </summary>
        [DispId(288)]
        Int16 GetControllerCount();

        /// <summary>
        /// Each controller entry is read by an Int32 index into three BSTR strings. The bool return
        /// is marshaled with the COM default, VARIANT_BOOL, not a 4-byte Win32 BOOL.
        /// </summary>
        [DispId(289)]
        bool EnumControllerInfo(Int32 aidx, [MarshalAs(UnmanagedType.BStr)] out String aip,  [MarshalAs(UnmanagedType.BStr)] out String amac,  [MarshalAs(UnmanagedType.BStr)] out String aname);

        /// <summary>
        /// This broadcast takes the port as Int16 where most methods use Int32, so callers must
        /// narrow it to the range minus 32768 to 32767.
        /// </summary>
        [DispId(290)]
        Int16 FalcoBroadcastGetNetworkParameter(String aipaddress, Int16 aport,  out String aerrormsg);

        /// <summary>
        /// The [In] attribute on this ref struct limits marshaling to the call direction. Changes
        /// the component makes to the struct are not copied back into the caller's variable.
        /// </summary>
        [DispId(291)]
        Int16 FalcoSetNetworkParameterWithMAC(String aipaddress, String arefmac, [In] ref NetworkParameterStruct acmdstruct, out String aerrormsg);

        [DispId(292)]
        Int16 MinonoBroadcastPulseDoorOpen(String aipaddress, Int32 aport, Int32 adoorid, out String aerrormsg);

        [DispId(293)]
        void ResetControllerCount();

        
        /// <summary>
        /// The LCD text goes out as three separate line strings; the getter below returns them
        /// bundled in LCDMessageStruct.
        /// </summary>
        [DispId(294)]
        Int16 FalcoSetLCDMessage(String aipaddress, Int32 aport , Int32 adoorid, String afirstline, String asecondline, String athirdline, [In] ref String aerrormsg);

        [DispId(295)]
        Int16 FalcoGetLCDMessage(String aipaddress, Int32 aport , Int32 adoorid, out LCDMessageStruct areplystruct, out String aerrormsg);
        
        [DispId(296)]
        Int16 FalcoClearLCDMessage(String aipaddress, Int32 aport , Int32 adoorid, out String aerrormsg);

        /// <summary>
        /// DispIds 297 and 285 to 287 are unused, and this getter jumps back to 298 after the block
        /// that starts at 288.
        /// </summary>
        [DispId(298)]
        Int16 FalcoQuickGetAlarmHolidayTimeSet(String aipaddress, Int32 aport, Int32 adoorid, byte aholidaytimeset, out HolidayTimesetStruct areplystruct, out String aerrormsg);

        /// <summary>
        /// Hardware parameters follow the single-struct set, get and clear triple; the clear is
        /// numbered 334, out of sequence with 299 and 300.
        /// </summary>
        [DispId(299)]
        Int16 FalcoSetHardwareParameter(String aipaddress, Int32 aport, Int32 adoorid, ref HardwareParameterStruct ahardwareparameter, out String aerrormsg);

        [DispId(300)]
        Int16 FalcoGetHardwareParameter(String aipaddress, Int32 aport, Int32 adoorid, out HardwareParameterStruct areplystruct, out String aerrormsg);

        [DispId(334)]
        Int16 FalcoClearHardwareParameter(String aipaddress, Int32 aport, Int32 adoorid, out String aerrormsg);

        /// <summary>
        /// The person counter update takes no door id. It carries a group byte and an Int32 number,
        /// twice over, plus two reserve bytes.
        /// </summary>
        [DispId(335)]
        Int16 MinonoUpdatePersonCounterStatus(String aipaddress, Int32 aport, byte agroupperson, Int32 apersonno,
        byte asubgroupperson, Int32 asubpersonno, byte areserve1, byte areserve2, out String aerrormsg);

        /// <summary>
        /// IO parameters use one struct for the whole target, while the input, trigger output,
        /// output type and individual output methods below each pick one entry by an Int16 id.
        /// </summary>
        [DispId(336)]
        Int16 MinonoSetIOParameter(String aipaddress, Int32 aport, Int32 adoorid, ref IOParameterStruct aioparameter, out String aerrormsg);

        [DispId(337)]
        Int16 MinonoGetIOParameter(String aipaddress, Int32 aport, Int32 adoorid, out IOParameterStruct areplystruct, out String aerrormsg);

        [DispId(338)]
        Int16 MinonoClearIOParameter(String aipaddress, Int32 aport, Int32 adoorid, out String aerrormsg);



        [DispId(339)]
        Int16 FalcoSetIOInputParameter(String aipaddress, Int32 aport, Int32 adoorid, ref IOInputParameterStruct ainputparameter, out String aerrormsg);

        /// <summary>
        /// The input to read is chosen by an Int16 id; the setter needs no separate id because it
        /// only passes the struct.
        /// </summary>
        [DispId(340)]
        Int16 FalcoGetIOInputParameter(String aipaddress, Int32 aport, Int32 adoorid, Int16 ainputid, out IOInputParameterStruct areplystruct, out String aerrormsg);

        [DispId(341)]
        Int16 FalcoClearIOInputParameter(String aipaddress, Int32 aport, Int32 adoorid, out String aerrormsg);

        

        [DispId(342)]
        Int16 FalcoSetTriggerOutputParameter(String aipaddress, Int32 aport, Int32 adoorid, ref IOOutputParameterStruct aoutputparameter, out String aerrormsg);

        /// <summary>
        /// The trigger output reply is selected by an Int16 zone number, and the setter at DispId
        /// 342 takes IOOutputParameterStruct.
        /// </summary>
        [DispId(343)]
        Int16 MinonoGetTriggerOutputParameter(String aipaddress, Int32 aport, Int32 adoorid, Int16 azoneno, 
        out IOOutputParameterStruct areplystruct, out String aerrormsg);

        [DispId(344)]
        Int16 MinonoClearTriggerOutputParameter(String aipaddress, Int32 aport, Int32 adoorid, out String aerrormsg);
        
        [DispId(345)]
        Int16 FalcoSetOutputTypeParameter(String aipaddress, Int32 aport, Int32 adoorid, ref OutputTypeParameterStruct aoutputtypeparameter, out String aerrormsg);

        /// <summary>
        /// The output type entry to read is chosen by the Int16 argument passed here.
        /// </summary>
        [DispId(346)]
        Int16 MinonoGetOutputTypeParameter(String aipaddress, Int32 aport, Int32 adoorid, Int16 aoutputypeid, out OutputTypeParameterStruct areplystruct, out String aerrormsg);

        [DispId(347)]
        Int16 MinonoClearOutputTypeParameter(String aipaddress, Int32 aport, Int32 adoorid, out String aerrormsg);

        [DispId(348)]
        Int16 FalcoSetIOOutputParameter(String aipaddress, Int32 aport, Int32 adoorid, ref IOIndOutputParameterStruct aindoutputparameter, out String aerrormsg);

        /// <summary>
        /// The individual output reply is keyed by an Int16 output id and uses
        /// IOIndOutputParameterStruct, which differs from the trigger output struct above.
        /// </summary>
        [DispId(349)]
        Int16 FalcoGetIOOutputParameter(String aipaddress, Int32 aport, Int32 adoorid, Int16 aoutputid, out IOIndOutputParameterStruct areplystruct, out String aerrormsg);

        [DispId(350)]
        Int16 MinonoClearIOOutputParameter(String aipaddress, Int32 aport, Int32 adoorid, out String aerrormsg);

        /// <summary>
        /// The extended IO operation type is a single struct per target, handled by a set, get and
        /// clear triple with no id.
        /// </summary>
        [DispId(351)]
        Int16 MinonoSetExtIOOperationType(String aipaddress, Int32 aport, Int32 adoorid, ref ExtIOOperationTypeStruct aextiooperationtype, out String aerrormsg);

        [DispId(352)]
        Int16 MinonoGetExtIOOperationType(String aipaddress, Int32 aport, Int32 adoorid, out ExtIOOperationTypeStruct areplystruct, out String aerrormsg);

        [DispId(353)]
        Int16 MinonoClearExtIOOperationType(String aipaddress, Int32 aport, Int32 adoorid, out String aerrormsg);

        /// <summary>
        /// Internal output control can be set as a whole here or by type through DispIds 356 and
        /// 357, and each form has its own struct type.
        /// </summary>
        [DispId(354)]
        Int16 FalcoSetInternalOutputControl(String aipaddress, Int32 aport, Int32 adoorid, ref InternalOutputControlParameterStruct ainternaloutputparameter, out String aerrormsg);

        [DispId(355)]
        Int16 MinonoGetInternalOutputControl(String aipaddress, Int32 aport, Int32 adoorid, out InternalOutputControlParameterStruct areplystruct, out String aerrormsg);

        [DispId(356)]
        Int16 MinonoSetInternalOutputControlByType(String aipaddress, Int32 aport, Int32 adoorid, ref InternalOutputControlByTypeParameterStruct ainternaloutputtypeparameter, out String aerrormsg);

        [DispId(357)]
        Int16 MinonoGetInternalOutputControlByType(String aipaddress, Int32 aport, Int32 adoorid, out InternalOutputControlByTypeParameterStruct areplystruct, out String aerrormsg);


//64-Bit Format

        [DispId(358)]
        Int16 MinonoPulseDoorClose64(String aipaddress, Int32 aport, Int32 adoorid, out String aerrormsg);

        /// <summary>
        /// The 64-bit section starts with MinonoPulseDoorClose64 just above, at DispId 358. From
        /// here on, card numbers are passed as two Int32 values, acardno1 and acardno2, instead of
        /// one int, and card records use CardDB64Struct.
        /// </summary>
        [DispId(359)]
        Int16 FalcoSetCardDb64(String aipaddress, Int32 aport, Int32 adoorid, ref CardDB64Struct acarddb, out String aerrormsg);

        /// <summary>
        /// Get, clear, lock-out clear and antipassback clear for 64-bit cards all select one card
        /// by the same pair of Int32 values.
        /// </summary>
        [DispId(360)]
        Int16 FalcoGetCardDb64(String aipaddress, Int32 aport, Int32 adoorid, int acardno1, int acardno2, out CardDB64Struct areplystruct, out String aerrormsg);

        [DispId(361)]
        Int16 FalcoClearCardDb64(String aipaddress, Int32 aport, Int32 adoorid, int acardno1, int acardno2, out String aerrormsg);

        [DispId(362)]
        Int16 MinonoClearCardLockOut64(String aipaddress, Int32 aport, Int32 adoorid, int acardno1, int acardno2, out String aerrormsg);

        [DispId(363)]
        Int16 MinonoClearCardAntiPassback64(String aipaddress, Int32 aport, Int32 adoorid, int acardno1, int acardno2, out String aerrormsg);

        [DispId(364)]
        Int16 MinonoClearAllCardDb64(String aipaddress, Int32 aport, Int32 adoorid, out String aerrormsg);

        /// <summary>
        /// These parameterless void methods exchange no data and return no status, yet each still
        /// holds a vtable slot and a DispId.
        /// </summary>
        [DispId(365)]
        void MinonoGetCardLocation64();

        [DispId(366)]
        void MinonoSetCardLocation64();

        /// <summary>
        /// Visitor cards in the 64-bit section reuse CardDB64Struct, so regular and visitor 64-bit
        /// records share one layout.
        /// </summary>
        [DispId(367)]
        Int16 MinonoSetVisitorCardDb64(String aipaddress, Int32 aport, Int32 adoorid, ref CardDB64Struct acarddb, out String aerrormsg);

        [DispId(368)]
        Int16 MinonoGetVisitorCardDb64(String aipaddress, Int32 aport, Int32 adoorid, int acardno1, int acardno2, out CardDB64Struct areplystruct, out String aerrormsg);

        [DispId(369)]
        Int16 MinonoClearVisitorCardDb64(String aipaddress, Int32 aport, Int32 adoorid, int acardno1, int acardno2, out String aerrormsg);

        [DispId(370)]
        Int16 MinonoClearVisitorCardLockOut64(String aipaddress, Int32 aport, Int32 adoorid, int acardno1, int acardno2, out String aerrormsg);

        [DispId(371)]
        Int16 MinonoClearVisitorCardAntiPassback64(String aipaddress, Int32 aport, Int32 adoorid, int acardno1, int acardno2, out String aerrormsg);

        [DispId(372)]
        Int16 MinonoClearAllVisitorCardDb64(String aipaddress, Int32 aport, Int32 adoorid, out String aerrormsg);

        /// <summary>
        /// These two visitor location methods are parameterless and void, like the card location
        /// pair above.
        /// </summary>
        [DispId(373)]
        void MinonoGetVisitorCardLocation64();

        [DispId(374)]
        void MinonoSetVisitorCardLocation64();

        /// <summary>
        /// Compared with the 32-bit version at DispId 242, the group id and status grow from byte
        /// to Int16, and the card number becomes two ints.
        /// </summary>
        [DispId(375)]
        Int16 MinonoUpdateGlobalAntipassStatus64(String aipaddress, Int32 aport, Int32 adoorid, Int16 agroupid, int acardno1, int acardno2, Int16 acardstatus, out String aerrormsg);

        [DispId(376)]
        Int16 MinonoUpdateCardReportStatus64(String aipaddress, Int32 aport, Int32 adoorid, Int16 agroupid, int acardno1, int acardno2, Int16 acardstatus, out String aerrormsg);

        [DispId(377)]
        Int16 MinonoResetAllCardReportStatus64(String aipaddress, Int32 aport, Int32 adoorid, out String aerrormsg);

        /// <summary>
        /// The 64-bit door parameters use DoorParameterStruct64, with the same ref in-and-out
        /// passing as FalcoSetDoorParameter.
        /// </summary>
        [DispId(378)]
        Int16 FalcoSetDoorParameter64(String aipaddress, Int32 aport, Int32 adoorid, ref DoorParameterStruct64 adoorparameter, out String aerrormsg);

        [DispId(379)]
        Int16 MinonoGetDoorParameter64(String aipaddress, Int32 aport, Int32 adoorid,out DoorParameterStruct64 areplystruct, out String aerrormsg);

        /// <summary>
        /// This is the last declared member, so new members can only be appended after it without
        /// moving any existing vtable slot.
        /// </summary>
        [DispId(380)]
        Int16 MinonoClearDoorParameter64(String aipaddress, Int32 aport, Int32 adoorid, out String aerrormsg);

    }
    #endregion
}
