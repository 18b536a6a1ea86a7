/*
 * Two negative codes with no zero member, so the default value has no name.
 */
namespace OffsetCodes {
	internal enum Offset : int {
		Base = -520,
		Shifted = -530
	}
}
