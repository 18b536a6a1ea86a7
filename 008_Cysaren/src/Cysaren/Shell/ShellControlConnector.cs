using System.Collections.Generic;
using System.ComponentModel;

namespace Cysaren.Shell
{
  /// <summary>Keeps the shell controls that name it on the same folder and holds their history.</summary>
  public class ShellControlConnector : Component
  {
    private readonly List<IShellControl> m_Controls = new List<IShellControl>();
    private readonly List<ItemIdList> m_History = new List<ItemIdList>();
    private int m_Position = -1;
    private bool m_Enabled = true;

    /// <summary>While false, a navigation in one control reaches neither the others nor the history.</summary>
    [DefaultValue(true)]
    public bool Enabled { get { return m_Enabled; } set { m_Enabled = value; } }

    /// <summary>The folder the connected controls show; null before the first navigation.</summary>
    public ItemIdList CurrentFolder { get { return m_Position < 0 ? null : m_History[m_Position]; } }

    public bool CanGoBack { get { return m_Position > 0; } }

    public bool CanGoForward { get { return m_Position < m_History.Count - 1; } }

    /// <summary>Moves a control from its old connector to the new one (either may be null); returns the new one.</summary>
    internal static ShellControlConnector Reconnect(IShellControl p_Control, ShellControlConnector p_Old, ShellControlConnector p_New)
    {
      if(p_Old != null) p_Old.m_Controls.Remove(p_Control);
      if(p_New != null && !p_New.m_Controls.Contains(p_Control)) p_New.m_Controls.Add(p_Control);
      return p_New;
    }

    /// <summary>A control has navigated to a folder: record it and show it in the other controls.</summary>
    internal void Navigate(IShellControl p_Source, ItemIdList p_Folder)
    {
      if(!m_Enabled || p_Folder.Equals(CurrentFolder)) return;
      m_History.RemoveRange(m_Position + 1, m_History.Count - m_Position - 1);
      m_History.Add(p_Folder);
      m_Position++;
      Announce(p_Source, p_Folder);
    }

    /// <summary>Goes back one folder in the history.</summary>
    public void GoBack()
    {
      if(!m_Enabled || !CanGoBack) return;
      m_Position--;
      Announce(null, m_History[m_Position]);
    }

    /// <summary>Goes forward one folder in the history.</summary>
    public void GoForward()
    {
      if(!m_Enabled || !CanGoForward) return;
      m_Position++;
      Announce(null, m_History[m_Position]);
    }

    private void Announce(IShellControl p_Source, ItemIdList p_Folder)
    {
      foreach(IShellControl control in m_Controls.ToArray())
        if(control != p_Source) control.FolderChanged(p_Folder);
    }
  }
}
