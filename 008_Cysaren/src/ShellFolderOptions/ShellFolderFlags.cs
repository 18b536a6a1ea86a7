/*
 * Unsigned flags, mostly one bit each; BitsOneTwo (3) is bits 0 and 1, ExtendedCombo 1025 is 1024
 * plus BitOne, and SignBit is bit 31 (2147483648).
 */
namespace ShellFolderOptions
{
	using System;

	[Flags]
	internal enum ShellFolderFlags : uint
	{
		None              = 0u,
		BitOne            = 1u,
		BitsOneTwo        = 3u,
		BitFour           = 4u,
		BitEight          = 8u,
		BitSixteen        = 16u,
		BitThirtyTwo      = 32u,
		BitSixtyFour      = 64u,
		BitOneTwentyEight = 128u,
		BitTwoFiftySix    = 256u,
		BitFiveTwelve     = 512u,
		ExtendedCombo     = 1025u,
		HighBitThirty     = 1073741824u,
		SignBit           = 2147483648u,
	}
}
