/*
 * Three unsigned modes, not flags, where Default is zero and so is the default value.
 */
namespace SpeedModes {
	internal enum SpeedMode : uint {
		Default = 0u,
		Fast = 1u,
		Slow = 2u
	}
}
