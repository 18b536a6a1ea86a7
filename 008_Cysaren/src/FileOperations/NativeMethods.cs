/*
 * Gives the file operations Win32 menu message numbers, a lookup of fixed menu texts by
 * ResourceText.ResultCode, and a helper that sets up a text box's WinForms auto-completion for
 * paths and URLs.
 */
using System.Collections.Generic;
using System.Windows.Forms;

namespace FileOperations
{
	internal static class NativeMethods
	{
		internal enum WindowMessage : int
		{
			/// <summary>
			/// These are the standard Win32 message ids for owner-drawn and popup menu handling.
			/// </summary>
			WM_DRAWITEM = 0x002B,
			WM_MEASUREITEM = 0x002C,
			WM_INITMENUPOPUP = 0x0117,
			WM_MENUSELECT = 0x011F,
			WM_MENUCHAR = 0x0120,
		}

		/// <summary>The menu texts that the shell's string table holds under these numbers.</summary>
		private static readonly Dictionary<ResourceText.ResultCode, string> s_MenuTexts = new Dictionary<ResourceText.ResultCode, string>
		{
			{ ResourceText.ResultCode.View, "View" },
			{ ResourceText.ResultCode.ViewBeforeXp, "View" },
			{ ResourceText.ResultCode.Thumbnails, "Thumbnails" },
			{ ResourceText.ResultCode.ThumbnailsBeforeXp, "Thumbnails" },
			{ ResourceText.ResultCode.ThumbnailsFallback, "Thumbnails" },
			{ ResourceText.ResultCode.Icons, "Icons" },
			{ ResourceText.ResultCode.Tiles, "Tiles" },
			{ ResourceText.ResultCode.List, "List" },
			{ ResourceText.ResultCode.Details, "Details" },
			{ ResourceText.ResultCode.Refresh, "Refresh" },
			{ ResourceText.ResultCode.RefreshBeforeXp, "Refresh" },
			{ ResourceText.ResultCode.Paste, "Paste" },
			{ ResourceText.ResultCode.Shortcut, "Shortcut" },
			{ ResourceText.ResultCode.New, "New" },
			{ ResourceText.ResultCode.Folder, "Folder" },
			{ ResourceText.ResultCode.Properties, "Properties" },
		};

		/// <summary>Returns the menu text stored under the given number, or an empty string.</summary>
		internal static string GetDefaultMenuItem(ResourceText.ResultCode p_Id)
		{
			string text;
			// An unknown code gives an empty string instead of throwing.
			return s_MenuTexts.TryGetValue(p_Id, out text) ? text : string.Empty;
		}

		/// <summary>Turns on the text box's own completion of file system paths and URLs.</summary>
		internal static void SHAutoComplete(TextBox p_TextBox, bool p_FileSystem, bool p_Url)
		{
			// Both flags give AllSystemSources. When neither is set, the source stays as it was
			// and only the mode below is turned off.
			if(p_FileSystem && p_Url)
				p_TextBox.AutoCompleteSource = AutoCompleteSource.AllSystemSources;
			else if(p_FileSystem)
				p_TextBox.AutoCompleteSource = AutoCompleteSource.FileSystem;
			else if(p_Url)
				p_TextBox.AutoCompleteSource = AutoCompleteSource.AllUrl;
			// SuggestAppend both shows the suggestion list and completes the typed text inline.
			p_TextBox.AutoCompleteMode = (p_FileSystem || p_Url) ? AutoCompleteMode.SuggestAppend : AutoCompleteMode.None;
		}
	}
}
