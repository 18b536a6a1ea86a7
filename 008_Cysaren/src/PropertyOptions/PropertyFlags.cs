/*
 * Single-bit property flags: PropBit0 to PropBit6 are 1 to 64 and PropBit8 to PropBit17 are 256 to
 * 131072, so each name's number is its bit position; bit 7 has no name.
 */
namespace PropertyOptions
{
	using System;

	[Flags]
	internal enum PropertyFlags : int
	{
		PropBit8   = 256,
		PropBit9   = 512,
		PropBit10  = 1024,
		PropBit11  = 2048,
		PropBit12  = 4096,
		PropBit13  = 8192,
		PropBit14  = 16384,
		PropBit15  = 32768,
		PropBit16  = 65536,
		PropBit17  = 131072,
		NoProperty = 0,
		PropBit0   = 1,
		PropBit1   = 2,
		PropBit2   = 4,
		PropBit3   = 8,
		PropBit4   = 16,
		PropBit5   = 32,
		PropBit6   = 64,
	}
}
