/*
 * A sequential layout for native calls: a 32-bit Type followed inline by a fixed array of 260
 * bytes.
 */
using System.Runtime.InteropServices;

namespace NativePathStructs
{
	#region NativePathBuffer
	#pragma warning disable 1591
	[StructLayout(LayoutKind.Sequential)]
	internal struct NativePathBuffer {
		public uint Type;
		[MarshalAs(UnmanagedType.ByValArray, SizeConst = 260)]
		public byte[] Data;
	}
	#pragma warning restore
	#endregion
}
