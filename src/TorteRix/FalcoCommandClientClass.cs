/*
 * Declares the managed side of a COM controller client. Every member is an extern method with no
 * managed body, so each call is marshaled straight to the COM object and no state is kept between
 * calls in this class. Most commands take the target address string, port and door id first and
 * end with an out BStr error message next to a short result. Bulk commands pair a byte packet
 * count with an array struct, bulk reads add a request struct and an out reply struct, and Quick
 * commands carry one struct, one byte id or one int card number. The 64 forms carry each card
 * number as two ints instead of one.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;

namespace TorteRix
{
    /// <summary>
    /// COM class wrapper. The Guid is the CLSID, so `new` asks COM to create the object, and
    /// creation fails if that CLSID is not registered on the machine. ClassInterfaceType.None means
    /// no class interface is generated, so callers reach these members through the listed
    /// interfaces. ComSourceInterfaces ties the controller events to IMinonoCommandClientEvents;
    /// subscribing goes through IMinonoCommandClientEvents_Event.
    /// </summary>
    [ComImport,
    Guid("EF7D8320-7B0E-4807-8868-114BE7C3EA6F"),
    TypeLibType(TypeLibTypeFlags.FCanCreate),
    ClassInterface(ClassInterfaceType.None),
    ComSourceInterfaces(typeof(IMinonoCommandClientEvents))]
    public class FalcoCommandClientClass : IMinonoCommandClient, FalcoCommandClient, IMinonoCommandClientEvents_Event
    {
        /// <summary>
        /// TypeLibFuncFlags.FHidden hides dummyFunc1 to dummyFunc15 from type library browsers.
        /// Each takes one struct by value marked [In], so nothing is copied back to the caller.
        /// Their DispIds 186 to 200 must stay as they are, because calls are matched to the type
        /// library by DispId.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), TypeLibFunc(TypeLibFuncFlags.FHidden), DispId(186)]
        public virtual extern void dummyFunc1([In] AutoPinTimezoneStruct param);
        /// <summary>
        /// TimesetStruct is the same type that FalcoQuickSetTimeset (DispId 301) sends and
        /// FalcoQuickGetTimeset (DispId 302) returns.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(187), TypeLibFunc(TypeLibFuncFlags.FHidden)]
        public virtual extern void dummyFunc2([In] TimesetStruct param);
        /// <summary>
        /// TimezoneStruct is the single-entry type used by FalcoQuickSetTimezone and
        /// FalcoQuickGetTimeZone (DispIds 303 and 304).
        /// </summary>
        [TypeLibFunc(TypeLibFuncFlags.FHidden), DispId(188), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void dummyFunc3([In] TimezoneStruct param);
        /// <summary>
        /// CardDbStruct is the record type that FalcoQuickSetCardDb, FalcoQuickGetCardDb and
        /// MinonoQuickUpdateCardDb pass, at DispIds 307, 308 and 310.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), TypeLibFunc(TypeLibFuncFlags.FHidden), DispId(189)]
        public virtual extern void dummyFunc4([In] CardDbStruct param);
        /// <summary>
        /// VisitorCardDbStruct is the single visitor record used by the Quick visitor calls at
        /// DispIds 313, 314 and 316.
        /// </summary>
        [DispId(190), TypeLibFunc(TypeLibFuncFlags.FHidden), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void dummyFunc5([In] VisitorCardDbStruct param);
        /// <summary>
        /// HolidayTimesetStruct is shared by several Quick calls: the plain holiday pair at 305 and
        /// 306, the alarm holiday pair at 319 and 298, and the output siren holiday setter at 328.
        /// </summary>
        [TypeLibFunc(TypeLibFuncFlags.FHidden), DispId(191), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void dummyFunc6([In] HolidayTimesetStruct param);
        /// <summary>
        /// The alarm holiday commands in this class, such as FalcoQuickSetAlarmHolidayTimeSet, pass
        /// HolidayTimesetStruct and not this type.
        /// </summary>
        [DispId(192), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), TypeLibFunc(TypeLibFuncFlags.FHidden)]
        public virtual extern void dummyFunc7([In] AlarmHolidayTimesetStruct param);
        /// <summary>
        /// OutputSirenHolidayTimesetStruct is what MinonoQuickGetOutputSirenHolidayTimeSet (DispId
        /// 329) returns, although its setter takes HolidayTimesetStruct.
        /// </summary>
        [TypeLibFunc(TypeLibFuncFlags.FHidden), DispId(193), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void dummyFunc8([In] OutputSirenHolidayTimesetStruct param);
        /// <summary>
        /// AlarmParameterStruct is the struct that MinonoSetAlarmParameter writes and
        /// FalcoGetAlarmParameter reads back, at DispIds 248 and 249.
        /// </summary>
        [DispId(194), TypeLibFunc(TypeLibFuncFlags.FHidden), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void dummyFunc9([In] AlarmParameterStruct param);
        /// <summary>
        /// LiftAccessRangeStruct is the one-entry type used by FalcoQuickSetLiftRangeSet and
        /// FalcoQuickGetLiftRangeSet.
        /// </summary>
        [TypeLibFunc(TypeLibFuncFlags.FHidden), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(195)]
        public virtual extern void dummyFunc10([In] LiftAccessRangeStruct param);
        /// <summary>
        /// OutputSirenTimeDurationStruct is the one-entry type passed by the Quick output siren
        /// time duration calls at DispIds 322 and 323.
        /// </summary>
        [DispId(196), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), TypeLibFunc(TypeLibFuncFlags.FHidden)]
        public virtual extern void dummyFunc11([In] OutputSirenTimeDurationStruct param);
        /// <summary>
        /// OutputSirenTimesetStruct matches MinonoQuickSetOutputSirenTimeset and
        /// MinonoQuickGetOutputSirenTimeSet at DispIds 324 and 325.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(197), TypeLibFunc(TypeLibFuncFlags.FHidden)]
        public virtual extern void dummyFunc12([In] OutputSirenTimesetStruct param);
        /// <summary>
        /// OutputSirenTimezoneStruct matches the Quick output siren timezone pair at DispIds 326
        /// and 327.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), TypeLibFunc(TypeLibFuncFlags.FHidden), DispId(198)]
        public virtual extern void dummyFunc13([In] OutputSirenTimezoneStruct param);
        /// <summary>
        /// OutputSirenOnOffStruct is the one struct used by both MinonoQuickSetOutputSirenOn and
        /// MinonoQuickSetOutputSirenOff.
        /// </summary>
        [DispId(199), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), TypeLibFunc(TypeLibFuncFlags.FHidden)]
        public virtual extern void dummyFunc14([In] OutputSirenOnOffStruct param);
        /// <summary>
        /// OutputSirenChannelTimezoneStruct matches the Quick channel timezone pair at DispIds 332
        /// and 333. This is the last of the hidden methods, and DispId 201 follows.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(200), TypeLibFunc(TypeLibFuncFlags.FHidden)]
        public virtual extern void dummyFunc15([In] OutputSirenChannelTimezoneStruct param);

        /// <summary>
        /// The year travels as a short and each other part as a byte, with no range check on this
        /// side. An int such as 300 cast to byte becomes 44 (300 minus 256) before it is sent, so a
        /// caller has to check month, day and time values before the cast. Because aerrormsg is
        /// out, whatever the caller held in it beforehand is discarded.
        /// </summary>
        [DispId(201),MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), TypeLibFunc(TypeLibFuncFlags.FHidden)]
        public virtual extern short FalcoSetDateTime([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] short ayear, [In] byte amonth, [In] byte aday, [In] byte ahour, [In] byte aminute, [In] byte asecond, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// The reply comes back as one DateTimeStruct, while FalcoSetDateTime takes separate year,
        /// month, day and time arguments. A value that was read has to be split into fields before
        /// it can be written back.
        /// </summary>
        [DispId(202), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short FalcoGetDateTime([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, out DateTimeStruct areplystruct, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// adoorparameter is [In, Out] ref, so the struct the caller passes may come back with
        /// changed contents. If the values that were sent are needed afterwards, pass a copy.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(203)]
        public virtual extern short FalcoSetDoorParameter([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In, Out] ref DoorParameterStruct adoorparameter, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Reads back the same struct type that FalcoSetDoorParameter writes, as an out-only
        /// value.
        /// </summary>
        [DispId(204), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short FalcoGetDoorParameter([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, out DoorParameterStruct areplystruct, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Only the address, port and door id are sent, because a clear has no payload. Compare
        /// FalcoClearAllMemory at DispId 232, which has the same signature but a different DispId.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(205)]
        public virtual extern short MinonoClearDoorParameter([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// The mode is one raw byte, 0 to 255, and nothing in this declaration limits which values
        /// are accepted. The result and aerrormsg are the only feedback about whether the value was
        /// taken.
        /// </summary>
        [DispId(206), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short FalcoSetSecurityMode([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte asecuritymode, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// apacketcount and atimeset are separate parameters, and nothing here ties the count to
        /// how many entries the array struct holds, so the caller keeps them consistent. The byte
        /// count cannot go above 255.
        /// </summary>
        [DispId(207), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoSetTimeset([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte apacketcount, [In, Out] ref TimesetArrayStruct atimeset, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// The request travels in a TenByteArrayStruct, which must be filled before the call and is
        /// [In, Out] so it may change. The entries come back in a separate out TimesetArrayStruct,
        /// so the request and the reply are never the same variable.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(208)]
        public virtual extern short MinonoGetTimeset([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte apacketcount, [In, Out] ref TenByteArrayStruct atimeset, out TimesetArrayStruct areplystruct, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Takes no selector, unlike MinonoGetTimeset, so it offers no way to clear only some
        /// entries.
        /// </summary>
        [DispId(209), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoClearTimeset([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Same packet pattern as MinonoSetTimeset: a byte count plus an in/out array struct.
        /// </summary>
        [DispId(210), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoSetTimezone([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte apacketcount, [In, Out] ref TimezoneArrayStruct atimezone, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Same request/reply split as MinonoGetTimeset, here with a TimezoneArrayStruct reply.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(211)]
        public virtual extern short MinonoGetTimeZone([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte apacketcount, [In, Out] ref TenByteArrayStruct atimezone, out TimezoneArrayStruct areplystruct, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Same shape as MinonoClearTimeset: the address, port and door id, plus the error text.
        /// </summary>
        [DispId(212), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoClearTimeZone([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Uses HolidayTimesetArrayStruct, the same array type that the alarm and output siren
        /// holiday setters at DispIds 251 and 266 take, so one filled struct can be passed to any
        /// of them and only the method chosen decides where it goes.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(213)]
        public virtual extern short MinonoSetHolidayTimeset([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte apacketcount, [In, Out] ref HolidayTimesetArrayStruct aholidaytimeset, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// The reply is a HolidayTimesetArrayStruct, which is the same type MinonoSetHolidayTimeset
        /// takes, so a read can be passed straight back to the setter.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(214)]
        public virtual extern short MinonoGetHolidayTimeSet([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte apacketcount, [In, Out] ref TenByteArrayStruct aholidaytimeset, out HolidayTimesetArrayStruct areplystruct, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Clears holiday timesets with no selector, the counterpart of MinonoSetHolidayTimeset at
        /// DispId 213.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(215)]
        public virtual extern short FalcoClearHolidayTimeSet([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Sends up to apacketcount card records in a CardDbArrayStruct. The count is a byte, so
        /// one call can state at most 255.
        /// </summary>
        [DispId(216), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoSetCardDb([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte apacketcount, [In, Out] ref CardDbArrayStruct acarddb, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Card lookups put their request in a TenLongArrayStruct of card numbers, not the
        /// TenByteArrayStruct that the timeset and timezone readers use. The records found return
        /// in an out CardDbArrayStruct.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(217)]
        public virtual extern short MinonoGetCardDb([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte apacketcount, [In, Out] ref TenLongArrayStruct acardno, out CardDbArrayStruct areplystruct, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Removes only the cards listed in acardno; FalcoClearAllCardDb removes the records
        /// without a list.
        /// </summary>
        [DispId(218), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoClearCardDb([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte apacketcount, [In, Out] ref TenLongArrayStruct acardno, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Same parameters as MinonoSetCardDb, under its own DispId, so the two cannot be swapped
        /// by changing only the name.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(219)]
        public virtual extern short MinonoUpdateCardDb([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte apacketcount, [In, Out] ref CardDbArrayStruct acarddb, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Acts per card number from the list, like MinonoResetAntipass below; the all-card forms
        /// take no list.
        /// </summary>
        [DispId(220), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoResetCardLockOut([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte apacketcount, [In, Out] ref TenLongArrayStruct acardno, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Same card list parameters as MinonoResetCardLockOut but at DispId 221. The all-card form
        /// is FalcoResetAllCardAntipass at DispId 234.
        /// </summary>
        [DispId(221), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoResetAntipass([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte apacketcount, [In, Out] ref TenLongArrayStruct acardno, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Takes no card list. For one card use FalcoQuickClearCardDb, and for a list use
        /// MinonoClearCardDb.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(222)]
        public virtual extern short FalcoClearAllCardDb([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Visitor cards mirror the card database calls at DispIds 224 to 230; DispId 223 belongs
        /// to MinonoBroadcastDateTime, declared further down.
        /// </summary>
        [DispId(224), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoSetVisitorCardDb([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte apacketcount, [In, Out] ref VisitorCardDbArrayStruct acarddb, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Visitor form of MinonoGetCardDb: a TenLongArrayStruct request and an out
        /// VisitorCardDbArrayStruct reply.
        /// </summary>
        [DispId(225), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoGetVisitorCardDb([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte apacketcount, [In, Out] ref TenLongArrayStruct acardno, out VisitorCardDbArrayStruct areplystruct, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Removes only the visitor cards listed in acardno. FalcoClearAllVisitorCardDb at DispId
        /// 230 clears them without a list.
        /// </summary>
        [DispId(226), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoClearVisitorCardDb([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte apacketcount, [In, Out] ref TenLongArrayStruct acardno, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Same parameters as MinonoSetVisitorCardDb, so only the DispId, 227 rather than 224,
        /// separates an update from a set.
        /// </summary>
        [DispId(227), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoUpdateVisitorCardDb([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte apacketcount, [In, Out] ref VisitorCardDbArrayStruct acarddb, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Visitor form of MinonoResetCardLockOut. It takes the same TenLongArrayStruct card list,
        /// so a list built for regular cards type-checks here too.
        /// </summary>
        [DispId(228), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoResetVisitorCardLockOut([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte apacketcount, [In, Out] ref TenLongArrayStruct acardno, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Visitor form of MinonoResetAntipass, with the same packet count and card list
        /// parameters.
        /// </summary>
        [DispId(229), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoResetVisitorAntipass([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte apacketcount, [In, Out] ref TenLongArrayStruct acardno, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Clears every visitor record with no list. The regular card form is FalcoClearAllCardDb
        /// at DispId 222.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(230)]
        public virtual extern short FalcoClearAllVisitorCardDb([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Its signature is the same as every other clear, so the name and DispId 232 are all that
        /// separate it from a narrow clear like MinonoClearTimeset. Check the call before running
        /// it against a live controller.
        /// </summary>
        [DispId(232), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short FalcoClearAllMemory([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Resets lockout for all cards without a list. The per-card forms are
        /// MinonoResetCardLockOut and MinonoQuickResetCardLockOut.
        /// </summary>
        [DispId(233), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short FalcoResetAllCardLockOut([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Resets anti-passback for all cards without a list, the counterpart of
        /// MinonoResetAntipass.
        /// </summary>
        [DispId(234), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short FalcoResetAllCardAntipass([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Although it is named areplystruct, the version reply is an out BStr string and not a
        /// struct, so it needs no struct layout.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(235)]
        public virtual extern short FalcoGetFirmwareVersion([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [MarshalAs(UnmanagedType.BStr)]
        out string areplystruct, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Sends no duration or mode, only the target triple. Its closing counterpart is
        /// MinonoPulseDoorClose at DispId 237.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(236)]
        public virtual extern short FalcoPulseDoorOpen([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Separate from MinonoPulseDoorClose64, which has the same parameters under DispId 358.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(237)]
        public virtual extern short MinonoPulseDoorClose([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Entry and exit barriers each have their own open and close calls at DispIds 238 to 241,
        /// and all four take the same triple.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(238)]
        public virtual extern short FalcoEntryBarrierOpen([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Closes the entry barrier that FalcoEntryBarrierOpen opens. Only the DispId, 239 against
        /// 238, tells them apart.
        /// </summary>
        [DispId(239), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoEntryBarrierClose([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Exit counterpart of FalcoEntryBarrierOpen, with the same parameters.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(240)]
        public virtual extern short FalcoExitBarrierOpen([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Closes the exit barrier. This is the last of the four barrier calls.
        /// </summary>
        [DispId(241), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoExitBarrierClose([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Group id and card status are bytes and the card number is one int here.
        /// MinonoUpdateGlobalAntipassStatus64 widens the group and status to short and splits the
        /// card number into two ints.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(242)]
        public virtual extern short MinonoUpdateGlobalAntipassStatus([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte agroupid, [In] int acardno, [In] byte acardstatus, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Same byte/int layout as MinonoUpdateGlobalAntipassStatus, under a different DispId.
        /// </summary>
        [DispId(243), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoUpdateCardReportStatus([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte agroupid, [In] int acardno, [In] byte acardstatus, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Clears report status for every card with no card number. The per-card setter is
        /// MinonoUpdateCardReportStatus at DispId 243.
        /// </summary>
        [DispId(244), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoResetAllCardReportStatus([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// A single byte carries the arm request. FalcoGetAlarmStatus returns an aarmstatus byte
        /// that can be compared with it after the call.
        /// </summary>
        [DispId(245), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short FalcoAlarmArmControl([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte aarmcontrol, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Returns nine separate out bytes: aarmstatus, then input and output status in four pairs,
        /// with the first pair unnumbered and the others numbered 2 to 4. Each is a plain byte, so
        /// the caller decodes any bit fields itself.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(246)]
        public virtual extern short FalcoGetAlarmStatus([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, out byte aarmstatus, out byte ainputstatus, out byte aoutputstatus, out byte ainputstatus2, out byte aoutputstatus2, out byte ainputstatus3, out byte aoutputstatus3, out byte ainputstatus4, out byte aoutputstatus4, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Three independent bytes select the control id, a mask and the status to apply. Nothing
        /// here checks that the mask and status agree, so both must be built together.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(247)]
        public virtual extern short FalcoAlarmOutputControl([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte aarmcontrolid, [In] byte acontrolmask, [In] byte acontrolstatus, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// aalarmparameter is [In, Out] ref, so the caller's AlarmParameterStruct may be rewritten
        /// when the call returns.
        /// </summary>
        [DispId(248), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoSetAlarmParameter([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In, Out] ref AlarmParameterStruct aalarmparameter, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Returns the same AlarmParameterStruct type the setter takes, so a read, change and write
        /// round trip needs no conversion.
        /// </summary>
        [DispId(249), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short FalcoGetAlarmParameter([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, out AlarmParameterStruct areplystruct, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Clears alarm parameters using only the target triple.
        /// </summary>
        [DispId(250), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short FalcoClearAlarmParameter([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Alarm holiday sets reuse HolidayTimesetArrayStruct, so the data is laid out the same as
        /// for MinonoSetHolidayTimeset and only DispId 251 decides which table it goes to.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(251)]
        public virtual extern short MinonoSetAlarmHolidayTimeSet([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte apacketcount, [In, Out] ref HolidayTimesetArrayStruct aholidaytimeset, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// A TenByteArrayStruct request and an out HolidayTimesetArrayStruct reply, the same split
        /// as MinonoGetHolidayTimeSet.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(252)]
        public virtual extern short MinonoGetAlarmHolidayTimeSet([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte apacketcount, [In, Out] ref TenByteArrayStruct aholidaytimeset, out HolidayTimesetArrayStruct areplystruct, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Clears the alarm holiday timesets without a selector.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(253)]
        public virtual extern short MinonoClearAlarmHolidayTimeSet([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Sends a byte packet count and a LiftAccessRangeArrayStruct, the same pattern as the
        /// other bulk setters.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(254)]
        public virtual extern short MinonoSetLiftRangeSet([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte apacketcount, [In, Out] ref LiftAccessRangeArrayStruct aliftaccessrangeset, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// The request is a TenByteArrayStruct and the reply an out LiftAccessRangeArrayStruct, the
        /// type MinonoSetLiftRangeSet accepts.
        /// </summary>
        [DispId(255), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoGetLiftRangeSet([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte apacketcount, [In, Out] ref TenByteArrayStruct aliftaccessrangeset, out LiftAccessRangeArrayStruct areplystruct, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Clears all lift range sets. The Quick lift calls at DispIds 320 and 321 work on one
        /// entry at a time.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(256)]
        public virtual extern short FalcoClearLiftRangeSet([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Bulk setter for output siren time durations, with a byte count and an in/out
        /// OutputSirenTimeDurationArrayStruct.
        /// </summary>
        [DispId(257), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoSetOutputSirenTimeDuration([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte apacketcount, [In, Out] ref OutputSirenTimeDurationArrayStruct aoutputsirentimeduration, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Reads the durations selected by the TenByteArrayStruct request into an out
        /// OutputSirenTimeDurationArrayStruct.
        /// </summary>
        [DispId(258), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoGetOutputSirenTimeDuration([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte apacketcount, [In, Out] ref TenByteArrayStruct aoutputsirentimeduration, out OutputSirenTimeDurationArrayStruct areplystruct, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Clears output siren time durations with the target triple only.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(259)]
        public virtual extern short MinonoClearOutputSirenTimeDuration([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Bulk output siren timeset setter. The type is OutputSirenTimesetArrayStruct, not the
        /// TimesetArrayStruct used for door timesets.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(260)]
        public virtual extern short MinonoSetOutputSirenTimeset([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte apacketcount, [In, Out] ref OutputSirenTimesetArrayStruct aoutputsirentimeset, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Returns OutputSirenTimesetArrayStruct, the type the setter at DispId 260 takes.
        /// </summary>
        [DispId(261), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoGetOutputSirenTimeSet([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte apacketcount, [In, Out] ref TenByteArrayStruct aoutputsirentimeset, out OutputSirenTimesetArrayStruct areplystruct, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Clears the output siren timesets.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(262)]
        public virtual extern short MinonoClearOutputSirenTimeSet([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Bulk output siren timezone setter with an OutputSirenTimezoneArrayStruct.
        /// </summary>
        [DispId(263), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoSetOutputSirenTimezone([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte apacketcount, [In, Out] ref OutputSirenTimezoneArrayStruct aoutputsirentimezone, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Reads output siren timezones selected by a TenByteArrayStruct request.
        /// </summary>
        [DispId(264), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoGetOutputSirenTimeZone([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte apacketcount, [In, Out] ref TenByteArrayStruct aoutputsirentimezone, out OutputSirenTimezoneArrayStruct areplystruct, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Clears the output siren timezones.
        /// </summary>
        [DispId(265), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoClearOutputSirenTimeZone([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// The setter takes HolidayTimesetArrayStruct, but the getter below returns
        /// OutputSirenHolidayTimesetArrayStruct, so a read result cannot be passed straight back
        /// here.
        /// </summary>
        [DispId(266), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoSetOutputSirenHolidayTimeSet([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte apacketcount, [In, Out] ref HolidayTimesetArrayStruct aholidaytimeset, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// The reply type is OutputSirenHolidayTimesetArrayStruct, unlike the
        /// HolidayTimesetArrayStruct that the door and alarm holiday readers return.
        /// </summary>
        [DispId(267), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoGetOutputSirenHolidayTimeSet([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte apacketcount, [In, Out] ref TenByteArrayStruct aholidaytimeset, out OutputSirenHolidayTimesetArrayStruct areplystruct, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Clears the output siren holiday timesets.
        /// </summary>
        [DispId(268), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoClearOutputSirenHolidayTimeSet([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// On and off take the same OutputSirenOnOffArrayStruct and count, so the same filled
        /// struct can be sent to either. Only the DispId, 269 or 270, decides which happens.
        /// </summary>
        [DispId(269), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoSetOutputSirenOn([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte apacketcount, [In, Out] ref OutputSirenOnOffArrayStruct aoutputsirenonoff, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Off counterpart of MinonoSetOutputSirenOn, with the same parameters.
        /// </summary>
        [DispId(270), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoSetOutputSirenOff([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte apacketcount, [In, Out] ref OutputSirenOnOffArrayStruct aoutputsirenonoff, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Bulk channel timezone setter with a byte count and an
        /// OutputSirenChannelTimezoneArrayStruct.
        /// </summary>
        [DispId(271), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoSetOutputSirenChannelTimezone([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte apacketcount, [In, Out] ref OutputSirenChannelTimezoneArrayStruct aoutputsirenchanneltimezone, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Reads channel timezones into an out OutputSirenChannelTimezoneArrayStruct.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(272)]
        public virtual extern short MinonoGetOutputSirenChannelTimezone([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte apacketcount, [In, Out] ref TenByteArrayStruct aoutputsirenchanneltimezone, out OutputSirenChannelTimezoneArrayStruct areplystruct, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Clears the output siren channel timezones.
        /// </summary>
        [DispId(273), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoClearOutputSirenChannelTimezone([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Every address and name is passed as a BStr string and is not parsed on this side, so
        /// malformed text is not caught here. The three port arguments are short, so the largest is
        /// 32767. A port such as 40000 has to be cast, and (short)40000 becomes -25536.
        /// </summary>
        [DispId(274), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoSetNetworkParameter([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte amode, [In] byte amode2, [In, MarshalAs(UnmanagedType.BStr)]
        string aip, [In, MarshalAs(UnmanagedType.BStr)]
        string amac, [In, MarshalAs(UnmanagedType.BStr)]
        string agatewayip, [In, MarshalAs(UnmanagedType.BStr)]
        string anetmask, [In, MarshalAs(UnmanagedType.BStr)]
        string adestip, [In] short adesttcpport, [In, MarshalAs(UnmanagedType.BStr)]
        string asrcip, [In] short asrcudpport, [In, MarshalAs(UnmanagedType.BStr)]
        string ainfodestip, [In] short ainfodestport, [In, MarshalAs(UnmanagedType.BStr)]
        string adevicename, [In, MarshalAs(UnmanagedType.BStr)]
        string apassword, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Returns the settings as one NetworkParameterStruct, while MinonoSetNetworkParameter
        /// takes loose fields. FalcoSetNetworkParameterWithMAC at DispId 291 accepts this struct
        /// type directly.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(275)]
        public virtual extern short FalcoGetNetworkParameter([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, out NetworkParameterStruct areplystruct, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Clears network parameters with the target triple only.
        /// </summary>
        [DispId(276), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoClearNetworkParameter([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// The MAC comes before the IP here, while MinonoSetNetworkParameter puts aip before amac.
        /// Both are strings, so swapped arguments still compile.
        /// </summary>
        [DispId(277), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoSetIPWithMAC([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In, MarshalAs(UnmanagedType.BStr)]
        string amac, [In, MarshalAs(UnmanagedType.BStr)]
        string aip, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// The password goes as a plain BStr string with the target triple. The result and
        /// aerrormsg are the only signs of success.
        /// </summary>
        [DispId(278), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short FalcoLogin([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In, MarshalAs(UnmanagedType.BStr)]
        string apassword, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Takes no password or token, only the target triple.
        /// </summary>
        [DispId(279), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short FalcoLogout([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Reboot and init (DispIds 280 and 281) have the same parameters, so only the method
        /// chosen separates them.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(280)]
        public virtual extern short MinonoReboot([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Same signature as MinonoReboot under DispId 281.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(281)]
        public virtual extern short MinonoInit([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Both pointers are ints, the same types FalcoGetTrPtr returns, so values that were read
        /// can be written back unchanged.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(282)]
        public virtual extern short FalcoSetTrPtr([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] int acurrenttrptr, [In] int atotaltrptr, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Returns the current and total pointers as two out ints next to the status.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(283)]
        public virtual extern short FalcoGetTrPtr([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, out int acurrenttrptr, out int atotaltrptr, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Resets the pointers without values. FalcoSetTrPtr is the form that takes explicit
        /// values.
        /// </summary>
        [DispId(284), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoResetTrPtr([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);

        /// <summary>
        /// Quick form: one TimesetStruct by [In, Out] ref with no packet count, so the struct may
        /// change on return.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(301)]
        public virtual extern short FalcoQuickSetTimeset([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In, Out] ref TimesetStruct atimeset, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// One byte id selects the entry, 0 to 255, and the result comes back as an out
        /// TimesetStruct.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(302)]
        public virtual extern short FalcoQuickGetTimeset([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte atimeset, out TimesetStruct areplystruct, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Sends one TimezoneStruct, which may be rewritten on return.
        /// </summary>
        [DispId(303), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short FalcoQuickSetTimezone([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In, Out] ref TimezoneStruct atimezone, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Reads one timezone, selected by a byte id.
        /// </summary>
        [DispId(304), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short FalcoQuickGetTimeZone([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte atimezone, out TimezoneStruct areplystruct, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Sends one HolidayTimesetStruct by in/out ref.
        /// </summary>
        [DispId(305), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short FalcoQuickSetHolidayTimeset([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In, Out] ref HolidayTimesetStruct aholidaytimeset, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Reads one holiday timeset by byte id into an out HolidayTimesetStruct.
        /// </summary>
        [DispId(306), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short FalcoQuickGetHolidayTimeSet([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte aholidaytimeset, out HolidayTimesetStruct areplystruct, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Sends one CardDbStruct. The card number travels inside the struct and not as a separate
        /// argument.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(307)]
        public virtual extern short FalcoQuickSetCardDb([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In, Out] ref CardDbStruct acarddb, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// The lookup key is a single int card number, up to 2,147,483,647. Larger numbers need
        /// FalcoGetCardDb64, which splits the number over two ints.
        /// </summary>
        [DispId(308), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short FalcoQuickGetCardDb([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] int acardno, out CardDbStruct areplystruct, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Removes one card by number; the list form is MinonoClearCardDb.
        /// </summary>
        [DispId(309), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short FalcoQuickClearCardDb([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] int acardno, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// [In, Out] ref, so the single CardDbStruct may be rewritten on return, as with
        /// FalcoQuickSetCardDb.
        /// </summary>
        [DispId(310), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoQuickUpdateCardDb([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In, Out] ref CardDbStruct acarddb, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Resets lockout for one card, given as a single int.
        /// </summary>
        [DispId(311), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoQuickResetCardLockOut([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] int acardno, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Resets anti-passback for one card by its int number.
        /// </summary>
        [DispId(312), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoQuickResetAntipass([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] int acardno, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Sends one VisitorCardDbStruct by in/out ref.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(313)]
        public virtual extern short FalcoQuickSetVisitorCardDb([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In, Out] ref VisitorCardDbStruct acarddb, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Reads one visitor record by int card number.
        /// </summary>
        [DispId(314), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short FalcoQuickGetVisitorCardDb([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] int acardno, out VisitorCardDbStruct areplystruct, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Removes one visitor card by its int number.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(315)]
        public virtual extern short FalcoQuickClearVisitorCardDb([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] int acardno, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Same parameters as FalcoQuickSetVisitorCardDb, separated only by DispId 316.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(316)]
        public virtual extern short MinonoQuickUpdateVisitorCardDb([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In, Out] ref VisitorCardDbStruct acarddb, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Resets lockout for one visitor card.
        /// </summary>
        [DispId(317), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoQuickResetVisitorCardLockOut([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] int acardno, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Resets anti-passback for one visitor card.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(318)]
        public virtual extern short MinonoQuickResetVisitorAntipass([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] int acardno, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Its getter, FalcoQuickGetAlarmHolidayTimeSet, sits further down under DispId 298;
        /// both use HolidayTimesetStruct.
        /// </summary>
        [DispId(319), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short FalcoQuickSetAlarmHolidayTimeSet([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In, Out] ref HolidayTimesetStruct aholidaytimeset, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Sends one LiftAccessRangeStruct, which may be rewritten on return.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(320)]
        public virtual extern short FalcoQuickSetLiftRangeSet([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In, Out] ref LiftAccessRangeStruct aliftaccessrangeset, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Reads one lift range entry by byte id.
        /// </summary>
        [DispId(321), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short FalcoQuickGetLiftRangeSet([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte aliftaccessrangeset, out LiftAccessRangeStruct areplystruct, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Sends one output siren time duration entry.
        /// </summary>
        [DispId(322), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoQuickSetOutputSirenTimeDuration([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In, Out] ref OutputSirenTimeDurationStruct aoutputsirentimeduration, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Reads one duration entry by byte id.
        /// </summary>
        [DispId(323), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoQuickGetOutputSirenTimeDuration([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte aoutputsirentimeduration, out OutputSirenTimeDurationStruct areplystruct, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Sends one OutputSirenTimesetStruct.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(324)]
        public virtual extern short MinonoQuickSetOutputSirenTimeset([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In, Out] ref OutputSirenTimesetStruct aoutputsirentimeset, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Reads one output siren timeset by byte id.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(325)]
        public virtual extern short MinonoQuickGetOutputSirenTimeSet([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte aoutputsirentimeset, out OutputSirenTimesetStruct areplystruct, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Sends one OutputSirenTimezoneStruct.
        /// </summary>
        [DispId(326), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoQuickSetOutputSirenTimezone([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In, Out] ref OutputSirenTimezoneStruct aoutputsirentimezone, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Reads one output siren timezone by byte id.
        /// </summary>
        [DispId(327), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoQuickGetOutputSirenTimeZone([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte aoutputsirentimezone, out OutputSirenTimezoneStruct areplystruct, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Takes HolidayTimesetStruct, while MinonoQuickGetOutputSirenHolidayTimeSet returns
        /// OutputSirenHolidayTimesetStruct.
        /// </summary>
        [DispId(328), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoQuickSetOutputSirenHolidayTimeSet([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In, Out] ref HolidayTimesetStruct aholidaytimeset, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Returns OutputSirenHolidayTimesetStruct, selected by a byte id.
        /// </summary>
        [DispId(329), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoQuickGetOutputSirenHolidayTimeSet([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte aholidaytimeset, out OutputSirenHolidayTimesetStruct areplystruct, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// MinonoQuickSetOutputSirenOn and MinonoQuickSetOutputSirenOff take the same
        /// OutputSirenOnOffStruct; only the DispId selects on or off.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(330)]
        public virtual extern short MinonoQuickSetOutputSirenOn([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In, Out] ref OutputSirenOnOffStruct aoutputsirenonoff, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Off counterpart of MinonoQuickSetOutputSirenOn. The struct passed is the same type.
        /// </summary>
        [DispId(331), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoQuickSetOutputSirenOff([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In, Out] ref OutputSirenOnOffStruct aoutputsirenonoff, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Sends one OutputSirenChannelTimezoneStruct.
        /// </summary>
        [DispId(332), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoQuickSetOutputSirenChannelTimezone([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In, Out] ref OutputSirenChannelTimezoneStruct aoutputsirenchanneltimezone, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Reads one channel timezone by byte id. This is the last Quick getter before the DispId
        /// 223 broadcast.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(333)]
        public virtual extern short MinonoQuickGetOutputSirenChannelTimezone([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte aoutputsirenchanneltimezone, out OutputSirenChannelTimezoneStruct areplystruct, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);

        /// <summary>
        /// No door id is taken, unlike FalcoSetDateTime. The date parts use the same short year
        /// and byte fields, so the same 255 limit applies.
        /// </summary>
        [DispId(223), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoBroadcastDateTime([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] short ayear, [In] byte amonth, [In] byte aday, [In] byte ahour, [In] byte aminute, [In] byte asecond, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Takes no target and returns the count as a short. ResetControllerCount and
        /// EnumControllerInfo are its companions.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(288)]
        public virtual extern short GetControllerCount();
        /// <summary>
        /// Returns a bool rather than the short status the other commands use, and has no
        /// aerrormsg. aidx is an int, so any short count from GetControllerCount fits in it.
        /// </summary>
        [DispId(289), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern bool EnumControllerInfo([In] int aidx, [MarshalAs(UnmanagedType.BStr)]
        out string aip, [MarshalAs(UnmanagedType.BStr)]
        out string amac, [MarshalAs(UnmanagedType.BStr)]
        out string aname);
        /// <summary>
        /// Takes the port as a short, unlike the int aport elsewhere, so ports above 32767 must be
        /// cast. No reply struct is returned, only the status and aerrormsg.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(290)]
        public virtual extern short FalcoBroadcastGetNetworkParameter([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] short aport, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Takes no port or door id and uses arefmac to name the target. The struct is ref marked
        /// [In] only, and is the same NetworkParameterStruct that FalcoGetNetworkParameter returns.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(291)]
        public virtual extern short FalcoSetNetworkParameterWithMAC([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In, MarshalAs(UnmanagedType.BStr)]
        string arefmac, [In] ref NetworkParameterStruct acmdstruct, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Takes a door id, unlike MinonoBroadcastDateTime, and otherwise matches
        /// FalcoPulseDoorOpen.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(292)]
        public virtual extern short MinonoBroadcastPulseDoorOpen([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Returns nothing, so the count can only be checked afterwards through GetControllerCount.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(293)]
        public virtual extern void ResetControllerCount();
        /// <summary>
        /// aerrormsg is ref here rather than out, so C# requires the caller to assign it before the
        /// call. Each display line is a separate BStr.
        /// </summary>
        [DispId(294), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short FalcoSetLCDMessage([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In, MarshalAs(UnmanagedType.BStr)]
        string afirstline, [In, MarshalAs(UnmanagedType.BStr)]
        string asecondline, [In, MarshalAs(UnmanagedType.BStr)]
        string athirdline, [In, MarshalAs(UnmanagedType.BStr)]
        ref string aerrormsg);
        /// <summary>
        /// Returns all lines in one LCDMessageStruct, while FalcoSetLCDMessage takes three strings,
        /// so a read cannot be passed straight back.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(295)]
        public virtual extern short FalcoGetLCDMessage([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, out LCDMessageStruct areplystruct, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Clears the display message with the target triple only.
        /// </summary>
        [DispId(296), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short FalcoClearLCDMessage([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);

        /// <summary>
        /// Getter for FalcoQuickSetAlarmHolidayTimeSet (DispId 319), selected by a byte id.
        /// </summary>
        [DispId(298), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short FalcoQuickGetAlarmHolidayTimeSet([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] byte aholidaytimeset, out HolidayTimesetStruct areplystruct, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Sends HardwareParameterStruct by in/out ref, so the caller's copy may change.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(299)]
        public virtual extern short FalcoSetHardwareParameter([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In, Out] ref HardwareParameterStruct ahardwareparameter, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Returns the same HardwareParameterStruct type that FalcoSetHardwareParameter takes.
        /// </summary>
        [DispId(300), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short FalcoGetHardwareParameter([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, out HardwareParameterStruct areplystruct, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Its DispId, 334, sits apart from the setter and getter at 299 and 300. It follows the
        /// Quick block instead.
        /// </summary>
        [DispId(334), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short FalcoClearHardwareParameter([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Takes no door id. The person numbers are ints and each group is a byte, next to two
        /// reserve bytes that must still be supplied.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(335)]
        public virtual extern short MinonoUpdatePersonCounterStatus([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] byte agroupperson, [In] int apersonno, [In] byte asubgroupperson, [In] int asubpersonno, [In] byte areserve1, [In] byte areserve2, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);

        /// <summary>
        /// Sends the IOParameterStruct by in/out ref.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(336)]
        public virtual extern short MinonoSetIOParameter([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In, Out] ref IOParameterStruct aioparameter, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Reads the IOParameterStruct back out only.
        /// </summary>
        [DispId(337), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoGetIOParameter([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, out IOParameterStruct areplystruct, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Clears the IO parameters.
        /// </summary>
        [DispId(338), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoClearIOParameter([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Sends one IOInputParameterStruct. The getter selects an input with a short id, while
        /// this setter passes only the struct.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(339)]
        public virtual extern short FalcoSetIOInputParameter([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In, Out] ref IOInputParameterStruct ainputparameter, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// ainputid is a short, from -32768 to 32767, and selects which input's
        /// IOInputParameterStruct is returned.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(340)]
        public virtual extern short FalcoGetIOInputParameter([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] short ainputid, out IOInputParameterStruct areplystruct, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Clears input parameters without an input id.
        /// </summary>
        [DispId(341), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short FalcoClearIOInputParameter([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Sends an IOOutputParameterStruct. The getter at DispId 343 selects by a short zone
        /// number.
        /// </summary>
        [DispId(342), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short FalcoSetTriggerOutputParameter([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In, Out] ref IOOutputParameterStruct aoutputparameter, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// azoneno is a short and picks the entry returned in IOOutputParameterStruct.
        /// </summary>
        [DispId(343), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoGetTriggerOutputParameter([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] short azoneno, out IOOutputParameterStruct areplystruct, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Clears the trigger output parameters without a zone number.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(344)]
        public virtual extern short MinonoClearTriggerOutputParameter([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Sends an OutputTypeParameterStruct by in/out ref.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(345)]
        public virtual extern short FalcoSetOutputTypeParameter([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In, Out] ref OutputTypeParameterStruct aoutputtypeparameter, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// aoutputypeid is a short that selects the OutputTypeParameterStruct to return.
        /// </summary>
        [DispId(346), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoGetOutputTypeParameter([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] short aoutputypeid, out OutputTypeParameterStruct areplystruct, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Clears the output type parameters.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(347)]
        public virtual extern short MinonoClearOutputTypeParameter([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Uses IOIndOutputParameterStruct, which differs from the IOOutputParameterStruct of the
        /// trigger output calls, so the two setters cannot share a value.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(348)]
        public virtual extern short FalcoSetIOOutputParameter([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In, Out] ref IOIndOutputParameterStruct aindoutputparameter, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// aoutputid is a short that selects which IOIndOutputParameterStruct is read.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(349)]
        public virtual extern short FalcoGetIOOutputParameter([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] short aoutputid, out IOIndOutputParameterStruct areplystruct, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Clears the IO output parameters.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(350)]
        public virtual extern short MinonoClearIOOutputParameter([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Sends an ExtIOOperationTypeStruct by in/out ref.
        /// </summary>
        [DispId(351), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoSetExtIOOperationType([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In, Out] ref ExtIOOperationTypeStruct aextiooperationtype, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Reads an ExtIOOperationTypeStruct back.
        /// </summary>
        [DispId(352), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoGetExtIOOperationType([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, out ExtIOOperationTypeStruct areplystruct, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Clears the extended IO operation type.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(353)]
        public virtual extern short MinonoClearExtIOOperationType([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Sends an InternalOutputControlParameterStruct by in/out ref.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(354)]
        public virtual extern short FalcoSetInternalOutputControl([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In, Out] ref InternalOutputControlParameterStruct ainternaloutputparameter, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Reads the same InternalOutputControlParameterStruct type back.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(355)]
        public virtual extern short MinonoGetInternalOutputControl([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, out InternalOutputControlParameterStruct areplystruct, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// The by-type form uses a different struct, InternalOutputControlByTypeParameterStruct, so
        /// values from MinonoGetInternalOutputControl do not fit here.
        /// </summary>
        [DispId(356), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoSetInternalOutputControlByType([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In, Out] ref InternalOutputControlByTypeParameterStruct ainternaloutputtypeparameter, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Reads InternalOutputControlByTypeParameterStruct back.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(357)]
        public virtual extern short MinonoGetInternalOutputControlByType([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, out InternalOutputControlByTypeParameterStruct areplystruct, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        
        /// <summary>
        /// Same parameters as MinonoPulseDoorClose but a separate DispId, so the callee can treat
        /// the two differently.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(358)]
        public virtual extern short MinonoPulseDoorClose64([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);

        /// <summary>
        /// One CardDB64Struct per call, with no packet count; MinonoSetVisitorCardDb64 takes the
        /// same struct type.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(359)]
        public virtual extern short FalcoSetCardDb64([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In, Out] ref CardDB64Struct acarddb, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// The card number arrives as two ints, acardno1 and acardno2, so each half covers the full
        /// int range of -2,147,483,648 to 2,147,483,647.
        /// </summary>
        [DispId(360), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short FalcoGetCardDb64([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] int acardno1, [In] int acardno2, out CardDB64Struct areplystruct, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Removes one card given by the same two-int pair used in FalcoGetCardDb64.
        /// </summary>
        [DispId(361), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short FalcoClearCardDb64([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] int acardno1, [In] int acardno2, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Clears lockout for one card given by the two-int pair.
        /// </summary>
        [DispId(362), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoClearCardLockOut64([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] int acardno1, [In] int acardno2, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Clears anti-passback for one card by the two-int pair.
        /// </summary>
        [DispId(363), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoClearCardAntiPassback64([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] int acardno1, [In] int acardno2, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Clears every 64 card record, with no card number.
        /// </summary>
        [DispId(364), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoClearAllCardDb64([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Takes no arguments and returns nothing, so it gives no status or error text for a caller
        /// to check.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(365)]
        public virtual extern void MinonoGetCardLocation64();
        /// <summary>
        /// Same empty signature as MinonoGetCardLocation64, so nothing can be passed in.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(366)]
        public virtual extern void MinonoSetCardLocation64();
        /// <summary>
        /// Visitor setter, but it takes CardDB64Struct, the same type FalcoSetCardDb64 uses for
        /// regular cards.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(367)]
        public virtual extern short MinonoSetVisitorCardDb64([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In, Out] ref CardDB64Struct acarddb, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Reads one visitor record by the two-int card number into a CardDB64Struct.
        /// </summary>
        [DispId(368), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoGetVisitorCardDb64([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] int acardno1, [In] int acardno2, out CardDB64Struct areplystruct, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Removes one visitor card by the two-int pair.
        /// </summary>
        [DispId(369), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoClearVisitorCardDb64([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] int acardno1, [In] int acardno2, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Clears lockout for one visitor card by the two-int pair.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(370)]
        public virtual extern short MinonoClearVisitorCardLockOut64([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] int acardno1, [In] int acardno2, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Clears anti-passback for one visitor card by the two-int pair.
        /// </summary>
        [DispId(371), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoClearVisitorCardAntiPassback64([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] int acardno1, [In] int acardno2, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Clears every 64 visitor record with no card number.
        /// </summary>
        [DispId(372), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoClearAllVisitorCardDb64([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// No parameters and no return value, like the regular card location calls.
        /// </summary>
        [DispId(373), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void MinonoGetVisitorCardLocation64();
        /// <summary>
        /// Empty-signature visitor counterpart of MinonoSetCardLocation64.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(374)]
        public virtual extern void MinonoSetVisitorCardLocation64();
        /// <summary>
        /// Group id and card status are short here, against byte in
        /// MinonoUpdateGlobalAntipassStatus, and the card number is the acardno1 and acardno2
        /// pair.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(375)]
        public virtual extern short MinonoUpdateGlobalAntipassStatus64([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] short agroupid, [In] int acardno1, [In] int acardno2, [In] short acardstatus, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Same widened layout as MinonoUpdateGlobalAntipassStatus64.
        /// </summary>
        [DispId(376), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoUpdateCardReportStatus64([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In] short agroupid, [In] int acardno1, [In] int acardno2, [In] short acardstatus, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Clears report status for all cards. It has the same signature as
        /// MinonoResetAllCardReportStatus but uses DispId 377.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(377)]
        public virtual extern short MinonoResetAllCardReportStatus64([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Uses DoorParameterStruct64, not DoorParameterStruct, so values read with
        /// FalcoGetDoorParameter cannot be passed here directly.
        /// </summary>
        [DispId(378), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short FalcoSetDoorParameter64([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [In, Out] ref DoorParameterStruct64 adoorparameter, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Reads DoorParameterStruct64 out-only, matching FalcoSetDoorParameter64.
        /// </summary>
        [DispId(379), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoGetDoorParameter64([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, out DoorParameterStruct64 areplystruct, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
        /// <summary>
        /// Clears door parameters, the counterpart of FalcoSetDoorParameter64, and is the last
        /// command in the class.
        /// </summary>
        [DispId(380), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern short MinonoClearDoorParameter64([In, MarshalAs(UnmanagedType.BStr)]
        string aipaddress, [In] int aport, [In] int adoorid, [MarshalAs(UnmanagedType.BStr)]
        out string aerrormsg);
    }
}
