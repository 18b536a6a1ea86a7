using System;
using System.Collections.Generic;
using System.IO;

namespace Cysaren.Shell
{
  /// <summary>
  /// Identifies a folder of the shell namespace. Here the namespace is the file system: the Desktop
  /// is the virtual root with the home folder and Computer (the logical drives) beneath it.
  /// </summary>
  public sealed class ItemIdList : IEquatable<ItemIdList>
  {
    private readonly ShellFolder m_SpecialFolder;
    private readonly string m_Path;

    /// <summary>Identifies one of the special folders.</summary>
    public ItemIdList(ShellFolder p_SpecialFolder)
    {
      m_SpecialFolder = p_SpecialFolder;
      m_Path = string.Empty;
    }

    /// <summary>Identifies a file system folder.</summary>
    public ItemIdList(string p_Path)
    {
      m_SpecialFolder = ShellFolder.FileSystem;
      m_Path = System.IO.Path.GetFullPath(p_Path);
      string root = System.IO.Path.GetPathRoot(m_Path);
      if(m_Path.Length > root.Length) m_Path = m_Path.TrimEnd(System.IO.Path.DirectorySeparatorChar, System.IO.Path.AltDirectorySeparatorChar);
    }

    /// <summary>The file system path, or an empty string for a virtual folder.</summary>
    public string Path { get { return m_Path; } }

    public ShellFolder SpecialFolder { get { return m_SpecialFolder; } }

    public bool IsFileSystem { get { return m_SpecialFolder == ShellFolder.FileSystem; } }

    private static string HomeFolder { get { return Environment.GetFolderPath(Environment.SpecialFolder.UserProfile); } }

    /// <summary>The name shown for the folder.</summary>
    public string DisplayName
    {
      get
      {
        switch(m_SpecialFolder)
        {
          case ShellFolder.Desktop: return "Desktop";
          case ShellFolder.Drives: return "Computer";
          case ShellFolder.BitBucket: return "Recycle Bin";
        }
        string name = System.IO.Path.GetFileName(m_Path);
        return name.Length == 0 ? m_Path : name;
      }
    }

    /// <summary>The folder above this one; null for the Desktop.</summary>
    public ItemIdList Parent
    {
      get
      {
        if(m_SpecialFolder == ShellFolder.Desktop) return null;
        if(!IsFileSystem || m_Path == HomeFolder) return new ItemIdList(ShellFolder.Desktop);
        if(Array.IndexOf(LogicalDrives(), m_Path) >= 0) return new ItemIdList(ShellFolder.Drives);
        string parent = System.IO.Path.GetDirectoryName(m_Path);
        return parent == null ? new ItemIdList(ShellFolder.Drives) : new ItemIdList(parent);
      }
    }

    /// <summary>The folders from the Desktop down to this one.</summary>
    public List<ItemIdList> GetChain()
    {
      var chain = new List<ItemIdList>();
      for(ItemIdList cur = this; cur != null; cur = cur.Parent) chain.Insert(0, cur);
      return chain;
    }

    /// <summary>The folders directly beneath this one, sorted by name.</summary>
    public List<ItemIdList> GetSubFolders(bool p_ShowHidden)
    {
      var result = new List<ItemIdList>();
      switch(m_SpecialFolder)
      {
        case ShellFolder.Desktop:
          result.Add(new ItemIdList(HomeFolder));
          result.Add(new ItemIdList(ShellFolder.Drives));
          return result;
        case ShellFolder.Drives:
          foreach(string drive in LogicalDrives()) result.Add(new ItemIdList(drive));
          return result;
        case ShellFolder.BitBucket:
          return result;
      }
      var dirs = new DirectoryInfo(m_Path).GetDirectories();
      Array.Sort(dirs, (a, b) => string.Compare(a.Name, b.Name, StringComparison.CurrentCultureIgnoreCase));
      foreach(DirectoryInfo dir in dirs)
        if(p_ShowHidden || (dir.Attributes & FileAttributes.Hidden) == 0) result.Add(new ItemIdList(dir.FullName));
      return result;
    }

    private static string[] LogicalDrives()
    {
      string[] drives = Directory.GetLogicalDrives();
      for(int i = 0; i < drives.Length; i++) drives[i] = new ItemIdList(drives[i]).Path;
      return drives;
    }

    public bool Equals(ItemIdList p_Other)
    {
      return p_Other != null && p_Other.m_SpecialFolder == m_SpecialFolder && p_Other.m_Path == m_Path;
    }

    public override bool Equals(object p_Other) { return Equals(p_Other as ItemIdList); }

    public override int GetHashCode() { return m_Path.GetHashCode() ^ (int) m_SpecialFolder; }

    /// <summary>The address of the folder: its path, or the name of a virtual folder.</summary>
    public override string ToString() { return IsFileSystem ? m_Path : DisplayName; }
  }
}
