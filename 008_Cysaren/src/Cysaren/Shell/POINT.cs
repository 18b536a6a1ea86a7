/*
 * Sequential X-then-Y int pair, matching a native two-int point.
 */
namespace Cysaren.Shell
{
	using System.Runtime.InteropServices;

	#region POINT

	[StructLayout(LayoutKind.Sequential)]
	public struct POINT
	{
		public int X;
		public int Y;
	}

	#endregion
}
