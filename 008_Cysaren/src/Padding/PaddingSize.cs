/*
 * Marked as flags with only two sizes; combining them gives 24, which has no name.
 */
using System;

namespace Padding {
	[Flags]
	internal enum PaddingSize : int {
		Small = 8,
		Large = 16
	}
}
