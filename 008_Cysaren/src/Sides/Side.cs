/*
 * Side flags where Both is Top with Bottom, and All sets bits 0 to 3 but not Left or Right.
 */
using System;

namespace Sides {
	[Flags]
	internal enum Side : int {
		Top = 1,
		Bottom = 2,
		Both = 3,
		All = 15,
		Left = 16,
		Right = 32,
		Front = 64,
		Back = 128,
		Inside = 256
	}
}
