using System;
using System.Runtime.InteropServices;
using DisplayNaming;
using NativePathStructs;
using App.Layout;

namespace Cysaren.Shell
{
    #region IShellFolder2

    [
	ComImport,
	Guid("93F2F68C-1D1B-11D3-A30E-00C04F79ABD1"), 
	InterfaceType(ComInterfaceType.InterfaceIsIUnknown)
	]
    internal interface IShellFolder2			// Source: http://msdn.microsoft.com/library/default.asp?url=/library/en-us/shellcc/platform/Shell/Reference/Ifaces/IShellFolder2/aboutIShellFolder2.asp
    {
        [
		PreserveSig
		]
        Int32 ParseDisplayName(
        	IntPtr hwnd, 																// [in] Type: HWND
			IntPtr pbc, 																// [in] Type: LPBC
			[In
			, MarshalAs(UnmanagedType.LPWStr)] 
			string pszDisplayName, 												// [in] Type: LPWSTR
			out UInt32 pchEaten, 														// [out] Type: ULONG*
			out IntPtr ppidl, 															// [out] Type: LPITEMIDLIST*
			ref UInt32 pdwAttributes);											// [in, out] Type: ULONG*

        [
		PreserveSig
		]
        Int32 EnumObjects(
        	UInt32 hwnd, 																// [in] Type: HWND
			Shapes.Shape grfFlags,			// [in] Type: SHCONTF
			out IEnumIDList ppenumIDList);											// [out] Type: IEnumIDList**

        [
		PreserveSig
		]
        Int32 BindToObject(
        	IntPtr pidl, 																// [in] Type: PCUIDLIST_RELATIVE
			IntPtr pbc, 																// [in] Type: LPBC
			[MarshalAs(UnmanagedType.LPStruct)] 
			Guid riid, 																	// [in] Type: REFIID
			out IShellFolder ppv);														// [out, iid_is(riid)] Type: LPVOID*

        [
		PreserveSig
		]
        UInt32 BindToStorage(
        	IntPtr pidl, 																// [in] Type: PCUIDLIST_RELATIVE
			IntPtr pbc, 																// [in] Type: LPBC
			[In
			] ref Guid riid, 															// [in] Type: REFIID
			[
			Out,
			MarshalAs(UnmanagedType.Interface)
			]
			out Object ppv);															// [out, iid_is(riid)] Type: LPVOID*

        [
		PreserveSig
		]
        Int32 CompareIDs(
        	Int32 lParam, 																// [in] Type: LPARAM
			IntPtr pidl1, 																// [in] Type: PCUIDLIST_RELATIVE
			IntPtr pidl2);																// [in] Type: PCUIDLIST_RELATIVE

        [
		PreserveSig
		]
        UInt32 CreateViewObject(
        	IntPtr hwndOwner, 															// [in] Type: HWND
			[In
			] ref Guid riid, 															// [in] Type: REFIID
			[
			Out,
			MarshalAs(UnmanagedType.Interface)]
			out Object ppv);															// [out, iid_is(riid)] Type: LPVOID*

        [
		PreserveSig
		]
        Int32 GetAttributesOf(
            Int32 cidl, 
			ref IntPtr apidl,					// 	[in] Type: PCUITEMID_CHILD_ARRAY
			ref SFGAOF rgfInOut);		// [in, out] Type: SFGAOF*

        [
		PreserveSig
		]
        Int32 GetUIObjectOf(
            UInt32 hwndOwner, 															// [in] Type: HWND
			Int32 cidl, 																// [in] Type: UINT
			[
			In,
			MarshalAs(UnmanagedType.LPArray, ArraySubType=UnmanagedType.SysInt, SizeConst=0)
			] 
			IntPtr[] apidl,																// [in] Type: PCUITEMID_CHILD_ARRAY
			[In
			] ref Guid riid, 															// [in] Type: REFIID
			UInt32 rgfReserved, 														// [in, out] Type: UINT*
			[MarshalAs(UnmanagedType.Interface)] 
			out Object ppv);															// [out, iid_is(riid)] Type: LPVOID*

        [
		PreserveSig
		]
        Int32 GetDisplayNameOf(
            IntPtr pidl, 																// [in]  Type: PCUITEMID_CHILD
			DisplayNameFlags uFlags, 					// [in] Type: SHGDNF
			out NativePathBuffer pName);					// [out] Type: STRRET*
		
        [
		PreserveSig
		]
        UInt32 SetNameOf(
            IntPtr hwnd, 																// [in] Type: HWND
			IntPtr pidl, 																// [in] Type: PCUITEMID_CHILD
			[In
			, MarshalAs(UnmanagedType.LPWStr)] 
			string pszName,												// [in] Type: LPCWSTR
			DisplayNameFlags uFlags, 					// [in] Type: SHGDNF
			out IntPtr ppidlOut);														// [out] Type: PITEMID_CHILD*

        [
		PreserveSig
		]
		Int32 GetDefaultSearchGUID(ref Guid lpGUID);											// [out] Type: GUID*

        [
		PreserveSig
		]
        Int32 EnumSearches(
			out IntPtr pEnum						// [out] Type : IEnumExtraSearch**
		);

        [
		PreserveSig
		]
        Int32 GetDefaultColumn(
			Int32 dwReserved,													// [in]  Type: DWORD
			out UInt32 pSort,												// [out] Type: ULONG*
			ref UInt32 pDisplay);												// [out] Type: ULONG*

        [
		PreserveSig
		]
        Int32 GetDefaultColumnState(
			Int32 iColumn,												// [in]  Type: UINT
			out Sides.Side pcsFlags);									// [out] Type: SHCOLSTATEF*

        [
		PreserveSig
		]
        void F3();

        [
		PreserveSig
		]
        Int32 GetDetailsOf(
			IntPtr pidl, 														// [in] Type: PCUITEMID_CHILD
			Int32 iColumn, 														// [in] Type: UINT
			out ItemLayout sd);											// [out] Type: SHELLDETAILS*
	}

    #endregion
}
