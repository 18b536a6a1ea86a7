/*
 * Two view mode bits plus None; ModeStandard | ModeAlternate gives 3.
 */
namespace ViewModes
{
	using System;

	[Flags]
	internal enum ViewMode : int
	{
		None          = 0,
		ModeStandard  = 1,
		ModeAlternate = 2,
	}
}
