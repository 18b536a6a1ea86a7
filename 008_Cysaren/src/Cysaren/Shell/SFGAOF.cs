/*
 * An unsigned 32-bit flags type, combined and tested bitwise.
 */
namespace Cysaren.Shell
{
	using System;

	#region SFGAOF

	[Flags]
	public enum SFGAOF : uint
	{
	}

	#endregion
}
