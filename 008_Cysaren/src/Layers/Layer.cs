/*
 * Single-bit layer flags; Hidden is bit 11, apart from the others on bits 0 to 4.
 */
using System;

namespace Layers {
	[Flags]
	internal enum Layer : int {
		Background = 1,
		Foreground = 2,
		Overlay = 4,
		Shadow = 8,
		Glow = 16,
		Hidden = 2048
	}
}
