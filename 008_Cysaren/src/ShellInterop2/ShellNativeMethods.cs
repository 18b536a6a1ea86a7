using System;
using Cysaren.Shell;

namespace ShellInterop2
{
	internal static class ShellNativeMethods
	{
		/// <summary>Tells whether this is Windows XP or later; the window and theme names are not used here.</summary>
		internal static bool IsWindowsXpOrLater(IntPtr p_Window, string p_SubAppName, string p_SubIdList)
		{
			return ShellBrowser.IsXpOrLater;
		}
	}
}
