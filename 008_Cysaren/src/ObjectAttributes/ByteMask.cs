/*
 * Masks over an int: UpperBits 61440 is 0xF000, MiddleBits 3840 is 0x0F00, plus bit value 4.
 */
namespace ObjectAttributes
{
	using System;

	[Flags]
	internal enum ByteMask : int
	{
		Marker4    = 4,
		UpperBits  = 61440,
		MiddleBits = 3840,
	}
}
