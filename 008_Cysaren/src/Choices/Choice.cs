/*
 * Three exclusive choices, not flags; Off is zero and so is the default value.
 */
namespace Choices {
	internal enum Choice : int {
		Off = 0,
		On = 1,
		Auto = 2
	}
}
