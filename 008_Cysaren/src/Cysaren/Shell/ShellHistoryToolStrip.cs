/*
 * Puts Back and Forward buttons on a tool strip whose enabled states come only from the attached
 * ShellControlConnector's history. Clicks call the connector's GoBack and GoForward, which
 * announce the folder to every connected control with no source. This strip's FolderChanged
 * therefore runs, and UpdateButtons re-reads CanGoBack and CanGoForward; navigations by other
 * controls reach the strip the same way.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;

namespace Cysaren.Shell
{
  /// <summary>Back and Forward buttons over the history of the connected shell controls.</summary>
  public class ShellHistoryToolStrip : ToolStrip, IShellControl
  {
    /// <summary>
    /// Disabled until a connector with history is attached.
    /// </summary>
    private readonly ToolStripButton m_BackButton = new ToolStripButton("Back") {Enabled = false};
    private readonly ToolStripButton m_ForwardButton = new ToolStripButton("Forward") {Enabled = false};
    private ShellControlConnector m_Connector;
    private bool m_Initializing;
    private EventHandler m_Initialized;

    public ShellHistoryToolStrip()
    {
      // Does nothing without a connector; the connector itself ignores the call when it is
      // disabled or at the end of its history.
      m_BackButton.Click += (sender, e) => { if(m_Connector != null) m_Connector.GoBack(); };
      m_ForwardButton.Click += (sender, e) => { if(m_Connector != null) m_Connector.GoForward(); };
      Items.Add(m_BackButton);
      Items.Add(m_ForwardButton);
    }

    [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
    public ToolStripButton HistoryBackButton { get { return m_BackButton; } }

    [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
    public ToolStripButton HistoryForwardButton { get { return m_ForwardButton; } }

    public ShellControlConnector ShellControlConnector
    {
      get { return m_Connector; }
      set
      {
        // Reconnect takes the strip off the old connector's list before adding it to the new one.
        m_Connector = ShellControlConnector.Reconnect(this, m_Connector, value);
        // A connector that already has history enables the buttons at once.
        UpdateButtons();
      }
    }

    /// <summary>Enables the buttons as the connector's history allows.</summary>
    private void UpdateButtons()
    {
      m_BackButton.Enabled = m_Connector != null && m_Connector.CanGoBack;
      m_ForwardButton.Enabled = m_Connector != null && m_Connector.CanGoForward;
    }

    #region IShellControl Members
    public void FullRefresh() { UpdateButtons(); }

    public void SmartRefresh() { UpdateButtons(); }

    public void FolderChanged(ItemIdList p_ItemIdList) { UpdateButtons(); }

    public void SelectedFileChange(ItemIdList p_ItemIdList) { }

    public bool GoUp()
    {
      ItemIdList current = m_Connector == null ? null : m_Connector.CurrentFolder;
      if(current == null || current.Parent == null) return false;
      // The connector skips the source control when it announces, so this strip hears nothing of
      // its own navigation and refreshes its buttons itself.
      m_Connector.Navigate(this, current.Parent);
      UpdateButtons();
      return true;
    }

    void ISupportInitialize.BeginInit() { m_Initializing = true; }

    void ISupportInitialize.EndInit()
    {
      m_Initializing = false;
      UpdateButtons();
      if(m_Initialized != null) m_Initialized(this, EventArgs.Empty);
    }

    [Browsable(false)]
    public bool IsInitialized { get { return !m_Initializing; } }

    public event EventHandler Initialized { add { m_Initialized += value; } remove { m_Initialized -= value; } }
    #endregion
  }
}
