/*
 * Width and height as two 32-bit integers in sequential layout for native calls.
 */
using System;
using System.Runtime.InteropServices;

namespace DimensionInterop
{
	#region DimensionPair
	#pragma warning disable 1591
	[StructLayout(LayoutKind.Sequential)]
	internal struct DimensionPair {
		public Int32 Width;
		public Int32 Height;
	}
	#pragma warning restore
	#endregion
}
