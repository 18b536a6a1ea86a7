/*
 * Ten single-bit options, values 1 through 512, combined bitwise; zero has no named member.
 */
namespace DisplayOptions
{
	using System;

	[Flags]
	internal enum DisplayFlags : int
	{
		OptionBit1  = 1,
		OptionBit2  = 2,
		OptionBit3  = 4,
		OptionBit4  = 8,
		OptionBit5  = 16,
		OptionBit6  = 32,
		OptionBit7  = 64,
		OptionBit8  = 128,
		OptionBit9  = 256,
		OptionBit10 = 512,
	}
}
