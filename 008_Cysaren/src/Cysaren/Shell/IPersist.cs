/*
 * Declares the COM interface that reports an object's class identifier, written by GetClassID into
 * pClassID.
 */
using System;
using System.Runtime.InteropServices;

namespace Cysaren.Shell
{
	#region IPersist

	[
	ComImport, 
	Guid("0000010c-0000-0000-c000-000000000046"), 
	InterfaceType(ComInterfaceType.InterfaceIsIUnknown)
	]
	internal interface IPersist
	{
		[PreserveSig]
		void GetClassID(out Guid pClassID);
	}

	#endregion
}
