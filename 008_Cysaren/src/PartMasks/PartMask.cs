/*
 * Single bits 1 to 32 plus masks 3840 (0x0F00) and 61440 (0xF000) covering bits 8–11 and 12–15.
 */
namespace PartMasks
{
	using System;

	[Flags]
	internal enum PartMask : int
	{
		PartOne           = 1,
		PartTwo           = 2,
		PartFour          = 4,
		PartEight         = 8,
		PartThirtyTwo     = 32,
		MaskMiddleNibbles = 3840,
		MaskTopNibbles    = 61440,
	}
}
