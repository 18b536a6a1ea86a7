/*
 * Plain codes, not flags, that mix values from 4352 upward with small powers of two and -16.
 */
using System;

namespace Rotations {
	internal enum Rotation : int {
		Zero = 4352,
		Quarter = 4396,
		Half = 4397,
		ThreeQuarter = 4411,
		Flipped = 32768,
		Small = 32,
		Medium = 64,
		Negative = -16
	}
}
