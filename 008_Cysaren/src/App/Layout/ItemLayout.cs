/*
 * Sequential record with two 32-bit integers followed by a NativePathBuffer stored inline, in that
 * order.
 */
using System;
using System.Runtime.InteropServices;
using NativePathStructs;

namespace App.Layout
{
	#region ItemLayout
	#pragma warning disable 1591
	[StructLayout(LayoutKind.Sequential)]
	internal struct ItemLayout {
		public Int32 Format;
		public Int32 Width;
		public NativePathBuffer Text;
	}
	#pragma warning restore
	#endregion
}
