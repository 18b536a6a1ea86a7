/*
 * Rename notification bits that combine with bitwise OR.
 */
namespace Cysaren.Shell
{
	using System;

	#region NotificationEvents

	[Flags]
	public enum NotificationEvents : int
	{
		FileRename   = 0x00000001,
		FolderRename = 0x00020000,
	}

	#endregion
}
