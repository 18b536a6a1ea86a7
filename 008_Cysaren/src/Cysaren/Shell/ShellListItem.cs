using System;
using System.IO;
using System.Windows.Forms;

namespace Cysaren.Shell
{
  /// <summary>A file or folder shown in a ShellListView, with the columns Name, Size, Type and Date modified.</summary>
  public class ShellListItem : ListViewItem
  {
    private readonly ItemIdList m_Folder;
    private readonly string m_FullPath;
    private readonly long m_Length;
    private readonly DateTime m_LastWriteTime;

    /// <summary>An item for a file or a file system folder.</summary>
    public ShellListItem(FileSystemInfo p_Info) : base(p_Info.Name)
    {
      m_FullPath = p_Info.FullName;
      var file = p_Info as FileInfo;
      if(file == null) m_Folder = new ItemIdList(p_Info.FullName);
      else m_Length = file.Length;
      m_LastWriteTime = p_Info.LastWriteTime;
      SubItems.Add(file == null ? string.Empty : string.Format("{0:N0} KB", (m_Length + 1023) / 1024));
      SubItems.Add(file == null ? "File folder" : (file.Extension.Length > 1 ? file.Extension.Substring(1).ToUpperInvariant() + " File" : "File"));
      SubItems.Add(m_LastWriteTime.ToString("g"));
    }

    /// <summary>An item for a folder, virtual ones included.</summary>
    public ShellListItem(ItemIdList p_Folder) : base(p_Folder.DisplayName)
    {
      m_Folder = p_Folder;
      m_FullPath = p_Folder.Path;
      if(p_Folder.IsFileSystem) m_LastWriteTime = Directory.GetLastWriteTime(m_FullPath);
      SubItems.Add(string.Empty);
      SubItems.Add(p_Folder.IsFileSystem ? "File folder" : "System Folder");
      SubItems.Add(p_Folder.IsFileSystem ? m_LastWriteTime.ToString("g") : string.Empty);
    }

    public bool IsFolder { get { return m_Folder != null; } }

    /// <summary>The folder the item stands for; null for a file.</summary>
    public ItemIdList Folder { get { return m_Folder; } }

    /// <summary>The file system path; empty for a virtual folder.</summary>
    public string FullPath { get { return m_FullPath; } }

    internal long Length { get { return m_Length; } }

    internal DateTime LastWriteTime { get { return m_LastWriteTime; } }
  }
}
