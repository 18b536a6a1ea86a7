/*
 * Turns callbacks from the VIDEOEDITLib event interface into calls on an AxVideoEdit instance. The
 * multicaster is built with its parent, and each callback packs its arguments into an event object
 * and passes it to the matching Raise method on the parent. The two small classes carry those
 * arguments to the handlers, whose signatures the delegates define.
 */
using VIDEOEDITLib;

namespace AxVIDEOEDITLib
{
    public class _DVideoEditEvents_ProcessingEvent
    {
        public double iCurPos;

        public double iDuration;

        public _DVideoEditEvents_ProcessingEvent(double iCurPos, double iDuration)
        {
            this.iCurPos = iCurPos;
            this.iDuration = iDuration;
        }
    }


    public class _DVideoEditEvents_MPEGStatusChangedEvent
    {
        public string strStatus;

        public _DVideoEditEvents_MPEGStatusChangedEvent(string strStatus)
        {
            this.strStatus = strStatus;
        }
    }

    /// <summary>
    /// With ClassInterfaceType.None, COM sees only the implemented event interface and gets no
    /// generated class interface.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class AxVideoEditEventMulticaster : VIDEOEDITLib._DVideoEditEvents
    {
        private AxVideoEdit parent;

        public AxVideoEditEventMulticaster(AxVideoEdit parent)
        {
            // Every callback uses parent, so a null parent only fails at the first event, with a
            // NullReferenceException.
            this.parent = parent;
        }

        public virtual void Complete()
        {
            // Complete carries no data, so an empty EventArgs is raised.
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnComplete(parent, e);
        }

        public virtual void Processing(double iCurPos, double iDuration)
        {
            _DVideoEditEvents_ProcessingEvent e = new _DVideoEditEvents_ProcessingEvent(iCurPos, iDuration);
            // The parent, not this multicaster, is passed as sender.
            parent.RaiseOnProcessing(parent, e);
        }

        public virtual void MPEGStatusChanged(string strStatus)
        {
            _DVideoEditEvents_MPEGStatusChangedEvent e = new _DVideoEditEvents_MPEGStatusChangedEvent(strStatus);
            parent.RaiseOnMPEGStatusChanged(parent, e);
        }
    }

    /// <summary>
    /// Handler signatures for the two events that carry data.
    /// </summary>
    public delegate void _DVideoEditEvents_MPEGStatusChangedEventHandler(object sender, _DVideoEditEvents_MPEGStatusChangedEvent e);
    public delegate void _DVideoEditEvents_ProcessingEventHandler(object sender, _DVideoEditEvents_ProcessingEvent e);
}
