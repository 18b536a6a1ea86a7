/*
 * Managed contract for a shell item that exposes its full path, reports success of a rename or
 * folder creation as a bool, and carries cut and overlay state.
 */
using WINDOWS_STREAM = System.Runtime.InteropServices.ComTypes.IStream;		/* to disambiguate between ... Platform.Windows.Stream and System.IO.Stream */
using System.Windows.Forms;

namespace Cysaren.Shell
{
	#region IShellItem

	public interface IShellItem
	{
		string FullPath{get;}
	    bool    Rename(string p_NewName);
	    bool	CreateFolder(string p_NewFolder);
		bool Cut { get; set; }
		int OverlayImage { get; set; }
	}

	#endregion
}
