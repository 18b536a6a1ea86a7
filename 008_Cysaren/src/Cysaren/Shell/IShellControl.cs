/*
 * Contract for shell controls that take part in begin/end initialization, are told of folder and
 * selection changes as ItemIdList values, and hold a ShellControlConnector.
 */
using System.ComponentModel;

namespace Cysaren.Shell
{
	#region IShellControl

	public interface IShellControl : ISupportInitialize, ISupportInitializeNotification
	{
		void FullRefresh();
		void SmartRefresh();
		void FolderChanged(ItemIdList p_ItemIdList);
		void SelectedFileChange(ItemIdList p_ItemIdList);
		bool GoUp();
		ShellControlConnector ShellControlConnector { get; set; }
	}

	#endregion
}
