/*
 * Access flags that each use one bit, so they combine with OR; zero has no name.
 */
using System;

namespace AccessFlags {
	[Flags]
	internal enum Access : int {
		Read = 1,
		Write = 2,
		Admin = 4096,
		Owner = 32768
	}
}
