/*
 * Declares the COM image factory that returns a bitmap for a shell item at a requested pixel size.
 * GetImage has no PreserveSig, so a failing HRESULT surfaces as an exception rather than a return
 * value.
 */
using System;
using System.Runtime.InteropServices;
using DimensionInterop;

namespace Cysaren.Shell
{
	#region interface IShellItemImageFactory ...

	[
	ComImport, 
	Guid("bcc18b79-ba16-442f-80c4-8a59c30c463b"), 
	InterfaceType(ComInterfaceType.InterfaceIsIUnknown)
	]
	internal interface IShellItemImageFactory
	{
	    // HRESULT GetImage([in] SIZE size, [in] SIIGBF flags, [out] HBITMAP *phbm);
		void GetImage(
            [
            In, 
            MarshalAs(UnmanagedType.Struct)] 
			DimensionPair size, 
			[In] 
			Tags.Tag flags,
			out IntPtr phbm);
	}

	#endregion
}
