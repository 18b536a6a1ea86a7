/*
 * Declares the dispatch interface through which the video-editing control's methods are invoked.
 * InterfaceIsIDispatch makes each call late-bound through IDispatch, so a member is found by its
 * DispId and not by a vtable slot, and declaration order here does not decide which member runs.
 * VideoEditClass implements this interface and repeats each DispId. Adding or changing a member
 * therefore means changing both declarations and keeping them equal to the control's type library.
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
    /// FHidden hides the interface from type browsers, and FDispatchable makes it reachable through
    /// IDispatch. The Guid must match the interface ID the control exposes.
    /// </summary>
    [ComImport]
    [Guid("68F9B425-6EA2-4365-A956-83B5A396EBBF")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
    public interface _DVideoEdit
    {
        /// <summary>
        /// The bool result crosses the dispatch boundary as a COM boolean and arrives as true or
        /// false.
        /// </summary>
        [DispId(0x18)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool Save([In, MarshalAs(UnmanagedType.BStr)] string strFileName);
        /// <summary>
        /// Takes no arguments and returns nothing, so its effect can be seen only through later
        /// calls or events.
        /// </summary>
        [DispId(0x19)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Cancel();
        [DispId(0x1a)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        double GetFileDuration([MarshalAs(UnmanagedType.BStr), In] string strFileName);
        /// <summary>
        /// Unlike GetFileDuration it names no file, so its result can depend only on state held by
        /// the control instance.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x1b)]
        double GetTotalDuration();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x1c)]
        bool Preview();
        /// <summary>
        /// Start and stop are doubles, so a fractional position such as 1.5 passes through without
        /// rounding.
        /// </summary>
        [DispId(0x1d)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool AddAudio([MarshalAs(UnmanagedType.BStr), In] string strFile, [In] double iAudioStart, [In] double iAudioStop);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(30)]
        bool AddVideo([MarshalAs(UnmanagedType.BStr), In] string strFile, [In] double iVideoStart, [In] double iVideoStop, [In] short iStretchMode);
        /// <summary>
        /// Has the same signature as AddVideo; only the DispId, 0x1f against 30, tells the control
        /// which one was called.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x1f)]
        bool AddBgVideo([MarshalAs(UnmanagedType.BStr), In] string strFile, [In] double iVideoStart, [In] double iVideoStop, [In] short iStretchMode);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x20)]
        bool AddTransition([In] short iTransitionID, [In] double iStart, [In] double iStop);
        /// <summary>
        /// The input and output paths are both passed as BSTR strings, and the position iSecond is
        /// a double.
        /// </summary>
        [DispId(0x21)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool GetFrame([In, MarshalAs(UnmanagedType.BStr)] string strInputFile, [In] double iSecond, [MarshalAs(UnmanagedType.BStr), In] string strBitmapFile);
        [DispId(0x22)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool GetFrameBySize([In, MarshalAs(UnmanagedType.BStr)] string strInputFile, [In] double iSecond, [In, MarshalAs(UnmanagedType.BStr)] string strBitmapFile, [In] short iWidth, [In] short iHeight);
        [DispId(0x23)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        short GetFileHeight([MarshalAs(UnmanagedType.BStr), In] string strFileName);
        [DispId(0x24)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        short GetFileWidth([In, MarshalAs(UnmanagedType.BStr)] string strFileName);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x25)]
        double GetFileFrameRate([MarshalAs(UnmanagedType.BStr), In] string strFileName);
        [DispId(0x26)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void InitControl();
        [DispId(0x27)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Stop();
        /// <summary>
        /// Takes only a file path with no format parameters, unlike Save2Wave, which also takes
        /// channels, rate and bit depth.
        /// </summary>
        [DispId(40)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool Save2WMA([MarshalAs(UnmanagedType.BStr), In] string strFileName);
        /// <summary>
        /// The BStr return marshaling hands the caller a managed string; MPEGStatusChanged delivers
        /// the same kind of value unasked.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(0x29)]
        string MPEGStatus();
        [DispId(0x2a)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Pause();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x2b)]
        void Play();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x2c)]
        bool Save2Wave([In, MarshalAs(UnmanagedType.BStr)] string strOutputFile, [In] short iChannels, [In] int iSamplesPerSec, [In] short iBitsPerSample);
        /// <summary>
        /// Has the same parameters as AddAudio and is told apart only by DispId 0x2d.
        /// </summary>
        [DispId(0x2d)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool AddBgAudio([MarshalAs(UnmanagedType.BStr), In] string strFile, [In] double iAudioStart, [In] double iAudioStop);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x2e)]
        bool GetAudioStream([In, MarshalAs(UnmanagedType.BStr)] string strFileName);
        /// <summary>
        /// The int result is the raw value the control returns; no wrapper or release handling is
        /// applied to it here.
        /// </summary>
        [DispId(0x2f)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        int GetFrame2HBitmap([In, MarshalAs(UnmanagedType.BStr)] string strInputFile, [In] double iSecond);
        [DispId(0x30)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        StdPicture GetFrame2Picture([MarshalAs(UnmanagedType.BStr), In] string strInputFile, [In] double iSecond);
        /// <summary>
        /// Width and height are ints here, while GetFrameBySize takes shorts for the same values.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(0x31)]
        int GetFrameBySize2HBitmap([In, MarshalAs(UnmanagedType.BStr)] string strInputFile, [In] double iSecond, [In] int iWidth, [In] int iHeight);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(50)]
        StdPicture GetFrameBySize2Picture([In, MarshalAs(UnmanagedType.BStr)] string strInputFile, [In] double iSecond, [In] int iWidth, [In] int iHeight);
        /// <summary>
        /// -552 is the standard OLE ID for a control's about box, so a host can call it without
        /// knowing this interface.
        /// </summary>
        [DispId(-552)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void AboutBox();
    }
}
