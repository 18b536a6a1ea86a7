/*
 * Holds a From and a To DateTime; nothing here enforces their order.
 */
using System;

namespace Cysaren.Shell
{
	public struct DateTimeInterval
	{
		public DateTime From;
		public DateTime To;
	}
}
