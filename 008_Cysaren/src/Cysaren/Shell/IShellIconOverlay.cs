using System;
using System.Runtime.InteropServices;

namespace Cysaren.Shell
{
	#region IShellIconOverlay

	[
	ComImport, 
	Guid("7D688A70-C613-11D0-999B-00C04FD655E1"), 
	InterfaceType(ComInterfaceType.InterfaceIsIUnknown)
	]
	internal interface IShellIconOverlay
	{
		// The actual COM interface has other functions and parameters, but we don't use them here
		[PreserveSig]
		int GetOverlayIndex(
			// a PIDL specifying the item for which to return the overlay icon index (sent from Windows)
			IntPtr pidlItem,
			// the icon's index (sent to Windows)
			out int pIndex
			);

		[PreserveSig]
		int GetOverlayIconIndex(
			// a PIDL specifying the item for which to return the overlay icon index (sent from Windows)
			IntPtr pidlItem,
			// the icon's index (sent to Windows)
			out int pIconIndex
			);
	}

	#endregion
}
