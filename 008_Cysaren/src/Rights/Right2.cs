/*
 * Unsigned rights flags where Modify is Append combined with Delete; Admin, Owner, Guest and
 * Locked take the top four bits.
 */
using System;

namespace Rights {
	[Flags]
	internal enum Right2 : uint {
		None = 0u,
		Execute = 1u,
		Modify = 6u,
		Append = 2u,
		Delete = 4u,
		Create = 8u,
		Query = 16u,
		Grant = 32u,
		Admin = 268435456u,
		Owner = 536870912u,
		Guest = 1073741824u,
		Locked = 2147483648u
	}
}
