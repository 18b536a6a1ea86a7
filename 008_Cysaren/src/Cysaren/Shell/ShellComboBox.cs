using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.IO;
using System.Windows.Forms;

namespace Cysaren.Shell
{
  /// <summary>The address box: lists the chain of folders down to the current one; a typed path and Enter opens it.</summary>
  public class ShellComboBox : CustomEditComboBox, IShellControl
  {
    private ItemIdList m_Current = new ItemIdList(ShellFolder.Desktop);
    private ShellControlConnector m_Connector;
    private bool m_NoFillOnStartup;
    private bool m_ShowDesktopContent;
    private bool m_ShowRecycleBin;
    private bool m_Updating;

    public ShellComboBox()
    {
      DropDownStyle = ComboBoxStyle.DropDownList;
      DrawMode = DrawMode.OwnerDrawFixed;
      Initialized += (sender, e) => { if(!m_NoFillOnStartup) ShowFolder(m_Current); };
    }

    /// <summary>When set, the box stays empty until the first navigation.</summary>
    [DefaultValue(false)]
    public bool NoFillOnStartup { get { return m_NoFillOnStartup; } set { m_NoFillOnStartup = value; } }

    /// <summary>Lists the folders on the Desktop besides the current chain.</summary>
    [DefaultValue(false)]
    public bool ShowDesktopContent { get { return m_ShowDesktopContent; } set { m_ShowDesktopContent = value; } }

    /// <summary>There is no recycle bin here: the setting is kept, nothing is shown for it.</summary>
    [DefaultValue(false)]
    public bool ShowRecycleBin { get { return m_ShowRecycleBin; } set { m_ShowRecycleBin = value; } }

    /// <summary>The folder shown; setting it shows that folder.</summary>
    [Browsable(false)]
    public ItemIdList CurrentFolderIdList { get { return m_Current; } set { ShowFolder(value); } }

    public ShellControlConnector ShellControlConnector
    {
      get { return m_Connector; }
      set
      {
        m_Connector = ShellControlConnector.Reconnect(this, m_Connector, value);
      }
    }

    private void ShowFolder(ItemIdList p_Folder)
    {
      m_Updating = true;
      try
      {
        m_Current = p_Folder;
        BeginUpdate();
        Items.Clear();
        foreach(ItemIdList folder in p_Folder.GetChain()) Items.Add(folder);
        if(m_ShowDesktopContent)
          foreach(ItemIdList folder in new ItemIdList(ShellFolder.Desktop).GetSubFolders(false))
            if(!Items.Contains(folder)) Items.Add(folder);
        EndUpdate();
        SelectedItem = p_Folder;
        OverlayTextBox.Text = p_Folder.ToString();
      }
      finally
      {
        m_Updating = false;
      }
    }

    private void Navigate(ItemIdList p_Folder)
    {
      ShowFolder(p_Folder);
      if(m_Connector != null) m_Connector.Navigate(this, p_Folder);
    }

    /// <summary>Draws the folders indented by their depth; the edit part is left to the overlay text box.</summary>
    protected override void OnDrawItem(DrawItemEventArgs e)
    {
      if(e.Index < 0 || (e.State & DrawItemState.ComboBoxEdit) != 0)
      {
        e.Graphics.FillRectangle(SystemBrushes.Window, e.Bounds);
        return;
      }
      e.DrawBackground();
      var folder = (ItemIdList) Items[e.Index];
      var bounds = new Rectangle(e.Bounds.X + 10 * (folder.GetChain().Count - 1), e.Bounds.Y, e.Bounds.Width, e.Bounds.Height);
      TextRenderer.DrawText(e.Graphics, folder.DisplayName, e.Font, bounds, e.ForeColor, TextFormatFlags.Left | TextFormatFlags.VerticalCenter);
    }

    protected override void OnSelectedIndexChanged(EventArgs e)
    {
      var picked = SelectedItem as ItemIdList;
      if(!m_Updating && picked != null && !picked.Equals(m_Current)) Navigate(picked);
      base.OnSelectedIndexChanged(e);
    }

    /// <summary>Opens a typed path: a folder is navigated to, anything else is opened the way the shell does.</summary>
    internal override void ActivateSelectedItem(string path)
    {
      string target = path.Trim();
      if(Directory.Exists(target))
      {
        Navigate(new ItemIdList(target));
        return;
      }
      try
      {
        Process.Start(new ProcessStartInfo(target) {UseShellExecute = true});
      }
      catch(Exception ex) when (ex is Win32Exception || ex is FileNotFoundException || ex is InvalidOperationException)
      {
        MessageBox.Show(string.Format("Cannot find '{0}'. Check the spelling and try again.", target), string.Empty, MessageBoxButtons.OK, MessageBoxIcon.Error);
      }
    }

    #region IShellControl Members
    public void FullRefresh() { ShowFolder(m_Current); }

    public void SmartRefresh() { ShowFolder(m_Current); }

    public void FolderChanged(ItemIdList p_ItemIdList) { ShowFolder(p_ItemIdList); }

    public void SelectedFileChange(ItemIdList p_ItemIdList) { }

    public bool GoUp()
    {
      ItemIdList parent = m_Current.Parent;
      if(parent == null) return false;
      Navigate(parent);
      return true;
    }
    #endregion
  }
}
