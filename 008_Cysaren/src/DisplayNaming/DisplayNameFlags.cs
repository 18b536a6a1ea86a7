/*
 * Display name flags for GetDisplayNameOf and SetNameOf; the high bits combine with the low forms.
 */
namespace DisplayNaming
{
	using System;

	[Flags]
	internal enum DisplayNameFlags : int
	{
		NormalName     = 0,
		InFolderName   = 1,
		EditingName    = 4096,
		AddressBarName = 16384,
		ParsingName    = 32768,
	}
}
