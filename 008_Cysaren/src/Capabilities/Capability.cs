/*
 * Capability flags where None is zero and every other member is one bit, so they combine with OR.
 */
using System;

namespace Capabilities {
	[Flags]
	internal enum Capability : int {
		None = 0,
		Read = 1,
		Write = 2,
		Execute = 4,
		Special = 32768
	}
}
