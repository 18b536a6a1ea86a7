/*
 * Shows the folder tree under a root, either a special folder or a file system path, and keeps one
 * current folder, m_Current, in step with a connected shell control. Nodes fill lazily. Each new
 * node gets an empty placeholder child, which is swapped for the real subfolders when the node is
 * first expanded or walked through by ShowFolder. Selections made by code run with m_Updating set,
 * so they are not reported as user navigation. User selections and renames go to the connector.
 * With AutomaticRefresh, a watcher on the current folder restarts a timer on subfolder changes,
 * and the timer's tick refills the selected node.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Windows.Forms;

namespace Cysaren.Shell
{
  /// <summary>The folder tree of the shell namespace, like the left pane of the windows explorer.</summary>
  public class ShellTreeView : TreeView, IShellControl
  {
    #region Members
    private ShellFolder m_RootedAt = ShellFolder.Desktop;
    private string m_RootedAtFileSystemFolder;
    /// <summary>
    /// The folder shown as selected. ShowFolder, user selection and renames change it, and Watch
    /// and the connector follow it.
    /// </summary>
    private ItemIdList m_Current = new ItemIdList(ShellFolder.Desktop);
    private ShellControlConnector m_Connector;
    private bool m_NoFillOnStartup;
    private bool m_ShowHidden;
    private bool m_ShowRecycleBin;
    private Color m_ShowColorCompressed = Color.Empty;
    private Color m_ShowColorEncrypted = Color.Empty;
    private bool m_AutomaticRefresh;
    private int m_ChangeDelay = 500;
    /// <summary>
    /// True between BeginInit and EndInit. Setters then only store values, and EndInit does the
    /// first fill.
    /// </summary>
    private bool m_Initializing;
    /// <summary>
    /// Set while code selects or refills nodes itself, so OnAfterSelect does not report those
    /// selections to the connector.
    /// </summary>
    private bool m_Updating;
    private FileSystemWatcher m_Watcher;
    /// <summary>
    /// A single timer collects a burst of watcher events into one refresh.
    /// </summary>
    private readonly Timer m_RefreshTimer = new Timer();
    private EventHandler m_Initialized;
    #endregion

    public ShellTreeView()
    {
      // Keeps the selected folder highlighted when focus moves to a connected control.
      HideSelection = false;
      m_RefreshTimer.Tick += RefreshTimer_Tick;
    }

    #region Properties
    /// <summary>The special folder at the root of the tree, unless RootedAtFileSystemFolder is set.</summary>
    [DefaultValue(ShellFolder.Desktop)]
    public ShellFolder RootedAt { get { return m_RootedAt; } set { m_RootedAt = value; Refill(); } }

    /// <summary>A file system folder at the root of the tree; null or empty roots it at RootedAt.</summary>
    [DefaultValue(null)]
    public string RootedAtFileSystemFolder { get { return m_RootedAtFileSystemFolder; } set { m_RootedAtFileSystemFolder = value; Refill(); } }

    /// <summary>The special folder selected; setting it navigates there.</summary>
    [DefaultValue(ShellFolder.Desktop)]
    public ShellFolder SpecialFolder
    {
      get { return m_Current.SpecialFolder; }
      set
      {
        // FileSystem names no single folder, so setting it is ignored.
        if(value == ShellFolder.FileSystem) return;
        // During initialization the folder is only recorded, and EndInit navigates to it.
        if(m_Initializing) m_Current = new ItemIdList(value);
        else Navigate(new ItemIdList(value));
      }
    }

    /// <summary>When set, the tree stays empty until the first navigation.</summary>
    [DefaultValue(false)]
    public bool NoFillOnStartup { get { return m_NoFillOnStartup; } set { m_NoFillOnStartup = value; } }

    /// <summary>Shows hidden folders too.</summary>
    [DefaultValue(false)]
    public bool ShowHidden { get { return m_ShowHidden; } set { m_ShowHidden = value; Refill(); } }

    /// <summary>There is no recycle bin here: the setting is kept, nothing is shown for it.</summary>
    [DefaultValue(false)]
    public bool ShowRecycleBin { get { return m_ShowRecycleBin; } set { m_ShowRecycleBin = value; } }

    /// <summary>The text color of compressed folders; Color.Empty keeps the default.</summary>
    public Color ShowColorCompressed { get { return m_ShowColorCompressed; } set { m_ShowColorCompressed = value; } }

    /// <summary>The text color of encrypted folders; Color.Empty keeps the default.</summary>
    public Color ShowColorEncrypted { get { return m_ShowColorEncrypted; } set { m_ShowColorEncrypted = value; } }

    /// <summary>Refreshes the selected folder's node when its subfolders change, ChangeDelay ms after the change.</summary>
    [DefaultValue(false)]
    public bool AutomaticRefresh { get { return m_AutomaticRefresh; } set { m_AutomaticRefresh = value; Watch(); } }

    /// <summary>The delay in ms between a change on disk and the refresh it causes.</summary>
    [DefaultValue(500)]
    public int ChangeDelay { get { return m_ChangeDelay; } set { m_ChangeDelay = value; } }

    public ShellControlConnector ShellControlConnector
    {
      get { return m_Connector; }
      set
      {
        m_Connector = ShellControlConnector.Reconnect(this, m_Connector, value);
      }
    }
    #endregion

    #region Filling
    private ItemIdList Root
    {
      // For example, with "C:\Data" set the root is that path; with it null or "" the root is the
      // RootedAt special folder.
      get { return string.IsNullOrEmpty(m_RootedAtFileSystemFolder) ? new ItemIdList(m_RootedAt) : new ItemIdList(m_RootedAtFileSystemFolder); }
    }

    private void Refill()
    {
      // An empty tree stays empty, so a NoFillOnStartup tree is not filled by a property change
      // before its first navigation.
      if(m_Initializing || Nodes.Count == 0) return;
      Nodes.Clear();
      ShowFolder(m_Current);
    }

    private TreeNode NewNode(ItemIdList p_Folder)
    {
      // Real nodes carry their folder in Tag; placeholders have a null Tag, which is how they are
      // recognized.
      var node = new TreeNode(p_Folder.DisplayName) {Tag = p_Folder};
      if(p_Folder.IsFileSystem)
      {
        FileAttributes attributes = File.GetAttributes(p_Folder.Path);
        if((attributes & FileAttributes.Compressed) != 0 && !m_ShowColorCompressed.IsEmpty) node.ForeColor = m_ShowColorCompressed;
        // This runs after the compressed check, so a folder that is both compressed and encrypted
        // gets the encrypted color.
        if((attributes & FileAttributes.Encrypted) != 0 && !m_ShowColorEncrypted.IsEmpty) node.ForeColor = m_ShowColorEncrypted;
      }
      // The placeholder makes the expand glyph appear before the subfolders are read; a folder
      // with none loses it on first expand.
      node.Nodes.Add(new TreeNode());
      return node;
    }

    /// <summary>Replaces the node's children by the subfolders on disk.</summary>
    private void FillNode(TreeNode p_Node)
    {
      // Clearing first removes the placeholder, so an unreadable folder ends with no children.
      p_Node.Nodes.Clear();
      try
      {
        foreach(ItemIdList sub in ((ItemIdList) p_Node.Tag).GetSubFolders(m_ShowHidden)) p_Node.Nodes.Add(NewNode(sub));
      }
      catch(Exception ex) when (ex is IOException || ex is UnauthorizedAccessException)
      {
        // an unreadable folder shows no subfolders
      }
    }

    protected override void OnBeforeExpand(TreeViewCancelEventArgs e)
    {
      base.OnBeforeExpand(e);
      // A node with one real subfolder has a Tag there, so only an unfilled node matches.
      if(e.Node.Nodes.Count == 1 && e.Node.Nodes[0].Tag == null) FillNode(e.Node);
    }

    /// <summary>Expands the tree down to the folder and selects it, without navigating.</summary>
    private void ShowFolder(ItemIdList p_Folder)
    {
      m_Updating = true;
      try
      {
        m_Current = p_Folder;
        // Rebuilds the root node when the tree is empty, as on the first call or after FullRefresh
        // and Refill.
        if(Nodes.Count == 0) Nodes.Add(NewNode(Root));
        TreeNode node = Nodes[0];
        var chain = p_Folder.GetChain();
        int start = chain.IndexOf((ItemIdList) node.Tag);
        // A folder outside the root leaves the selection as it was and skips Watch, although
        // m_Current has already changed.
        if(start < 0) return;
        // The walk starts after the root's position in the chain and moves to its end, so the
        // chain runs from outer folders down to p_Folder.
        for(int i = start + 1; i < chain.Count; i++)
        {
          node.Expand();
          // Fills the node if it still holds only the placeholder after expanding.
          if(node.Nodes.Count == 1 && node.Nodes[0].Tag == null) FillNode(node);
          TreeNode next = null;
          foreach(TreeNode child in node.Nodes)
            if(chain[i].Equals(child.Tag)) next = child;
          // A subfolder not found, for example hidden or deleted, stops the walk; the deepest node
          // reached is selected.
          if(next == null) break;
          node = next;
        }
        // OnAfterSelect ignores this selection because m_Updating is still set.
        SelectedNode = node;
        node.Expand();
        node.EnsureVisible();
      }
      finally
      {
        m_Updating = false;
      }
      Watch();
    }

    private void Navigate(ItemIdList p_Folder)
    {
      ShowFolder(p_Folder);
      // Only Navigate tells the connector. FolderChanged calls ShowFolder directly, so a change
      // coming from the connector is not echoed back.
      if(m_Connector != null) m_Connector.Navigate(this, p_Folder);
    }

    protected override void OnAfterSelect(TreeViewEventArgs e)
    {
      base.OnAfterSelect(e);
      // Skips selections made by code and nodes without a folder.
      if(m_Updating || e.Node == null || e.Node.Tag == null) return;
      m_Current = (ItemIdList) e.Node.Tag;
      Watch();
      if(m_Connector != null) m_Connector.Navigate(this, m_Current);
    }
    #endregion

    #region Renaming
    protected override void OnBeforeLabelEdit(NodeLabelEditEventArgs e)
    {
      base.OnBeforeLabelEdit(e);
      var folder = (ItemIdList) e.Node.Tag;
      // Renaming needs a file system parent, because OnAfterLabelEdit builds the new path from the
      // parent's path.
      if(!folder.IsFileSystem || !folder.Parent.IsFileSystem) e.CancelEdit = true;
    }

    /// <summary>Renames the folder on disk; a failed rename is undone and shown.</summary>
    protected override void OnAfterLabelEdit(NodeLabelEditEventArgs e)
    {
      base.OnAfterLabelEdit(e);
      var folder = (ItemIdList) e.Node.Tag;
      // A cancelled edit, an empty label or an unchanged name moves nothing.
      if(e.CancelEdit || string.IsNullOrEmpty(e.Label) || e.Label == e.Node.Text) return;
      // For example, renaming "Old" in C:\Data to "New" gives C:\Data\New.
      var renamed = new ItemIdList(Path.Combine(folder.Parent.Path, e.Label));
      try
      {
        Directory.Move(folder.Path, renamed.Path);
      }
      catch(Exception ex) when (ex is IOException || ex is UnauthorizedAccessException || ex is ArgumentException)
      {
        // Cancelling the edit keeps the node's old text after a failed move.
        e.CancelEdit = true;
        MessageBox.Show(ex.Message, "Error Renaming Folder", MessageBoxButtons.OK, MessageBoxIcon.Error);
        return;
      }
      e.Node.Tag = renamed;
      e.Node.Collapse();
      // The children hold paths under the old name, so they are dropped and replaced by a
      // placeholder to be read again on the next expand.
      e.Node.Nodes.Clear();
      e.Node.Nodes.Add(new TreeNode());
      // When the renamed folder is the current one, the watcher and the connector must follow the
      // new path.
      if(e.Node == SelectedNode)
      {
        m_Current = renamed;
        Watch();
        if(m_Connector != null) m_Connector.Navigate(this, renamed);
      }
    }
    #endregion

    #region Automatic refresh
    private void Watch()
    {
      // Each call replaces the watcher, and disposing the old one stops its events.
      if(m_Watcher != null) m_Watcher.Dispose();
      m_Watcher = null;
      if(!m_AutomaticRefresh || !m_Current.IsFileSystem) return;
      // SynchronizingObject raises the events on the control's thread. Only direct subfolder name
      // changes are watched.
      m_Watcher = new FileSystemWatcher(m_Current.Path) {NotifyFilter = NotifyFilters.DirectoryName, SynchronizingObject = this};
      m_Watcher.Created += Watcher_Changed;
      m_Watcher.Deleted += Watcher_Changed;
      m_Watcher.Renamed += Watcher_Changed;
      m_Watcher.EnableRaisingEvents = true;
    }

    private void Watcher_Changed(object sender, FileSystemEventArgs e)
    {
      // Restarting the countdown on each event delays the refresh until the changes stop. With a
      // delay of 500 and events at 0, 200 and 400 ms, it runs at 900 ms.
      m_RefreshTimer.Stop();
      // Timer.Interval must be positive, so a ChangeDelay of 0 or less becomes 1 ms.
      m_RefreshTimer.Interval = Math.Max(1, m_ChangeDelay);
      m_RefreshTimer.Start();
    }

    private void RefreshTimer_Tick(object sender, EventArgs e)
    {
      m_RefreshTimer.Stop();
      // The refresh is dropped if the selection has moved away from the watched folder since the
      // change.
      if(SelectedNode == null || !m_Current.Equals(SelectedNode.Tag)) return;
      m_Updating = true;
      FillNode(SelectedNode);
      SelectedNode.Expand();
      m_Updating = false;
    }

    protected override void Dispose(bool disposing)
    {
      if(disposing)
      {
        if(m_Watcher != null) m_Watcher.Dispose();
        m_RefreshTimer.Dispose();
      }
      base.Dispose(disposing);
    }
    #endregion

    #region IShellControl Members
    public void FullRefresh()
    {
      // Unlike Refill, this also rebuilds a tree that is still empty.
      Nodes.Clear();
      ShowFolder(m_Current);
    }

    /// <summary>
    /// No partial refresh exists, so this rebuilds the whole tree.
    /// </summary>
    public void SmartRefresh() { FullRefresh(); }

    public void FolderChanged(ItemIdList p_ItemIdList) { ShowFolder(p_ItemIdList); }

    public void SelectedFileChange(ItemIdList p_ItemIdList) { }

    /// <summary>Goes to the folder above the selected one.</summary>
    public bool GoUp()
    {
      // A null Parent means the top of the namespace; GoUp then returns false without navigating.
      ItemIdList parent = m_Current.Parent;
      if(parent == null) return false;
      Navigate(parent);
      return true;
    }

    void ISupportInitialize.BeginInit() { m_Initializing = true; }

    void ISupportInitialize.EndInit()
    {
      m_Initializing = false;
      // Navigate also informs the connector of the starting folder.
      if(!m_NoFillOnStartup) Navigate(m_Current);
      if(m_Initialized != null) m_Initialized(this, EventArgs.Empty);
    }

    [Browsable(false)]
    public bool IsInitialized { get { return !m_Initializing; } }

    public event EventHandler Initialized { add { m_Initialized += value; } remove { m_Initialized -= value; } }
    #endregion
  }
}
