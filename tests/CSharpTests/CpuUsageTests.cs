/*
 * Tests CpuUsage.GetIdlePercentage with an endless shell loop. One test expects the value to drop
 * below 100 once a busy process spans two samples. The other expects a call within half a second
 * to return the cached value.
 */
using System.Diagnostics;
using System.Threading;
using Cysaren.Shell;
using Xunit;

namespace CSharpTests
{
    public class CpuUsageTests
    {
        [Fact]
        public void IdlePercentageDropsWhileAProcessIsBusy()
        {
            var cpu = new CpuUsage();
            using (Process busy = Process.Start(new ProcessStartInfo("sh", "-c 'while :; do :; done'") { UseShellExecute = false }))
            {
                try
                {
                    // the busy process must be in the first sample: a process seen first is only recorded
                    cpu.GetIdlePercentage();
                    // At 700 ms the second call is past the half-second cache window, so a new
                    // value is computed.
                    Thread.Sleep(700);
                    short idle = cpu.GetIdlePercentage();
                    Assert.InRange(idle, (short)0, (short)99);
                }
                finally
                {
                    // The loop never ends by itself, so it is killed even if the assertion fails.
                    busy.Kill();
                }
            }
        }

        [Fact]
        public void AnswersFromTheCacheWithinHalfASecond()
        {
            var cpu = new CpuUsage();
            cpu.GetIdlePercentage();
            Thread.Sleep(600);
            short sampled = cpu.GetIdlePercentage();
            using (Process busy = Process.Start(new ProcessStartInfo("sh", "-c 'while :; do :; done'") { UseShellExecute = false }))
            {
                // The busy process started 100 ms ago, which is still inside the cache window of
                // the sample taken just before.
                Thread.Sleep(100);
                Assert.Equal(sampled, cpu.GetIdlePercentage());
                busy.Kill();
            }
        }
    }
}
