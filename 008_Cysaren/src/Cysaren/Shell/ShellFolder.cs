namespace Cysaren.Shell
{
	#region ShellFolder

	/// <summary>The folders of the shell namespace that are not plain file system folders.</summary>
	public enum ShellFolder
	{
		/// <summary>A plain file system folder.</summary>
		FileSystem = -1,
		/// <summary>The virtual root: the home folder and Computer lie beneath it.</summary>
		Desktop = 0,
		/// <summary>The recycle bin; there is none here, so it is always empty.</summary>
		BitBucket = 10,
		/// <summary>Computer: the logical drives.</summary>
		Drives = 17,
	}

	#endregion
}
