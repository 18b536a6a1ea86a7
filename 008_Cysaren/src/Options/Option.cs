/*
 * Option flags combine with OR; None is zero and each of the four others is one bit.
 */
using System;

namespace Options {
	[Flags]
	internal enum Option : int {
		None = 0,
		Print = 1,
		Save = 2,
		Sync = 4,
		Lock = 8
	}
}
