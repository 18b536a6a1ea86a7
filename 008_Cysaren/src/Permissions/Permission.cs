/*
 * Permission flags where None is zero and ReadWrite is Read combined with Write; every other
 * member is one bit.
 */
using System;

namespace Permissions {
	[Flags]
	internal enum Permission : int {
		None = 0,
		Read = 1,
		Write = 2,
		ReadWrite = 3,
		Execute = 4,
		Hidden = 32,
		Locked = 64,
		Archived = 512,
		Shared = 1024,
		Compressed = 2048,
		Encrypted = 4096,
		Temporary = 16384
	}
}
