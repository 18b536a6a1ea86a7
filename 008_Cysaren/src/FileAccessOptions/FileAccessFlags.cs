/*
 * Values built on base 4608 with small offsets, for example 4616 = 4608 + 8, so they are not
 * independent bits.
 */
namespace FileAccessOptions
{
	using System;

	[Flags]
	internal enum FileAccessFlags : int
	{
		BaseCode           = 4608,
		BaseCodePlusEight  = 4616,
		BaseCodePlusNine   = 4617,
		BaseCodePlusEleven = 4619,
		BaseCodePlusTwelve = 4620,
	}
}
