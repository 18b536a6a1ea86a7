/*
 * File entry record with attributes, three timestamps, size and names; the Auto charset lets the
 * inline name buffers marshal as ANSI or Unicode by platform.
 */
using System.IO;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;

namespace FileSystemInterop
{
	#region utils
	#pragma warning disable 1591
	[StructLayout(LayoutKind.Sequential, CharSet = CharSet.Auto)]
	internal struct FileFindData {
		public System.IO.FileAttributes Attributes;
		public System.Runtime.InteropServices.ComTypes.FILETIME CreationTime;
		public System.Runtime.InteropServices.ComTypes.FILETIME LastAccessTime;
		public System.Runtime.InteropServices.ComTypes.FILETIME LastWriteTime;
		/// <summary>
		/// The size is split in two: SizeHigh shifted left 32 bits plus SizeLow gives the full
		/// size, so 1 and 0 give 4294967296.
		/// </summary>
		public uint SizeHigh;
		public uint SizeLow;
		public uint Reserved0;
		public uint Reserved1;
		[MarshalAs(UnmanagedType.ByValTStr, SizeConst = 260)]
		public string FileName;
		[MarshalAs(UnmanagedType.ByValTStr, SizeConst = 14)]
		public string AlternateFileName;
	}
	#pragma warning restore
	#endregion
}
