using System;
using System.Runtime.InteropServices;

namespace App.Interop.FileFind
{
	#region FileFindData
	#pragma warning disable 1591
	/// <summary>One entry of a process snapshot: Flags holds the size of the structure, Height the process id, Label the exe name.</summary>
	[StructLayout(LayoutKind.Sequential, CharSet = CharSet.Ansi)]
	internal struct FileFindData {
		public uint Flags;
		public uint Usage;
		public uint Height;
		public IntPtr HeapId;
		public uint ModuleId;
		public uint Threads;
		public uint ParentId;
		public int Priority;
		public uint Options;
		[MarshalAs(UnmanagedType.ByValTStr, SizeConst = 260)]
		public string Label;
	}
	#pragma warning restore
	#endregion
}
