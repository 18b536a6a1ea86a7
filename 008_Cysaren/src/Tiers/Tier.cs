/*
 * Two tiers numbered 1 and 2, so the zero default has no name.
 */
namespace Tiers {
	internal enum Tier : int {
		Free = 1,
		Paid = 2
	}
}
