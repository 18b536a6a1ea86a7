/*
 * Single-bit shape flags on bits 5 to 11; there is no zero member.
 */
using System;

namespace Shapes {
	[Flags]
	internal enum Shape : int {
		Circle = 32,
		Square = 64,
		Triangle = 128,
		Hexagon = 256,
		Star = 512,
		Diamond = 1024,
		Oval = 2048
	}
}
