/*
 * Plain codes, not flags, whose values don't follow declaration order: Final is the smallest, at
 * 32.
 */
namespace Phases {
	internal enum Phase : int {
		Initial = 4096,
		Middle = 4150,
		Final = 32,
		Closed = 65536
	}
}
