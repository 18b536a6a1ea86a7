/*
 * Two states where Disabled is zero and therefore the default value.
 */
namespace Toggles {
	internal enum Toggle : int {
		Disabled = 0,
		Enabled = 1
	}
}
