/*
 * Hosts the video-edit ActiveX control in Windows Forms and raises its COM events as .NET events.
 * AttachInterfaces casts the hosted object to _DVideoEdit and stores it in ocx. CreateSink then
 * links an AxVideoEditEventMulticaster to that object's _DVideoEditEvents connection point, so the
 * multicaster passes each callback on to this control's events, and DetachSink breaks the link.
 */
using System;
using System.Windows.Forms;

namespace AxVIDEOEDITLib
{
    [AxHost.Clsid("{57d9af4c-23ba-47ec-a40b-2da79641b285}")]
    public class AxVideoEdit : AxHost
    {
        /// <summary>
        /// Stays null if GetOcx or the cast throws, because each hook swallows its exceptions; the
        /// event link then cannot form.
        /// </summary>
        private VIDEOEDITLib._DVideoEdit ocx;

        private AxVideoEditEventMulticaster eventMulticaster;

        /// <summary>
        /// Made by CreateSink and used by DetachSink to disconnect; it is null if the link failed,
        /// and the exception from the Disconnect call is swallowed.
        /// </summary>
        private AxHost.ConnectionPointCookie cookie;

        public AxVideoEdit() : base("57d9af4c-23ba-47ec-a40b-2da79641b285")
        {
        }

        public event EventHandler Complete;

        public event _DVideoEditEvents_ProcessingEventHandler Processing;

        public event _DVideoEditEvents_MPEGStatusChangedEventHandler MPEGStatusChanged;

        protected override void CreateSink()
        {
            try
            {
                this.eventMulticaster = new AxVideoEditEventMulticaster(this);
                this.cookie = new AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(VIDEOEDITLib._DVideoEditEvents));
            }
            catch (Exception)
            {
            }
        }

        protected override void DetachSink()
        {
            try
            {
                this.cookie.Disconnect();
            }
            catch (Exception)
            {
            }
        }

        protected override void AttachInterfaces()
        {
            try
            {
                this.ocx = (VIDEOEDITLib._DVideoEdit)this.GetOcx();
            }
            catch (Exception)
            {
            }
        }

        internal void RaiseOnComplete(object sender, EventArgs e)
        {
            if (this.Complete != null)
            {
                // Raising with no subscribers does nothing.
                this.Complete(sender, e);
            }
        }

        internal void RaiseOnProcessing(object sender, _DVideoEditEvents_ProcessingEvent e)
        {
            if (this.Processing != null)
            {
                this.Processing(sender, e);
            }
        }

        internal void RaiseOnMPEGStatusChanged(object sender, _DVideoEditEvents_MPEGStatusChangedEvent e)
        {
            if (this.MPEGStatusChanged != null)
            {
                this.MPEGStatusChanged(sender, e);
            }
        }
    }
}
