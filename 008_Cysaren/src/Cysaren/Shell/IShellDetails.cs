/*
 * Declares the COM interface that gives per-column detail text for a folder's items and reacts to
 * column header clicks.
 */
using System;
using System.Runtime.InteropServices;
using App.Layout;

namespace Cysaren.Shell
{
    #region IShellDetails

    [
	ComImport,
	Guid("000214EC-0000-0000-C000-000000000046"), 
	InterfaceType(ComInterfaceType.InterfaceIsIUnknown)
	]
    internal interface IShellDetails
    {
		/// <summary>
		/// Fills info for item pidl in column col; a zero pidl asks for the column header instead.
		/// </summary>
		[PreserveSig]
        int GetDetailsOf(
        	IntPtr pidl, 
			UInt32 col, 
			ref ItemLayout info);

        [PreserveSig]
        int ColumnClick(UInt32 col);
    }

    #endregion
}
