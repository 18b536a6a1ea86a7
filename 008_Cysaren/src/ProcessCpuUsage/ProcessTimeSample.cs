using System;

namespace ProcessCpuUsage
{
	/// <summary>The CPU time a process (p_Name is its exe name) had used when it was last sampled.</summary>
	internal class ProcessTimeSample
	{
		private readonly uint processId;
		private long cpuTicks;
		private long sampledAt;

		public ProcessTimeSample(uint p_ProcessId, string p_Name, long p_UserTicks, long p_KernelTicks)
		{
			processId = p_ProcessId;
			cpuTicks = p_UserTicks + p_KernelTicks;
			sampledAt = DateTime.UtcNow.Ticks;
		}

		public uint GetProcessId()
		{
			return processId;
		}

		/// <summary>
		/// The share of all processors, in percent, that the process used since the last sample:
		/// its CPU time between the samples over the wall time between them times the processor count.
		/// The new times become the next sample.
		/// </summary>
		public int ComputeCpuPercent(long p_UserTicks, long p_KernelTicks)
		{
			long now = DateTime.UtcNow.Ticks;
			long cpu = p_UserTicks + p_KernelTicks;
			long wall = (now - sampledAt) * Environment.ProcessorCount;
			int percent = wall > 0 ? (int) ((cpu - cpuTicks) * 100 / wall) : 0;
			cpuTicks = cpu;
			sampledAt = now;
			return percent;
		}
	}
}
