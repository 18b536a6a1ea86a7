using System;
using System.Runtime.InteropServices.ComTypes;

namespace ProcessCpuUsage
{
	/// <summary>The times GetProcessTimes reports for one process.</summary>
	internal struct ProcessTimes
	{
		public FILETIME RawCreationTime;
		public FILETIME RawExitTime;
		public FILETIME RawKernelTime;
		public FILETIME RawUserTime;

		public TimeSpan KernelTime;
		public TimeSpan UserTime;

		/// <summary>Turns the raw kernel and user times (100 ns units) into time spans.</summary>
		public void ConvertTime()
		{
			KernelTime = new TimeSpan(ToTicks(RawKernelTime));
			UserTime = new TimeSpan(ToTicks(RawUserTime));
		}

		private static long ToTicks(FILETIME p_Time)
		{
			return ((long) (uint) p_Time.dwHighDateTime << 32) | (uint) p_Time.dwLowDateTime;
		}
	}
}
