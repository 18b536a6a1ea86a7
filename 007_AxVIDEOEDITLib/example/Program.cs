using System;
using AxVIDEOEDITLib;

// Creates AxVideoEdit, subscribes to its three events and plays the control's part: there is no
// COM here, so the events are sent through AxVideoEditEventMulticaster as the control's connection
// point would send them.
internal static class Program
{
    private static void Main()
    {
        var videoEdit = new AxVideoEdit();
        videoEdit.Complete += (sender, e) => Console.WriteLine("Complete");
        videoEdit.Processing += (sender, e) => Console.WriteLine("Processing: {0} of {1}", e.iCurPos, e.iDuration);
        videoEdit.MPEGStatusChanged += (sender, e) => Console.WriteLine("MPEGStatusChanged: {0}", e.strStatus);

        VIDEOEDITLib._DVideoEditEvents control = new AxVideoEditEventMulticaster(videoEdit);
        control.Processing(12.5, 60);
        control.MPEGStatusChanged("Encoding pass 1");
        control.Complete();
    }
}
