using System;
using System.ComponentModel;

namespace Cysaren.Shell
{
  /// <summary>A base-class for collecting and calculating the size of selected paths.</summary>
  public abstract class BaseSelectionList : PathCollection
  {
    #region Members
    private long m_Size;
    /// <summary>Keeps track of the number of files selected (maybe slow).</summary>
    private int m_FileCount;
    /// <summary>Keeps track of the number of folders selected (maybe slow).</summary>
    private int m_FolderCount;
    /// <summary>This variable describes whether the size of selected files will be calculated.</summary>
    private bool m_CalculateSelectedFiles = true;
    #endregion

    /// <summary>Initializes a new instance of the BaseSelectionList class.</summary>
    protected BaseSelectionList() { CheckIfExists = true; }

    /// <summary>Adds a path to the selection and updates internal storage.</summary>
    /// <param name="p_Path">The path to add.</param>
    public abstract void AddPathToSelection(string p_Path);

    /// <summary>Removes a path from the selection and updates internal storage.</summary>
    /// <param name="p_Path">The path to remove.</param>
    public abstract void RemovePathFromSelection(string p_Path);
    #region Protected methods

    [Description("Aborts the calculation of the selected files size.")]
    protected void AbortSizeCalculation()
    {
      m_Size = 0;
      m_FileCount = 0;
      m_FolderCount = 0;
    }

    /// <summary>Calculates the size of a path and adds the value to the internal storage.</summary>
    /// <param name="p_Path">The path to calculate.</param>
    /// <param name="p_Subtract">If this Path wasn't beeing subtracted from the list of selected items.</param>
    protected abstract void CalculateAndUpdateSize(string p_Path, bool p_Subtract);

    /// <summary>Provides indexer for the collection and drops in the compiler's optimation.</summary>
    /// <param name="Index">The index of the item.</param>
    /// <returns>The item at the specified index.</returns>
    protected string GetListItem(int Index) { return BaseGet(Index).ToString(); }

    /// <summary>Checks if a path is selected.</summary>
    /// <param name="Path">The path to check for selection.</param>
    /// <param name="bIsSubItemOf">Indicates whether the given path is a subpath of a selected path.</param>
    /// <returns>Indication if the given path is selected.</returns>
    protected abstract CheckState PathSelected(string Path, out bool bIsSubItemOf);

    /// <summary>Completes the given string with a pre and trailing backslash.</summary>
    /// <param name="p_Path">The path to complete.</param>
    /// <returns>The full path.</returns>
    protected abstract string CompletePathSelected(string p_Path);

    #endregion
    public override void Clear()
    {
      FileCount = 0;
      FolderCount = 0;
      Size = 0;
      base.Clear();
    }

    #region Properties
    /// <summary>Get the total size of the selected items.</summary>
    [Description("Get the total size of the selected items.")]
    public long Size
    {
      get
      {
        if(m_Size == 0 && !CalculateSelectedFiles)
          throw new InvalidOperationException("The property CalculateSelectedFiles must be true to get valid results from this property.");
        return m_Size;
      }
      protected set {m_Size = value;}
    }

    /// <summary>Get the total number of selected files.</summary>
    [Description("Get the total number of selected files.")]
    public int FileCount
    {
      get
      {
        if(m_Size == 0 && !CalculateSelectedFiles)
          throw new InvalidOperationException("The property CalculateSelectedFiles must be true to get valid results from this property.");
        return m_FileCount;
      }
      protected set {m_FileCount = value;}
    }

    /// <summary>Get the total number of selected folders.</summary>
    [Description("Get the total number of selected folders.")]
    public int FolderCount
    {
      get
      {
        if(m_Size == 0 && !CalculateSelectedFiles)
          throw new InvalidOperationException("The property CalculateSelectedFiles must be true to get valid results from this property.");
        return m_FolderCount;
      }
      set {m_FolderCount = value;}
    }

    /// <summary>Controls whether the size and count of the selected files is calculated.</summary>
    [Description("Controls whether the size and count of the selected files is calculated.")]
    public bool CalculateSelectedFiles
    {
      get {return m_CalculateSelectedFiles;}
      set
      {
        if(value == m_CalculateSelectedFiles) return;
        m_CalculateSelectedFiles = value;
        Size = 0;
        FileCount = 0;
        FolderCount = 0;
        if(!m_CalculateSelectedFiles) return;
        foreach(string dir in this)
          CalculateAndUpdateSize(dir, false);
      }
    }
    #endregion
  }
}
