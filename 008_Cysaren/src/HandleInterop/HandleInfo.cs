/*
 * Pairs a native handle with an enabled flag in sequential layout.
 */
using System;
using System.Runtime.InteropServices;

namespace HandleInterop
{
	#region HandleInfo
	#pragma warning disable 1591
	[StructLayout(LayoutKind.Sequential, CharSet = CharSet.Auto)]
	internal struct HandleInfo {
		public IntPtr Handle;
		/// <summary>
		/// Marshalled as a 4-byte Win32 BOOL, not a one-byte value.
		/// </summary>
		[MarshalAs(UnmanagedType.Bool)]
		public bool IsEnabled;
	}
	#pragma warning restore
	#endregion
}
