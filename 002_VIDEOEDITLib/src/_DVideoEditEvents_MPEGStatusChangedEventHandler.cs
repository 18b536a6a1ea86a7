/*
 * Delegate for MPEGStatusChanged; it receives the status as a string marshaled from a BSTR.
 */
namespace VIDEOEDITLib
{
    using System.Diagnostics.CodeAnalysis;
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void _DVideoEditEvents_MPEGStatusChangedEventHandler([In, MarshalAs(UnmanagedType.BStr)] string strStatus);
}
