/*
 * Two file attribute bits, directory (0x10) and normal (0x80), which combine through [Flags]
 * because they do not overlap.
 */
namespace Cysaren.Shell
{
	using System;

	#region FILE_ATTRIBUTES

	[Flags]
    public enum FILE_ATTRIBUTES : int		// Further enums on http://msdn.microsoft.com/en-us/library/Aa365535
    {
        FILE_ATTRIBUTE_DIRECTORY        = 0x00000010,
        FILE_ATTRIBUTE_NORMAL           = 0x00000080,
    }
	#endregion
}
