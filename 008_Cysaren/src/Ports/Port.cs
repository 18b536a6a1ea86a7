/*
 * Two port values with no zero member, so the default value has no name.
 */
namespace Ports {
	internal enum Port : int {
		Primary = 1,
		Secondary = 2
	}
}
