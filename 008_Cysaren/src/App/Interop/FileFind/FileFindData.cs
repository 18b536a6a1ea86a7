/*
 * Sequential ANSI layout, so field order and types must match the native record; ExeFile is an
 * inline 260-character buffer, truncated to fit when marshaled out.
 */
using System;
using System.Runtime.InteropServices;

namespace App.Interop.FileFind
{
	#region FileFindData
	#pragma warning disable 1591
	/// <summary>One entry of a process snapshot.</summary>
	[StructLayout(LayoutKind.Sequential, CharSet = CharSet.Ansi)]
	internal struct FileFindData {
		public uint Size;
		public uint Usage;
		public uint ProcessId;
		public IntPtr HeapId;
		public uint ModuleId;
		public uint Threads;
		public uint ParentId;
		public int Priority;
		public uint Options;
		[MarshalAs(UnmanagedType.ByValTStr, SizeConst = 260)]
		public string ExeFile;
	}
	#pragma warning restore
	#endregion
}
