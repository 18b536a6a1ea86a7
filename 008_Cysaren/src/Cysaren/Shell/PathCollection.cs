using System;
using System.Collections.Specialized;
using System.IO;

namespace Cysaren.Shell
{
  /// <summary>A collection of file system paths; enumerating it yields the paths.</summary>
  public class PathCollection : NameObjectCollectionBase
  {
    private bool m_CheckIfExists;

    /// <summary>When set, Add only takes paths of files or folders that exist.</summary>
    public bool CheckIfExists { get { return m_CheckIfExists; } set { m_CheckIfExists = value; } }

    /// <summary>Adds a path once; a missing path throws when CheckIfExists is set.</summary>
    public void Add(string p_Path)
    {
      if(m_CheckIfExists && !File.Exists(p_Path) && !Directory.Exists(p_Path))
        throw new FileNotFoundException("The path does not exist.", p_Path);
      if(BaseGet(p_Path) == null) BaseAdd(p_Path, p_Path);
    }

    /// <summary>Removes all paths.</summary>
    public virtual void Clear() { BaseClear(); }
  }
}
