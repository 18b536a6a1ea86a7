/*
 * Sequential ANSI record in which Parameters and Directory marshal as pointers to null-terminated
 * ANSI strings, while Verb and the handles are raw pointers left to the caller.
 */
using System;
using System.Runtime.InteropServices;

namespace App.Interop.Notify
{
	#region NativeNotifyData
	#pragma warning disable 1591
	[StructLayout(LayoutKind.Sequential, CharSet = CharSet.Ansi)]
	internal struct NativeNotifyData {
		public Int32 Size;
		public Int32 Mask;
		public IntPtr Window;
		public IntPtr Verb;
		[MarshalAs(UnmanagedType.LPStr)]
		public string Parameters;
		[MarshalAs(UnmanagedType.LPStr)]
		public string Directory;
		public Int32 Show;
		public Int32 HotKey;
		public IntPtr Icon;
	}
	#pragma warning restore
	#endregion
}
