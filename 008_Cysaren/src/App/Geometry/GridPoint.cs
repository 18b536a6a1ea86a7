/*
 * Two 32-bit integers in X-then-Y order, laid out sequentially for marshaling.
 */
using System;
using System.Runtime.InteropServices;

namespace App.Geometry
{
	#region GridPoint
	#pragma warning disable 1591
	[StructLayout(LayoutKind.Sequential)]
	internal struct GridPoint {
		public Int32 X;
		public Int32 Y;
	}
	#pragma warning restore
	#endregion
}
