namespace Cysaren.Shell
{
	using System;

	#region FolderFlags

	[Flags()]
	public enum FolderFlags : uint				// Source: http://msdn.microsoft.com/library/default.asp?url=/library/en-us/shellcc/platform/shell/reference/enums/fwf.asp
	{
		AutoArrange         = 0x00000001,    // icons auto arrange
		AbbreviatedNames    = 0x00000002,    // Netware summary info level
		SnapToGrid          = 0x00000004,    // icons snap to grid
		OwnerData           = 0x00000008,    // Callback contains icon info
		BestFitWindow       = 0x00000010,    // auto size the window
		Desktop             = 0x00000020,    // special desktop rules apply
		SingleSelection     = 0x00000040,    // desktop allows single selection only
		NoSubFolders        = 0x00000080,    // background click won't go "up"
		Transparent         = 0x00000100,    // make view transparent - not valid with icon mapping
		NoClientEdge        = 0x00000200,    // no 3D effects in dui view
		NoScroll            = 0x00000400,    // not scrollable view
		AlignLeft           = 0x00000800,    // Icons are Left aligned, not Top aligned
		NoIcons             = 0x00001000,    // Don't show any icons in this view
		ShowSelectionAlways = 0x00002000,    // If we don't have focus, show the selection anyway
		NoVisible           = 0x00004000,    // Don't show the view object at all
		SingleClickActivate = 0x00008000,    // valid only with FWF_DESKTOP
		NoWebView           = 0x00010000,    // disables webview integration
		HideFilenames       = 0x00020000,    // if ICONS_ONLY, don't show any text
		CheckSelect         = 0x00040000,    // if CHECKBOXES, then show check on the selected rather than the focused item
		NoEnumRefresh       = 0x00080000,    // Avoiding the EnumObject message for every refresh
		NoGrouping          = 0x00100000,    // Are we allowed to change the grouping state using UI)
		FullRowSelect       = 0x00200000,    // When reporting, allow selection to span the entire row
		NoFilters           = 0x00400000,    // Never show the filter UI
		NoColumnHeader      = 0x00800000,    // Don't show the column header (regardless of view mode)
		NoHeaderInAllViews  = 0x01000000,    // Don't show a column header for any view mode (used when switching from one folder to another
		ExtendedTiles       = 0x02000000,    // Tiles should be displayed with more columns
		TriCheckSelect      = 0x04000000,    // If CHECKSELECT mode, then show half-checked in addition to checked/not
		AutoCheckSelect     = 0x08000000,    // If CHECKSELECT mode, then automatically toggle checkmark state on parent when all children are in the same state
		NoBrowserViewState  = 0x10000000,	// If BROWSERVIEW, then don't persist view state sent to IBrowserView::SetViewState, but do NOT change http://support.microsoft.com/default.aspx?scid=kb;en-us;834668
		SubsetGrouops       = 0x20000000,    // Force subset grouping, used to emulate Whistler behavior on WinXP
		UseSearchFolder     = 0x40000000,    // Use Search Folder FOLDERSETTINGS State (one-time use flag)
		AllowRtlReading     = 0x80000000,    // Tell comctl32 to reading order is Rtl.
	}

	#endregion
}
