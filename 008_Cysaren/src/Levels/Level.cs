/*
 * A one-member enumeration; First is 1, so the zero default has no name.
 */
namespace Levels {
	internal enum Level : int {
		First = 1
	}
}
