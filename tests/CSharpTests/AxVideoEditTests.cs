/*
 * Checks that AxVideoEdit raises its own .NET events with the control's arguments. The test does
 * not run a real control: it calls the event interface directly through an
 * AxVideoEditEventMulticaster built on the wrapper.
 */
using System.Collections.Generic;
using AxVIDEOEDITLib;
using Xunit;

namespace CSharpTests
{
    public class AxVideoEditTests
    {
        [Fact]
        public void RelaysTheControlsThreeEventsWithTheirArguments()
        {
            var received = new List<string>();
            using (var videoEdit = new AxVideoEdit())
            {
                videoEdit.Complete += (sender, e) => received.Add("Complete " + (sender == videoEdit));
                videoEdit.Processing += (sender, e) => received.Add("Processing " + e.iCurPos + "/" + e.iDuration);
                videoEdit.MPEGStatusChanged += (sender, e) => received.Add("MPEGStatusChanged " + e.strStatus);

                VIDEOEDITLib._DVideoEditEvents control = new AxVideoEditEventMulticaster(videoEdit);
                control.Processing(2.5, 10);
                control.MPEGStatusChanged("pass 1");
                control.Complete();
            }

            // The list order shows that each handler ran during the call that raised it, and
            // "True" shows that the sender is the wrapper itself.
            Assert.Equal(new[] { "Processing 2.5/10", "MPEGStatusChanged pass 1", "Complete True" }, received);
        }
    }
}
