using System;
using System.ComponentModel;
using System.ComponentModel.Design.Serialization;
using System.Drawing;
using System.Drawing.Design;
using System.Windows.Forms;

namespace Cysaren.Shell
{
  /// <summary>This class provides most of the default background context menu functionality from the windows explorer.</summary>
  [ToolboxBitmap(typeof (Resfinder), "Cysaren.Shell.Resources.CysarenBackgroundContextMenu16.gif"),
   Description("This class provides most of the default background context menu functionality from the windows explorer.")]
  public class BackgroundContextMenu : ContextMenuStrip
  {
    #region Members
    /// <summary>An interface to communicate with the ShellListView.</summary>
    private ShellListView m_ShellListView;
    private ToolStripMenuItem m_View;
    private ToolStripMenuItem m_ArrangeIcons;
    private ToolStripMenuItem m_ActualizeListView;
    private ToolStripMenuItem m_NewFileFolder;
    private ToolStripMenuItem m_Properties;
    private ToolStripMenuItem m_Insert;
    private ToolStripMenuItem m_InsertAsLink;
    private ToolStripMenuItem m_NewFolder;
    protected const string c_ViewThumbnail = "thumb";
    protected const string c_ViewSmall = "small";
    protected const string c_ViewBig = "big";
    protected const string c_ViewList = "list";
    protected const string c_ViewDetails = "details";
    #endregion

    #region Construction
    public BackgroundContextMenu()
    {
      SetupMenuItems();
      RenderMode = ToolStripRenderMode.System;
      Opening += FOpening;
    }

    #region Event-Handling

    private void FOpening(object sender, CancelEventArgs e)
    {
      if(ListView == null) return;
      NewFileFolder.Enabled = ListView.SpecialFolder != ShellFolder.BitBucket && ListView.SpecialFolder != ShellFolder.Drives;
    }

    #endregion

    #endregion

    #region Properties
    /// <summary>An interface to communicate with the ShellListView.</summary>
    public ShellListView ListView { get { return m_ShellListView; } set { m_ShellListView = value; } }
    #endregion

    #region Virtual Methods
    /// <summary>Finishes the design of the context menu, this method can be overridden by descendants.</summary>
    protected virtual void SetupMenuItems()
    {
      Items.Clear();
      Items.Add(View);
      Items.Add(new ToolStripSeparator());
      Items.Add(ArrangeIcons);
      Items.Add(Actualize);
      Items.Add(Insert);
      Items.Add(new ToolStripSeparator());
      Items.Add(NewFileFolder);
      Items.Add(new ToolStripSeparator());
      Items.Add(Properties);
    }
    #endregion


    protected override void OnOpening(CancelEventArgs e)
    {
      Insert.Enabled = Clipboard.ContainsFileDropList();
      InsertAsLink.Enabled = Insert.Enabled;
      foreach (ToolStripMenuItem cur in View.DropDownItems)
        if(cur.Tag!=null && ListView != null)
          switch (cur.Tag as String)
          {
            case c_ViewThumbnail:
              cur.Checked = ListView.Thumbnails;
              break;
            case c_ViewSmall:
              cur.Checked = ListView.View == System.Windows.Forms.View.SmallIcon;
              break;
            case c_ViewBig:
              cur.Checked = ListView.View == (ShellBrowser.IsXpOrLater ? System.Windows.Forms.View.Tile : System.Windows.Forms.View.LargeIcon);
              break;
            case c_ViewList:
              cur.Checked = ListView.View == System.Windows.Forms.View.List;
              break;
            case c_ViewDetails:
              cur.Checked = ListView.View == System.Windows.Forms.View.Details;
              break;
          }
      base.OnOpening(e);
    }

    #region IntelliSense-Support

    private const string cFnArrangeIconsString = "Arrange Icons by";
    private string m_sArrangeIcons = cFnArrangeIconsString;
    /// <summary>The localizable string of the sort entry in the menu.</summary>
    [Localizable(true), DefaultValue(cFnArrangeIconsString), Category("Appearance"),
     Description("The localizable string of the sort entry in the menu.")]
    public virtual string ArrangeIconsString { get { return m_sArrangeIcons; } set { m_sArrangeIcons = value; } }

    #endregion

    #region OnDemand-Properties

    /// <summary>The entry for sorting the items.</summary>
    public ToolStripMenuItem ArrangeIcons
    {
      get
      {
        if(m_ArrangeIcons == null)
        {
          m_ArrangeIcons = new ToolStripMenuItem {Text = ArrangeIconsString};
          m_ArrangeIcons.DropDownOpening += m_ArrangeIcons_DropDownOpening;
          m_ArrangeIcons.DropDownItems.Add(string.Empty);
        }
        return m_ArrangeIcons;
      }
    }

    private void m_ArrangeIcons_DropDownOpening(object sender, EventArgs e)
    {
      ShellListView listView = ListView;
      if(listView == null) return;
      m_ArrangeIcons.DropDownItems.Clear();
      int numColumns = listView.Columns.Count;
      for(int i = 0; i < numColumns; i++)
      {
        var item = new ToolStripMenuItem(listView.Columns[i].Text);
        item.Checked = listView.SortColumn == i;
        item.Tag = i;
        item.Click += m_SortNow_Clicked;
        m_ArrangeIcons.DropDownItems.Add(item);
      }
    }

    /// <returns>The entry for the different views of the list in the listview.</returns>
    public ToolStripMenuItem View
    {
      get
      {
        if(m_View == null)
        {
          m_View = new ToolStripMenuItem {Text = FileOperations.NativeMethods.GetDefaultMenuItem(ShellBrowser.IsXpOrLater ? ResourceText.ResultCode.View : ResourceText.ResultCode.ViewBeforeXp)};
          ToolStripMenuItem tsiEntry;
          tsiEntry = new ToolStripMenuItem(FileOperations.NativeMethods.GetDefaultMenuItem(ShellBrowser.IsXpOrLater ? ResourceText.ResultCode.Thumbnails : ResourceText.ResultCode.ThumbnailsBeforeXp)) {Tag = c_ViewThumbnail};
          if (string.IsNullOrEmpty(tsiEntry.Text)) tsiEntry.Text = FileOperations.NativeMethods.GetDefaultMenuItem(ResourceText.ResultCode.ThumbnailsFallback);
          tsiEntry.Click += FNewView_Click;
          m_View.DropDownItems.Add(tsiEntry);
          tsiEntry = new ToolStripMenuItem(FileOperations.NativeMethods.GetDefaultMenuItem(ResourceText.ResultCode.Icons)) {Tag = c_ViewSmall};
          tsiEntry.Click += FNewView_Click;
          m_View.DropDownItems.Add(tsiEntry);
          tsiEntry = new ToolStripMenuItem(FileOperations.NativeMethods.GetDefaultMenuItem(ResourceText.ResultCode.Tiles)) {Tag = c_ViewBig};
          tsiEntry.Click += FNewView_Click;
          m_View.DropDownItems.Add(tsiEntry);
          tsiEntry = new ToolStripMenuItem(FileOperations.NativeMethods.GetDefaultMenuItem(ResourceText.ResultCode.List)) {Tag = c_ViewList};
          tsiEntry.Click += FNewView_Click;
          m_View.DropDownItems.Add(tsiEntry);
          tsiEntry = new ToolStripMenuItem(FileOperations.NativeMethods.GetDefaultMenuItem(ResourceText.ResultCode.Details)) {Tag = c_ViewDetails};
          tsiEntry.Click += FNewView_Click;
          m_View.DropDownItems.Add(tsiEntry);
        }
        return m_View;
      }
    }

    private void m_SortNow_Clicked(object sender, EventArgs e)
    {
      if (ListView == null) return;
      var menuItem = sender as ToolStripMenuItem;
      if (menuItem == null) return;
      ListView.SortColumn = (int)menuItem.Tag;
      ListView.Sort();
    }

    /// <summary>Update the view of the list.</summary>
    private void FNewView_Click(object sender, EventArgs e)
    {
      if (ListView == null) return;
      var tsSourceEntry = sender as ToolStripMenuItem;
      if (tsSourceEntry == null) return;
      switch (tsSourceEntry.Tag as string)
      {
        case c_ViewThumbnail:
          ListView.Thumbnails = true;
          break;
        case c_ViewSmall:
          ListView.View = System.Windows.Forms.View.SmallIcon;
          break;
        case c_ViewBig:
          ListView.View = ShellBrowser.IsXpOrLater ? System.Windows.Forms.View.Tile : System.Windows.Forms.View.LargeIcon;
          break;
        case c_ViewList:
          ListView.View = System.Windows.Forms.View.List;
          break;
        case c_ViewDetails:
          ListView.View = System.Windows.Forms.View.Details;
          break;
      }
    }

    /// <summary>Instructs the listview to Actualize it self.</summary>
    public ToolStripMenuItem Actualize
    {
      get
      {
        if(m_ActualizeListView == null)
        {
          m_ActualizeListView = new ToolStripMenuItem(FileOperations.NativeMethods.GetDefaultMenuItem(ShellBrowser.IsXpOrLater ? ResourceText.ResultCode.Refresh : ResourceText.ResultCode.RefreshBeforeXp));
          m_ActualizeListView.Click += m_ActualizeListView_Click;
        }
        return m_ActualizeListView;
      }
    }

    /// <summary>Pastes the clipboard content into the current folder.</summary>
    public ToolStripItem Insert
    {
      get
      {
        if(m_Insert == null)
        {
          m_Insert = new ToolStripMenuItem(FileOperations.NativeMethods.GetDefaultMenuItem(ResourceText.ResultCode.Paste));
          m_Insert.Click += FOnPaste;
        }
        return m_Insert;
      }
    }

    /// <summary>The entry for pasting the clipboard content as link.</summary>
    public ToolStripItem InsertAsLink
    {
      get
      {
        if(m_InsertAsLink == null)
          m_InsertAsLink = new ToolStripMenuItem(FileOperations.NativeMethods.GetDefaultMenuItem(ResourceText.ResultCode.Paste) + " " + FileOperations.NativeMethods.GetDefaultMenuItem(ResourceText.ResultCode.Shortcut));

        return m_InsertAsLink;
      }
    }

    /// <summary>Creates a new folder.</summary>
    protected virtual ToolStripItem NewFolder
    {
      get
      {
        if(m_NewFolder == null)
        {
          m_NewFolder = new ToolStripMenuItem(FileOperations.NativeMethods.GetDefaultMenuItem(ResourceText.ResultCode.Folder));
          m_NewFolder.Click += m_NewFolder_Click;
        }
        return m_NewFolder;
      }
    }

    /// <summary>Creates a new File or Folder.</summary>
    protected virtual ToolStripItem NewFileFolder
    {
      get
      {
        if(m_NewFileFolder == null)
        {
          m_NewFileFolder = new ToolStripMenuItem(FileOperations.NativeMethods.GetDefaultMenuItem(ResourceText.ResultCode.New));
          m_NewFileFolder.DropDownItems.Add(NewFolder);
          m_NewFileFolder.DropDownOpening += m_NewFileFolder_DropDownOpening;
        }
        return m_NewFileFolder;
      }
    }

    private void m_NewFileFolder_DropDownOpening(object sender, EventArgs e)
    {
      if(ListView == null) return;
      if(NewFolder.Image == null) NewFolder.Image = ListView.smallImageHelper.GetIconAsBitmap(
         SystemImageListHelper.GetFolderIconNumber(false, SystemImageListSize.SmallIcons), new Size(16, 16), Color.Transparent);
    }

    /// <summary>Properties of the current folder.</summary>
    protected ToolStripItem Properties
    {
      get
      {
        if(m_Properties == null)
        {
          m_Properties = new ToolStripMenuItem(FileOperations.NativeMethods.GetDefaultMenuItem(ResourceText.ResultCode.Properties));
          m_Properties.Click += m_Properties_Click;
        }
        return m_Properties;
      }
    }
    #endregion

    #region OnDemand-Event Handlers

    /// <summary>Creates a new folder.</summary>
    private void m_NewFolder_Click(object sender, EventArgs e)
    {
      if(ListView == null) return;
      ListView.CreateDir(string.Empty, true);
    }

    /// <summary>Refreshes the Listview.</summary>
    private void m_ActualizeListView_Click(object sender, EventArgs e)
    {
      if(ListView == null) return;
      ListView.FullRefresh();
    }

    /// <summary>Execute the paste command.</summary>
    private void FOnPaste(object sender, EventArgs e)
    {
      if(ListView == null) return;
      ListView.InvokeCommandOnFolder(@"paste");
    }

    /// <summary>Shows the properties for the current folder.</summary>
    private void m_Properties_Click(object sender, EventArgs e)
    {
      if(ListView == null) return;
      ListView.InvokeCommandOnFolder(@"properties");
    }
    #endregion
  }
}
