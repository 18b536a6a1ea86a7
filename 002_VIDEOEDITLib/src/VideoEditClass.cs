/*
 * Exposes a COM video-editing control to .NET as a creatable class. None of its methods has a
 * managed body; each call goes to the registered control. Each member carries a DispId that pairs
 * it with the same member of the _DVideoEdit dispatch interface, and the three events carry
 * callbacks that match _DVideoEditEvents. The members cover adding clips, background tracks and
 * transitions at start and stop times; saving, previewing and playback; and per-file queries that
 * return a size, rate, duration or frame.
 */
namespace VIDEOEDITLib
{
    using System;
    using System.Diagnostics.CodeAnalysis;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using stdole;

    /// <summary>
    /// ComImport with this Guid makes new VideoEditClass() create the COM object registered under
    /// that class ID. FLicensed marks the class as needing a license and FControl marks it as a
    /// control. The ComSourceInterfaces string names _DVideoEditEvents as the event source, and the
    /// doubled null ends that list.
    /// </summary>
    [ComImport]
    [ComSourceInterfaces("VIDEOEDITLib._DVideoEditEvents\0\0")]
    [Guid("57D9AF4C-23BA-47EC-A40B-2DA79641B285")]
    [TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FLicensed | TypeLibTypeFlags.FControl)]
    [ClassInterface(ClassInterfaceType.None)]
    public class VideoEditClass : _DVideoEdit, VideoEdit, _DVideoEditEvents_Event
    {
        /// <summary>
        /// Raised with no arguments; the delegate matches Complete in _DVideoEditEvents, which has
        /// DispId 1.
        /// </summary>
        public virtual extern event _DVideoEditEvents_CompleteEventHandler Complete;
        /// <summary>
        /// Handlers get the same position and duration pair of doubles that the control passes to
        /// Processing.
        /// </summary>
        public virtual extern event _DVideoEditEvents_ProcessingEventHandler Processing;
        /// <summary>
        /// Delivers the status as a managed string, the same kind of value that MPEGStatus returns
        /// on request.
        /// </summary>
        public virtual extern event _DVideoEditEvents_MPEGStatusChangedEventHandler MPEGStatusChanged;
        /// <summary>
        /// Keep each DispId here equal to its value in _DVideoEdit, so that both declarations name
        /// the same dispatch member.
        /// </summary>
        [DispId(0x18)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool Save([In, MarshalAs(UnmanagedType.BStr)] string strFileName);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x19)]
        public virtual extern void Cancel();
        /// <summary>
        /// The path is marshaled from a managed string to a BSTR for the call, and the result comes
        /// back as a double.
        /// </summary>
        [DispId(0x1a)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern double GetFileDuration([In, MarshalAs(UnmanagedType.BStr)] string strFileName);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x1b)]
        public virtual extern double GetTotalDuration();
        /// <summary>
        /// Takes no input, so the only state it can act on is what this control instance already
        /// holds.
        /// </summary>
        [DispId(0x1c)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool Preview();
        [DispId(0x1d)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool AddAudio([In, MarshalAs(UnmanagedType.BStr)] string strFile, [In] double iAudioStart, [In] double iAudioStop);
        /// <summary>
        /// iStretchMode is a 16-bit short, so a value must fit from -32768 to 32767. AddBgVideo has
        /// the same parameter list.
        /// </summary>
        [DispId(30)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool AddVideo([In, MarshalAs(UnmanagedType.BStr)] string strFile, [In] double iVideoStart, [In] double iVideoStop, [In] short iStretchMode);
        [DispId(0x1f)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool AddBgVideo([In, MarshalAs(UnmanagedType.BStr)] string strFile, [In] double iVideoStart, [In] double iVideoStop, [In] short iStretchMode);
        /// <summary>
        /// The transition is picked by a short ID and placed by start and stop doubles; no file is
        /// named.
        /// </summary>
        [DispId(0x20)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool AddTransition([In] short iTransitionID, [In] double iStart, [In] double iStop);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x21)]
        public virtual extern bool GetFrame([In, MarshalAs(UnmanagedType.BStr)] string strInputFile, [In] double iSecond, [In, MarshalAs(UnmanagedType.BStr)] string strBitmapFile);
        /// <summary>
        /// Width and height are shorts here, which caps each at 32767. GetFrameBySize2HBitmap and
        /// GetFrameBySize2Picture take ints for the same sizes.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x22)]
        public virtual extern bool GetFrameBySize([In, MarshalAs(UnmanagedType.BStr)] string strInputFile, [In] double iSecond, [In, MarshalAs(UnmanagedType.BStr)] string strBitmapFile, [In] short iWidth, [In] short iHeight);
        /// <summary>
        /// Height and width come back as shorts. The frame rate comes back as a double, so a rate
        /// such as 29.97 keeps its fraction.
        /// </summary>
        [DispId(0x23)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern short GetFileHeight([In, MarshalAs(UnmanagedType.BStr)] string strFileName);
        [DispId(0x24)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern short GetFileWidth([In, MarshalAs(UnmanagedType.BStr)] string strFileName);
        [DispId(0x25)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern double GetFileFrameRate([In, MarshalAs(UnmanagedType.BStr)] string strFileName);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x26)]
        public virtual extern void InitControl();
        [DispId(0x27)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void Stop();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(40)]
        public virtual extern bool Save2WMA([In, MarshalAs(UnmanagedType.BStr)] string strFileName);
        [DispId(0x29)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string MPEGStatus();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x2a)]
        public virtual extern void Pause();
        [DispId(0x2b)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void Play();
        /// <summary>
        /// The sample rate is an int while channels and bit depth are shorts. In a call with 2,
        /// 44100 and 16, the 44100 could not fit the 32767 limit of a short.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x2c)]
        public virtual extern bool Save2Wave([In, MarshalAs(UnmanagedType.BStr)] string strOutputFile, [In] short iChannels, [In] int iSamplesPerSec, [In] short iBitsPerSample);
        [DispId(0x2d)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool AddBgAudio([In, MarshalAs(UnmanagedType.BStr)] string strFile, [In] double iAudioStart, [In] double iAudioStop);
        [DispId(0x2e)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool GetAudioStream([In, MarshalAs(UnmanagedType.BStr)] string strFileName);
        /// <summary>
        /// Returns the frame as a plain int. GetFrame2Picture takes the same inputs and returns a
        /// StdPicture interface instead.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x2f)]
        public virtual extern int GetFrame2HBitmap([In, MarshalAs(UnmanagedType.BStr)] string strInputFile, [In] double iSecond);
        /// <summary>
        /// MarshalAs Interface wraps the returned COM interface pointer in a runtime callable
        /// wrapper typed as StdPicture.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(0x30)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern StdPicture GetFrame2Picture([In, MarshalAs(UnmanagedType.BStr)] string strInputFile, [In] double iSecond);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x31)]
        public virtual extern int GetFrameBySize2HBitmap([In, MarshalAs(UnmanagedType.BStr)] string strInputFile, [In] double iSecond, [In] int iWidth, [In] int iHeight);
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(50)]
        public virtual extern StdPicture GetFrameBySize2Picture([In, MarshalAs(UnmanagedType.BStr)] string strInputFile, [In] double iSecond, [In] int iWidth, [In] int iHeight);
        /// <summary>
        /// -552 is the standard OLE dispatch ID for showing a control's about box.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(-552)]
        public virtual extern void AboutBox();
    }
}
