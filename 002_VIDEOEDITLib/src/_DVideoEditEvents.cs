/*
 * Declares the outgoing dispatch interface the control calls back on. VideoEditClass names it as
 * its event source, and DispIds 1 to 3 map each method to one of the three event delegates.
 */
namespace VIDEOEDITLib
{
    using System;
    using System.Diagnostics.CodeAnalysis;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;

    [ComImport]
    [Guid("E050DEB5-639A-4730-80BC-A25AE602259D")]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface _DVideoEditEvents
    {
        [DispId(1), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Complete();
        /// <summary>
        /// Position and duration come as a pair, so a handler can compute a fraction: 12.5 over
        /// 50.0 gives 0.25.
        /// </summary>
        [DispId(2), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Processing(double iCurPos, double iDuration);
        [DispId(3), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void MPEGStatusChanged([In, MarshalAs(UnmanagedType.BStr)] string strStatus);
    }
}
