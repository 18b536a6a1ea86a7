using System;
using System.Runtime.InteropServices;
using DisplayNaming;
using NativePathStructs;

namespace Cysaren.Shell
{
    #region IShellFolder

    [
	ComImport,
	Guid("000214E6-0000-0000-C000-000000000046"), 
	InterfaceType(ComInterfaceType.InterfaceIsIUnknown)
	]
    internal interface IShellFolder				// Source: http://msdn.microsoft.com/library/default.asp?url=/library/en-us/shellcc/platform/Shell/Reference/Ifaces/IShellFolder/BindToObject.asp
    {
        [
		PreserveSig
		]
        Int32 ParseDisplayName(
        	IntPtr hwnd,									// 	Type: HWND
			IntPtr pbc, 									// 	[in] Type: LPBC
			[In
			, MarshalAs(UnmanagedType.LPWStr)] 
			string pszDisplayName,					// 	[in] Type: LPWSTR
			out Int32 pchEaten, 							// 	[out] Type: ULONG*
			out IntPtr ppidl, 								// 	[out] Type: LPITEMIDLIST*
			ref Int32 pdwAttributes	// 	[in, out] Type: ULONG*
		);
		
        [
		PreserveSig
		]
        Int32 EnumObjects(
            IntPtr hwnd,									// 	[in] Type: HWND
            Shapes.Shape grfFlags,			// 	[in] Type: ULONG
            out IEnumIDList ppenumIDList					// 	[out] Type: LPENUMIDLIST*
        );

        [
		PreserveSig
		]
        Int32 BindToObject(
        	IntPtr pidl,									// 	[in] Type: PCUIDLIST_RELATIVE
			IntPtr pbc,										// 	[in] Type: LPBC
			[MarshalAs(UnmanagedType.LPStruct)] Guid riid,	// 	[in] Type: REFIID
			out IShellFolder ppv							// 	[out, iid_is(riid)] Type: LPVOID*
		);

        [
		PreserveSig
		]
        Int32 BindToStorage(
            IntPtr pidl,									// 	[in] Type: PCUIDLIST_RELATIVE
			IntPtr pbc,										// 	[in] Type: LPBC
			[In
			] ref Guid riid,								// 	[in] Type: REFIID
			[
			Out,
			MarshalAs(UnmanagedType.Interface)
			]
			out Object ppv									// 	[out, iid_is(riid)] Type: LPVOID*
		);
		
        [
		PreserveSig
		]
        Int16 CompareIDs(
            Int32 lParam,									// 	[in] Type: LPARAM
            IntPtr pidl1,									// 	[in] Type: PCUIDLIST_RELATIVE
			IntPtr pidl2);									// 	[in] Type: PCUIDLIST_RELATIVE

        [
		PreserveSig
		]
        Int32 CreateViewObject(
            IntPtr hwndOwner,								// 	[in] Type: HWND
            ref Guid riid,									// 	[in] Type: REFIID
			[MarshalAs(UnmanagedType.IUnknown)] 
			out Object ppv									// 	[out, iid_is(riid)] Type: LPVOID*
			);

        [
		PreserveSig
		]
        Int32 GetAttributesOf(
            Int32 cidl, 
			ref IntPtr apidl,					// 	[in] Type: PCUITEMID_CHILD_ARRAY
			ref SFGAOF rgfInOut		// [in, out] Type: SFGAOF*
		);

        [
		PreserveSig
		]
        Int32 GetUIObjectOf(
            IntPtr hwndOwner, 															// [in] Type: HWND
			Int32 cidl, 																// [in] Type: UINT
			[
			In,
			MarshalAs(UnmanagedType.LPArray, ArraySubType=UnmanagedType.SysInt, SizeConst=0)
			] 
			IntPtr[] apidl,																// [in] Type: PCUITEMID_CHILD_ARRAY
			[In
			] ref Guid riid, 															// [in] Type: REFIID
			Int32 rgfReserved, 															// [in, out] Type: UINT*
			[MarshalAs(UnmanagedType.Interface)] 
			out Object ppv);															// [out, iid_is(riid)] Type: LPVOID*

        [
		PreserveSig
		]
        Int32 GetDisplayNameOf(
            IntPtr pidl, 																// [in]  Type: PCUITEMID_CHILD
			DisplayNameFlags uFlags, // [in] Type: SHGDNF
			out NativePathBuffer pName);					// [out] Type: STRRET*
		
        [
		PreserveSig
		]
        Int32 SetNameOf(
            IntPtr hwnd, 																// [in] Type: HWND
			IntPtr pidl, 																// [in] Type: PCUITEMID_CHILD
			[In
			, MarshalAs(UnmanagedType.LPWStr)] 
			string pszName,												// [in] Type: LPCWSTR
			DisplayNameFlags uFlags, // [in] Type: SHGDNF
			out IntPtr ppidlOut);														// [out] Type: PITEMID_CHILD*
	}

    #endregion
}
