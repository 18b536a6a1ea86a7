/*
 * Declares a late-bound COM dispatch interface over WMV profiles, in which FindWMVProfile maps a
 * BSTR to a short and three lookups take a short back and return BSTR strings or a bool. Each call
 * is dispatched through IDispatch by its DispId, and PreserveSig keeps the declared return types
 * instead of HRESULT translation.
 */
namespace VIDEOEDITLib
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComImport]
    [Guid("DC6678E2-32B9-46CC-9870-BA1B572B8A23")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface IWMVProfiles
    {
        [DispId(2)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        short FindWMVProfile([MarshalAs(UnmanagedType.BStr), In] string strProfile);
        [DispId(3)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string FindWMVProfileDesc([In] short index);
        [DispId(4)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string FindWMVProfileName([In] short index);
        [DispId(5)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        bool IsAudioOnly([In] short iIndex);
    }
}
