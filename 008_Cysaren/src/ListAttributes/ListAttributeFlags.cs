/*
 * Attribute bits combined bitwise; 2 and 4 each carry extra alias names, and MidNibbleMask 3840
 * (0xF00) covers bits 8 to 11.
 */
namespace ListAttributes
{
	using System;

	[Flags]
	internal enum ListAttributeFlags : int
	{
		NoAttribute         = 0,
		AttributeOne        = 1,
		AttributeTwo        = 2,
		AttributeTwoAlt     = 2,
		AttributeFour       = 4,
		AttributeFourAlt    = 4,
		AttributeFourAltTwo = 4,
		AttributeSixteen    = 16,
		AttributeThirtyTwo  = 32,
		AttributeSixtyFour  = 64,
		MidNibbleMask       = 3840,
		AttributeBit12      = 4096,
		AttributeBit13      = 8192,
		AttributeBit14      = 16384,
	}
}
