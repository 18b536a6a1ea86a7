/*
 * Four fixed integer codes from 4352 to 4365, without the Flags attribute.
 */
using System;

namespace Rates {
	internal enum Rate : int {
		Normal = 4352,
		Half = 4361,
		Double = 4363,
		Triple = 4365
	}
}
