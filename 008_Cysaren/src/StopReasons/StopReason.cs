/*
 * Fixed codes, not flags; declaration order isn't numeric order, and Finish at 4214 is the
 * largest.
 */
namespace StopReasons {
	internal enum StopReason : int {
		Start = 4096,
		Stop = 4099,
		Pause = 4127,
		Resume = 4139,
		Reset = 4119,
		Abort = 4120,
		Skip = 4153,
		Finish = 4214,
		Retry = 4155
	}
}
