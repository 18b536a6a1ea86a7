/*
 * Declares the thumbnail extractor COM interface; GetLocation is called first with the wanted size
 * and colour depth, then Extract returns the bitmap.
 */
using System;
using System.Runtime.InteropServices;
using System.Text;
using DimensionInterop;

namespace Cysaren.Shell
{
	#region IExtractImage

	[
	ComImport,
	Guid("BB2E617C-0920-11d1-9A0B-00C04FC2D6C1"), 
	InterfaceType(ComInterfaceType.InterfaceIsIUnknown)
	]
	internal interface IExtractImage			// Source: http://msdn2.microsoft.com/en-us/library/bb774577.aspx
	{ 
	    /// <summary>
	    /// The path comes back as a wide string of at most cch characters; priority, size and flags
	    /// are passed by reference so both sides can read and update them.
	    /// </summary>
	    [PreserveSig]
		Int32 GetLocation(
            [Out, 
            MarshalAs(UnmanagedType.LPWStr)] 
			StringBuilder pszPathBuffer, 
			Int32 cch, 
			ref Int32 pdwPriority, 
			ref DimensionPair prgSize, 
			Int32 dwRecClrDepth, 
			ref Int32 pdwFlags);   
			 
	    /// <summary>
	    /// phBmpThumbnail receives the native bitmap handle.
	    /// </summary>
	    [PreserveSig]
	    Int32 Extract(
            out IntPtr phBmpThumbnail);
	}

	#endregion
}
