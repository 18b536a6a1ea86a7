namespace Cysaren.Shell
{
	using System;
	using System.Collections.Generic;
	using System.Runtime.InteropServices;
	using System.Runtime.InteropServices.ComTypes;
	using System.Threading;
	using App.Interop.FileFind;
	using ProcessCpuUsage;

	public class CpuUsage
	{
		#region dllimports

		[DllImport("kernel32.dll", SetLastError = true)]
		internal static extern IntPtr CreateToolhelp32Snapshot(
			uint dwFlags,
			uint th32ProcessID);

		[DllImport("kernel32.dll")]
		internal static extern bool Process32First(
			IntPtr hSnapshot,
			ref FileFindData lppe);

		[DllImport("kernel32.dll")]
		internal static extern bool Process32Next(
			IntPtr hSnapshot,
			ref FileFindData lppe);

		[DllImport("kernel32.dll")]
		internal static extern bool CloseHandle(
			IntPtr hObject);

		[DllImport("kernel32.dll")]
		internal static extern IntPtr OpenProcess(
			uint dwDesiredAccess,
			bool bInheritHandle,
			uint dwProcessId);

		[DllImport("kernel32.dll")]
		internal static extern bool GetProcessTimes(
			IntPtr hProcess,
			out System.Runtime.InteropServices.ComTypes.FILETIME lpCreationTime,
			out System.Runtime.InteropServices.ComTypes.FILETIME lpExitTime,
			out System.Runtime.InteropServices.ComTypes.FILETIME lpKernelTime,
			out System.Runtime.InteropServices.ComTypes.FILETIME lpUserTime);

		#endregion

		private const int UPDATE_INTERVAL = 500;		// calculation time duration

		private const uint TH32CS_SNAPPROCESS = 0x00000002;
		private const uint PROCESS_ALL_ACCESS = 0x001F0FFF;

		private static readonly IntPtr INVALID_HANDLE_VALUE = new IntPtr(-1);
		private static readonly IntPtr NULL_HANDLE = IntPtr.Zero;

		private short nIdlePercentage = 0;		// idle %
		private DateTime refreshTime = DateTime.FromBinary(0);		// time of last calculation
		private long nThreadSemaphore = 0;		// we must not call the process-time-functions from multiple threads
		private List<ProcessTimeSample> procData = new List<ProcessTimeSample>();			// list of processor data (with last runtimes)
		private List<uint> pidList = new List<uint>();		// needed to remove old processes

		/// time in percent that the system was doing nothing
		public short GetIdlePercentage()
		{
			// only allow one thread to execute
			if (Interlocked.Increment(ref nThreadSemaphore) == 1)
			{
				// calculate only if time elapsed (cache)
				if ((DateTime.Now - refreshTime).TotalMilliseconds > UPDATE_INTERVAL)
				{
					// every run samples: a process seen for the first time is only recorded, later runs compute
					{
						FileFindData processInfo = new FileFindData();
						ProcessTimes times = new ProcessTimes();
						IntPtr hProcess = NULL_HANDLE, snapshotHandle;
						ProcessTimeSample data;
						int nSystemCpuPercentage = 0;

						// get process list
						snapshotHandle = CreateToolhelp32Snapshot(TH32CS_SNAPPROCESS, 0);
						if (snapshotHandle != INVALID_HANDLE_VALUE)
						{
							processInfo.Size = (uint) (288 + (2 * IntPtr.Size));
							pidList.Clear();

							// iterate
							for (bool bContinue = Process32First(snapshotHandle, ref processInfo); bContinue; bContinue = Process32Next(snapshotHandle, ref processInfo))
							{
								try
								{
									// get process times
									hProcess = OpenProcess(PROCESS_ALL_ACCESS, false, processInfo.ProcessId);
									if (!GetProcessTimes(hProcess, out times.RawCreationTime, out times.RawExitTime, out times.RawKernelTime, out times.RawUserTime))
										continue;	// not readable: no times of its own to compare
									times.ConvertTime();

									// get from list
									data = GetProcessData(processInfo.ProcessId);
									pidList.Add(processInfo.ProcessId);		// erstmal alle, zum entfernen spaeter

									if (data == null)
									{
										// neu
										data = new ProcessTimeSample(processInfo.ProcessId, processInfo.ExeFile, times.UserTime.Ticks, times.KernelTime.Ticks);
										procData.Add(data);
									}
									else
									{
										// berechnen
										nSystemCpuPercentage += data.ComputeCpuPercent(times.UserTime.Ticks, times.KernelTime.Ticks);
									}
								}
								finally
								{
									// close process
									if (hProcess != NULL_HANDLE)
										CloseHandle(hProcess);
								}
							}

							// close snapshot handle
							CloseHandle(snapshotHandle);

							// entferne alte prozesse
							for (int i = 0; i < procData.Count; )
							{
								ProcessTimeSample pd = procData[i];

								// alt?
								if (pidList.Contains(pd.GetProcessId()) == false)
								{
									// remove process
									procData.RemoveAt(i);
									continue;	// for auf gleicher pos weitermachen
								}
								else
								{
									// jup, weitermachen
									i++;
									continue;	// next for
								}
							}

							// idle %
							nIdlePercentage = (short) (100 - nSystemCpuPercentage);
							if (nIdlePercentage < 0)
								nIdlePercentage = 0;
						}
						else
						{
							Interlocked.Decrement(ref nThreadSemaphore);
							return 0;
						}
					}

					// jetzt die zeit noch merken
					refreshTime = DateTime.Now;
				}
			}

			// threadsemaphore loesen
			Interlocked.Decrement(ref nThreadSemaphore);

			return nIdlePercentage;
		}

		private ProcessTimeSample GetProcessData(uint pid)
		{
			foreach (ProcessTimeSample data in procData)
			{
				if (data.GetProcessId() == pid)
				{
					return data;
				}
			}

			return null;
		}
	}
}
