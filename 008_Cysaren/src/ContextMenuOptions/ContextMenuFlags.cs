/*
 * Bit flags passed as uFlags to QueryContextMenu; each member other than Normal (zero) is a single
 * bit, so members combine with |.
 */
namespace ContextMenuOptions
{
	using System;

	[Flags]
	internal enum ContextMenuFlags : uint
	{
		Normal        = 0u,
		DefaultOnly   = 1u,
		VerbsOnly     = 2u,
		Explore       = 4u,
		NoVerbs       = 8u,
		CanRename     = 16u,
		NoDefault     = 32u,
		IncludeStatic = 64u,
		ExtendedVerbs = 256u,
	}
}
