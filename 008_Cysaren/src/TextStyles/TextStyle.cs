/*
 * Style flags; Bold and Italic combine to 3, which has no name of its own.
 */
using System;

namespace TextStyles {
	[Flags]
	internal enum TextStyle : int {
		None = 0,
		Bold = 1,
		Italic = 2
	}
}
