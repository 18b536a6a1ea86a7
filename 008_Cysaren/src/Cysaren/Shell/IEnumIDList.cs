/*
 * Declares the shell enumerator that EnumObjects returns; it yields child item ID lists one call
 * at a time.
 */
using System;
using System.Runtime.InteropServices;

namespace Cysaren.Shell
{
	#region IEnumIDList

	#region IEnumIDList

	[
	ComImport,
	Guid("000214F2-0000-0000-C000-000000000046"), 
	InterfaceType(ComInterfaceType.InterfaceIsIUnknown)
	]
	internal interface IEnumIDList
	{
		/// <summary>
		/// rgelt receives a single pointer, so callers ask for one item per call; the int result is
		/// the HRESULT.
		/// </summary>
		[PreserveSig]
	    int Next(
            uint celt,  // 	Type: ULONG [in]
            out IntPtr rgelt,   //	Type: PITEMID_CHILD * [out]
            out ulong pceltFetched);    // 	Type: ULONG * [out]

        [PreserveSig()]
        uint Skip(uint celt);

        [PreserveSig()]
        uint Reset();

        [PreserveSig()]
        uint Clone(out IEnumIDList ppenum);
	}

	#endregion

	#endregion
}
