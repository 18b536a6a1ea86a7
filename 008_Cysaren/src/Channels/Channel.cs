/*
 * Channel flags where Unknown is zero. The members from Core on use bits 8 to 17 and the colour
 * members use bits 0 to 6, so one value can hold both kinds without overlap.
 */
using System;

namespace Channels {
	[Flags]
	internal enum Channel : int {
		Core = 256,
		Audio = 512,
		Video = 1024,
		Network = 2048,
		Storage = 4096,
		Input = 8192,
		Output = 16384,
		Timer = 32768,
		Sensor = 65536,
		Display = 131072,
		Unknown = 0,
		Red = 1,
		Green = 2,
		Blue = 4,
		Alpha = 8,
		Cyan = 16,
		Magenta = 32,
		Yellow = 64
	}
}
