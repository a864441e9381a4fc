/*
 * Declares the managed side of a COM interop layer: byte-packed structs that mirror native
 * hardware and holiday records, and two COM-imported classes whose methods are carried out by the
 * registered COM object. The server class takes a port and adds, removes or checks controllers by
 * IP address, returning a success flag with error text in an out string. The client class takes a
 * port, checks a controller's connection and reads transactions into out parameters, alongside
 * availability and count queries.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace TorteRix
{
	/// <summary>
	/// Pack = 1 lays the fields out with no padding, so each byte sits at the offset the native
	/// side expects; reordering or inserting a field shifts every later offset.
	/// </summary>
	[StructLayout(LayoutKind.Sequential, Pack = 1)]
	[Guid("33F36D58-106C-47E9-89AE-1A88BDEDCBAB")]
	public struct HardwareParameterStruct
	{
		public byte NetworkMode;

		public byte NetworkSpeed;

		public byte HardwareMode1;

		public byte HardwareMode2;

		public byte ReaderMode1;

		public byte ReaderMode2;

		public byte ReaderTotalBit;

		public byte FirstPartBit;

		public byte SecondPartBit;

		public byte CardNoTotalBit;

		public byte CardNoBit;

		public byte ChecksumBit;

		public byte KeypadMode1;

		public byte KeypadMode2;

		public byte KeypadMode3;

		/// <summary>
		/// This string is marshalled as a pointer (LPWStr, as Mono marshals no BStr field of a
		/// struct), not as inline characters, so the struct's native size includes a pointer here.
		/// </summary>
		[MarshalAs(UnmanagedType.LPWStr)]
		public string Reserved;
	}

	[StructLayout(LayoutKind.Sequential, Pack = 1)]
	public struct HolidayTimesetStruct
	{
		public byte HolidayNo;

		public byte HolidayMon;

		public byte HolidayDay;

		public byte HolidayTimeSet;
	}

	[StructLayout(LayoutKind.Sequential, Pack = 1)]
	public struct HolidayTimesetArrayStruct
	{
		/// <summary>
		/// ByValArray with SizeConst 10 marshals ten 4-byte holiday records inline, 40 bytes in
		/// all, rather than a pointer to an array.
		/// </summary>
		[MarshalAs(UnmanagedType.ByValArray, SizeConst = 10, ArraySubType = (UnmanagedType)80)]
		public HolidayTimesetStruct[] HolidayTimeSet;
	}

	/// <summary>
	/// ComImport with ClassInterfaceType.None means creating an instance activates the COM class
	/// named by this Guid, and each extern member dispatches to it by its DispId.
	/// </summary>
	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	[Guid("A319D037-E2F7-404E-AD33-CC8B1CC2DE1E")]
	[ComSourceInterfaces("TorteRix.IMinonoTransactionsServerEvents\0\0")]
	[ClassInterface(ClassInterfaceType.None)]
	[ComImport]
	public class MinonoTransactionsServerClass : IMinonoTransactionsServer, MinonoTransactionsServer, IMinonoTransactionsServerEvents_Event
	{
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(203)]
		public virtual extern void SetParameters([In] int aport);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(204)]
		public virtual extern bool IsControllerConnected([In] [MarshalAs(UnmanagedType.BStr)] string aip);

		/// <summary>
		/// Both the success flag and aerrormsg come back from the COM object.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(206)]
		public virtual extern bool AddController([In] [MarshalAs(UnmanagedType.BStr)] string aip, [MarshalAs(UnmanagedType.BStr)] out string aerrormsg);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(207)]
		public virtual extern bool RemoveController([In] [MarshalAs(UnmanagedType.BStr)] string aip, [MarshalAs(UnmanagedType.BStr)] out string aerrormsg);
	}

	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	[Guid("D4E001BB-9144-4543-906A-16F941DE6E11")]
	[ComSourceInterfaces("TorteRix.IMinonoTransactionsClientEvents\0\0")]
	[ClassInterface(ClassInterfaceType.None)]
	[ComImport]
	public class MinonoTransactionsClientClass : IMinonoTransactionsClient, MinonoTransactionsClient, IMinonoTransactionsClientEvents_Event
	{
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(201)]
		public virtual extern void SetParameters([In] int aport);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(203)]
		public virtual extern bool IsControllerConnected([In] [MarshalAs(UnmanagedType.BStr)] string aip);

		/// <summary>
		/// One call returns the transaction's date and time as separate shorts, the source IP as a
		/// BStr and the event id as a 64-bit long, besides the int result.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(205)]
		public virtual extern int GetTransaction([Out] out int auid, [MarshalAs(UnmanagedType.BStr)] [Out] out string asrcip, [Out] out short aid, [Out] out short ayear, [Out] out short amonth, [Out] out short aday, [Out] out short ahour, [Out] out short amin, [Out] out short asec, [Out] out long aeventid, [Out] out short acode);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(206)]
		public virtual extern bool TransactionAvailable();

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(207)]
		public virtual extern int GetTransactionCount();
	}
}
