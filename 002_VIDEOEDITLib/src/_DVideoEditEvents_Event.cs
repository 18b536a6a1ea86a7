/*
 * Exposes the control's Complete, Processing and MPEGStatusChanged callbacks as .NET events,
 * hidden from COM and type-library browsing.
 */
namespace VIDEOEDITLib
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface _DVideoEditEvents_Event
    {
        event _DVideoEditEvents_CompleteEventHandler Complete;
        event _DVideoEditEvents_ProcessingEventHandler Processing;
        event _DVideoEditEvents_MPEGStatusChangedEventHandler MPEGStatusChanged;
    }
}
