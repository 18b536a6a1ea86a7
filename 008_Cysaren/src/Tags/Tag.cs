/*
 * Tag flags where None is zero and every other member is one bit.
 */
using System;

namespace Tags {
	[Flags]
	internal enum Tag : int {
		None = 0,
		Urgent = 1,
		Draft = 2,
		Archived = 4,
		Pinned = 8,
		Shared = 16
	}
}
