/*
 * Lists one folder's subfolders and files in a ListView and keeps it in step with a
 * ShellControlConnector. Navigate stores the folder, rebuilds the items through Fill and reports
 * the folder to the connector. FolderChanged, which the connector calls when another control
 * navigates, only stores and fills, so nothing is echoed back. Fill creates ShellListItem objects,
 * orders them with ItemComparer and assigns icons or thumbnails in UpdateImages. The open, delete,
 * paste, new-folder and rename commands work on the disk through System.IO and refill the list
 * afterward, and ISupportInitialize holds back the first fill until EndInit.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.IO;
using System.Text.RegularExpressions;
using System.Windows.Forms;

namespace Cysaren.Shell
{
  /// <summary>Shows the folders and files of one folder, like the right pane of the windows explorer.</summary>
  public class ShellListView : ListView, IShellControl
  {
    #region Members
    /// <summary>
    /// Starts on the virtual Desktop; during initialization SetFolder only replaces it, and EndInit
    /// navigates to whatever it then holds.
    /// </summary>
    private ItemIdList m_Folder = new ItemIdList(ShellFolder.Desktop);
    private ShellControlConnector m_Connector;
    private string m_Filter = string.Empty;
    /// <summary>
    /// Null for an empty filter, which Fill reads as matching every file.
    /// </summary>
    private Regex m_FilterRegex;
    private bool m_NoFillOnStartup;
    private bool m_Initializing;
    /// <summary>
    /// Color.Empty keeps the default text color; a file that is both compressed and encrypted gets
    /// the encrypted color, because NewItem applies it second.
    /// </summary>
    private Color m_ShowColorCompressed = Color.Empty;
    private Color m_ShowColorEncrypted = Color.Empty;
    private Color m_ThumbnailBorderColor = Color.LightGray;
    /// <summary>
    /// Read only when UpdateImages builds thumbnails, so a new size shows at the next fill or
    /// Thumbnails assignment.
    /// </summary>
    private Size m_ThumbnailSize = new Size(96, 96);
    private bool m_Thumbnails;
    private int m_SortColumn;
    private EventHandler m_Initialized;
    /// <summary>The small icons of files and folders.</summary>
    internal readonly SystemImageListHelper smallImageHelper = new SystemImageListHelper(SystemImageListSize.SmallIcons);
    /// <summary>
    /// Matched against the lowercased extension, so .JPG counts too.
    /// </summary>
    private static readonly string[] s_ImageExtensions = { ".bmp", ".gif", ".jpg", ".jpeg", ".png" };
    #endregion

    public ShellListView()
    {
      Columns.Add("Name", 200);
      Columns.Add("Size", 80, HorizontalAlignment.Right);
      Columns.Add("Type", 100);
      Columns.Add("Date modified", 120);
      base.View = System.Windows.Forms.View.Details;
      SmallImageList = smallImageHelper.ImageList;
      ListViewItemSorter = new ItemComparer(this);
    }

    #region Events
    /// <summary>Occurs before a command runs on the selected items; the handler may mark it processed.</summary>
    public event EventHandler<InvokeCommandEventArgs> BeforeInvokeCommandOnSelected;

    /// <summary>Occurs after the list has been filled.</summary>
    public event EventHandler Populated;
    #endregion

    #region Properties
    /// <summary>The file system folder shown; empty for a virtual folder. Setting it navigates there.</summary>
    public string Path
    {
      get { return m_Folder.Path; }
      // The ItemIdList constructor makes the path full and strips a trailing separator except at a
      // root, so the connector sees equal folders as equal.
      set { SetFolder(new ItemIdList(value)); }
    }

    /// <summary>The special folder shown, or FileSystem. Setting it navigates there.</summary>
    [DefaultValue(ShellFolder.Desktop)]
    public ShellFolder SpecialFolder
    {
      get { return m_Folder.SpecialFolder; }
      set { if(value != ShellFolder.FileSystem) SetFolder(new ItemIdList(value)); }
    }

    /// <summary>The folder shown.</summary>
    [Browsable(false)]
    public ItemIdList FolderIdList { get { return m_Folder; } }

    /// <summary>A wildcard filter such as "*.txt" for the files shown; empty shows all.</summary>
    [DefaultValue("")]
    public string Filter
    {
      get { return m_Filter; }
      set
      {
        m_Filter = value ?? string.Empty;
        m_FilterRegex = ShellBrowser.Filter2Regex(m_Filter);
        // An empty list is not refilled; otherwise the folder is reread. The filter applies to
        // files only, never to folders.
        if(Items.Count > 0) Fill();
      }
    }

    /// <summary>When set, the list stays empty until the first navigation.</summary>
    [DefaultValue(false)]
    public bool NoFillOnStartup { get { return m_NoFillOnStartup; } set { m_NoFillOnStartup = value; } }

    /// <summary>The text color of compressed items; Color.Empty keeps the default.</summary>
    public Color ShowColorCompressed { get { return m_ShowColorCompressed; } set { m_ShowColorCompressed = value; } }

    /// <summary>The text color of encrypted items; Color.Empty keeps the default.</summary>
    public Color ShowColorEncrypted { get { return m_ShowColorEncrypted; } set { m_ShowColorEncrypted = value; } }

    /// <summary>The color of the frame drawn around thumbnails.</summary>
    public Color ThumbnailBorderColor { get { return m_ThumbnailBorderColor; } set { m_ThumbnailBorderColor = value; } }

    /// <summary>The size of the thumbnails.</summary>
    public Size ThumbnailSize { get { return m_ThumbnailSize; } set { m_ThumbnailSize = value; } }

    /// <summary>Shows large icons with thumbnails of image files; choosing another View turns it off.</summary>
    [DefaultValue(false)]
    public bool Thumbnails
    {
      get { return m_Thumbnails; }
      set
      {
        m_Thumbnails = value;
        // Set on base because the View setter would switch Thumbnails back off.
        if(value) base.View = System.Windows.Forms.View.LargeIcon;
        UpdateImages();
      }
    }

    /// <summary>The view of the list; setting it turns Thumbnails off.</summary>
    [DefaultValue(System.Windows.Forms.View.Details)]
    public new View View
    {
      get { return base.View; }
      set
      {
        // Any View assignment, LargeIcon included, ends thumbnail mode and disposes its image
        // list.
        if(m_Thumbnails)
        {
          m_Thumbnails = false;
          UpdateImages();
        }
        base.View = value;
      }
    }

    /// <summary>The column the items are sorted by (0 Name, 1 Size, 2 Type, 3 Date modified); folders come first.</summary>
    [DefaultValue(0)]
    public int SortColumn { get { return m_SortColumn; } set { m_SortColumn = value; } }

    public ShellControlConnector ShellControlConnector
    {
      get { return m_Connector; }
      set
      {
        m_Connector = ShellControlConnector.Reconnect(this, m_Connector, value);
      }
    }
    #endregion

    #region Navigation
    private void SetFolder(ItemIdList p_Folder)
    {
      // During initialization only the target is stored: there is no disk read and no connector
      // call until EndInit.
      if(m_Initializing)
        m_Folder = p_Folder;
      else
        Navigate(p_Folder);
    }

    /// <summary>Shows the folder and tells the connected controls.</summary>
    private void Navigate(ItemIdList p_Folder)
    {
      m_Folder = p_Folder;
      Fill();
      // The connector records the folder in its history and passes it to every other connected
      // control; it ignores a folder equal to its current one.
      if(m_Connector != null) m_Connector.Navigate(this, p_Folder);
    }

    /// <summary>Reads the folder and fills the list.</summary>
    private void Fill()
    {
      // EndUpdate sits in finally, so a folder that cannot be read still re-enables painting,
      // leaves the list empty and raises no Populated.
      BeginUpdate();
      try
      {
        Items.Clear();
        var items = new List<ShellListItem>();
        if(m_Folder.IsFileSystem)
        {
          var dir = new DirectoryInfo(m_Folder.Path);
          foreach(DirectoryInfo sub in dir.GetDirectories())
            if((sub.Attributes & FileAttributes.Hidden) == 0) items.Add(NewItem(sub));
          foreach(FileInfo file in dir.GetFiles())
            if((file.Attributes & FileAttributes.Hidden) == 0 && (m_FilterRegex == null || m_FilterRegex.IsMatch(file.Name)))
              items.Add(NewItem(file));
        }
        else
          foreach(ItemIdList sub in m_Folder.GetSubFolders(false)) items.Add(new ShellListItem(sub));
        items.Sort(new ItemComparer(this));
        Items.AddRange(items.ToArray());
        UpdateImages();
      }
      finally
      {
        EndUpdate();
      }
      if(Populated != null) Populated(this, EventArgs.Empty);
    }

    private ShellListItem NewItem(FileSystemInfo p_Info)
    {
      var item = new ShellListItem(p_Info);
      if((p_Info.Attributes & FileAttributes.Compressed) != 0 && !m_ShowColorCompressed.IsEmpty) item.ForeColor = m_ShowColorCompressed;
      if((p_Info.Attributes & FileAttributes.Encrypted) != 0 && !m_ShowColorEncrypted.IsEmpty) item.ForeColor = m_ShowColorEncrypted;
      return item;
    }

    /// <summary>Sorts the items by SortColumn, folders first.</summary>
    public new void Sort()
    {
      // Hides ListView.Sort with new, so a call through a ListView reference runs the base method,
      // not this one.
      var items = new ShellListItem[Items.Count];
      Items.CopyTo(items, 0);
      Array.Sort(items, new ItemComparer(this));
      BeginUpdate();
      Items.Clear();
      Items.AddRange(items);
      EndUpdate();
    }
    #endregion

    #region Images
    private void UpdateImages()
    {
      // The old large image list is disposed only after the new list, or null, is assigned, so the
      // view never holds a disposed list.
      ImageList old = LargeImageList;
      ImageList thumbs = null;
      if(m_Thumbnails)
      {
        thumbs = new ImageList {ColorDepth = ColorDepth.Depth32Bit, ImageSize = m_ThumbnailSize};
        // Thumbnail index 0 is the framed file icon and 1 the framed folder icon; each readable
        // image is appended after them.
        thumbs.Images.Add(Frame(smallImageHelper.ImageList.Images[SystemImageListHelper.FileIconNumber]));
        thumbs.Images.Add(Frame(smallImageHelper.ImageList.Images[SystemImageListHelper.GetFolderIconNumber(false, SystemImageListSize.SmallIcons)]));
      }
      foreach(ShellListItem item in Items)
      {
        item.ImageIndex = item.IsFolder ? SystemImageListHelper.GetFolderIconNumber(false, SystemImageListSize.SmallIcons) : SystemImageListHelper.FileIconNumber;
        if(thumbs == null) continue;
        item.ImageIndex = item.IsFolder ? 1 : 0;
        // Folders and files with other extensions keep the framed icon at 0 or 1.
        if(item.IsFolder || Array.IndexOf(s_ImageExtensions, System.IO.Path.GetExtension(item.FullPath).ToLowerInvariant()) < 0) continue;
        try
        {
          // Disposing the loaded image right after Frame has copied it releases the file.
          using(Image image = Image.FromFile(item.FullPath)) thumbs.Images.Add(Frame(image));
          item.ImageIndex = thumbs.Images.Count - 1;
        }
        catch(Exception ex) when (ex is OutOfMemoryException || ex is ArgumentException || ex is IOException)
        {
          // not a readable image: it keeps the file icon
        }
      }
      LargeImageList = thumbs;
      if(old != null) old.Dispose();
    }

    /// <summary>Scales the image into a frame of ThumbnailSize drawn in ThumbnailBorderColor.</summary>
    private Bitmap Frame(Image p_Image)
    {
      int w = m_ThumbnailSize.Width, h = m_ThumbnailSize.Height;
      var bitmap = new Bitmap(w, h);
      // Fits the image inside a 2-pixel margin, keeping its aspect ratio and enlarging small
      // images: a 400×200 image in 96×96 gets scale min(92/400, 92/200) = 0.23, is drawn 92×46 and
      // is placed at (2, 25).
      float scale = Math.Min((w - 4f) / p_Image.Width, (h - 4f) / p_Image.Height);
      var size = new SizeF(p_Image.Width * scale, p_Image.Height * scale);
      using(Graphics g = Graphics.FromImage(bitmap))
      using(var pen = new Pen(m_ThumbnailBorderColor))
      {
        g.DrawImage(p_Image, (w - size.Width) / 2, (h - size.Height) / 2, size.Width, size.Height);
        g.DrawRectangle(pen, 0, 0, w - 1, h - 1);
      }
      return bitmap;
    }
    #endregion

    #region Commands
    /// <summary>Runs a command ("open" or "delete") on the selected items, after BeforeInvokeCommandOnSelected.</summary>
    public void InvokeCommandOnSelected(string p_Command)
    {
      if(SelectedItems.Count == 0) return;
      var args = new InvokeCommandEventArgs(p_Command);
      if(BeforeInvokeCommandOnSelected != null) BeforeInvokeCommandOnSelected(this, args);
      // A handler that sets InvocationProcessed replaces the built-in command.
      if(args.InvocationProcessed) return;
      // Open uses only the first selected item; delete takes all of them.
      var first = (ShellListItem) SelectedItems[0];
      switch(p_Command)
      {
        case "open":
          // A folder is opened in place; a file goes to the shell, and a start failure is shown
          // rather than thrown.
          if(first.IsFolder)
            Navigate(first.Folder);
          else
            RunShowingErrors(() => Process.Start(new ProcessStartInfo(first.FullPath) {UseShellExecute = true}));
          break;
        case "delete":
          // Virtual folders have an empty FullPath and are skipped, so a selection of only those
          // deletes nothing and asks nothing.
          var paths = new List<string>();
          foreach(ShellListItem item in SelectedItems)
            if(item.FullPath.Length > 0) paths.Add(item.FullPath);
          if(paths.Count == 0) return;
          string question = paths.Count == 1
            ? string.Format("Are you sure you want to delete '{0}'?", System.IO.Path.GetFileName(paths[0]))
            : string.Format("Are you sure you want to delete these {0} items?", paths.Count);
          if(MessageBox.Show(question, "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) != DialogResult.Yes) return;
          // Folders are deleted with their contents; the first failure stops the loop and is
          // shown, leaving the remaining paths on disk.
          RunShowingErrors(() =>
          {
            foreach(string path in paths)
              if(Directory.Exists(path)) Directory.Delete(path, true);
              else File.Delete(path);
          });
          // The list is refilled after a failure too, so it shows what is left.
          Fill();
          break;
      }
    }

    /// <summary>Runs a command on the folder shown: "paste" copies the clipboard's files here, "properties" shows the folder's properties.</summary>
    public void InvokeCommandOnFolder(string p_Command)
    {
      switch(p_Command)
      {
        case "paste":
          if(!m_Folder.IsFileSystem || !Clipboard.ContainsFileDropList()) return;
          var sources = Clipboard.GetFileDropList();
          RunShowingErrors(() =>
          {
            // Each source keeps its name in the shown folder; File.Copy does not overwrite, so an
            // existing name stops the paste with a message.
            foreach(string source in sources) Copy(source, System.IO.Path.Combine(m_Folder.Path, System.IO.Path.GetFileName(source)));
          });
          Fill();
          break;
        case "properties":
          string text = m_Folder.DisplayName;
          if(m_Folder.IsFileSystem)
          {
            var dir = new DirectoryInfo(m_Folder.Path);
            // A root folder has no parent, so its own path is shown as the location; the counts
            // include hidden entries.
            text += string.Format("\nLocation: {0}\nContains: {1} Files, {2} Folders\nCreated: {3}\nModified: {4}",
              dir.Parent == null ? dir.FullName : dir.Parent.FullName, dir.GetFiles().Length, dir.GetDirectories().Length, dir.CreationTime, dir.LastWriteTime);
          }
          MessageBox.Show(text, m_Folder.DisplayName + " Properties", MessageBoxButtons.OK, MessageBoxIcon.Information);
          break;
      }
    }

    private static void Copy(string p_Source, string p_Destination)
    {
      if(!Directory.Exists(p_Source))
      {
        File.Copy(p_Source, p_Destination);
        return;
      }
      // A folder is copied by creating the target and recursing into each entry under the same
      // name.
      Directory.CreateDirectory(p_Destination);
      foreach(string entry in Directory.GetFileSystemEntries(p_Source))
        Copy(entry, System.IO.Path.Combine(p_Destination, System.IO.Path.GetFileName(entry)));
    }

    private static void RunShowingErrors(Action p_Action)
    {
      try
      {
        p_Action();
      }
      catch(Exception ex) when (ex is IOException || ex is UnauthorizedAccessException || ex is Win32Exception)
      {
        MessageBox.Show(ex.Message, string.Empty, MessageBoxButtons.OK, MessageBoxIcon.Warning);
      }
    }

    /// <summary>Makes a folder in the folder shown (a default name when empty), shows it and starts its label edit when asked.</summary>
    public void CreateDir(string p_Name, bool p_Edit)
    {
      // Virtual folders cannot hold a new folder, so this throws instead of showing a message.
      if(!m_Folder.IsFileSystem) throw new UnauthorizedAccessException(string.Format("{0} is not a file system folder.", m_Folder.DisplayName));
      string name = p_Name;
      if(string.IsNullOrEmpty(name))
      {
        name = "New Folder";
        // Tries "New Folder", then "New Folder (2)", "(3)" and so on until the name is free.
        for(int i = 2; Directory.Exists(System.IO.Path.Combine(m_Folder.Path, name)); i++)
          name = string.Format("New Folder ({0})", i);
      }
      // A given name is not checked; if that folder already exists, CreateDirectory succeeds and
      // the existing folder is selected.
      DirectoryInfo info = Directory.CreateDirectory(System.IO.Path.Combine(m_Folder.Path, name));
      Fill();
      foreach(ShellListItem item in Items)
      {
        if(item.FullPath != info.FullName) continue;
        item.Selected = true;
        item.Focused = true;
        item.EnsureVisible();
        // Editing starts only when LabelEdit is on; OnAfterLabelEdit performs the rename.
        if(p_Edit && LabelEdit) item.BeginEdit();
      }
    }
    #endregion

    #region Overrides
    protected override void OnItemActivate(EventArgs e)
    {
      base.OnItemActivate(e);
      // Activation runs open, which a BeforeInvokeCommandOnSelected handler can take over.
      InvokeCommandOnSelected("open");
    }

    protected override void OnKeyDown(KeyEventArgs e)
    {
      base.OnKeyDown(e);
      if(e.KeyCode == Keys.Delete) InvokeCommandOnSelected("delete");
    }

    protected override void OnBeforeLabelEdit(LabelEditEventArgs e)
    {
      base.OnBeforeLabelEdit(e);
      // Virtual folders have no path to rename, so their edit is cancelled before it starts.
      if(((ShellListItem) Items[e.Item]).FullPath.Length == 0) e.CancelEdit = true;
    }

    /// <summary>Renames the file or folder on disk; a failed rename is undone and shown.</summary>
    protected override void OnAfterLabelEdit(LabelEditEventArgs e)
    {
      base.OnAfterLabelEdit(e);
      var item = (ShellListItem) Items[e.Item];
      // Null or unchanged labels leave the disk untouched.
      if(e.CancelEdit || string.IsNullOrEmpty(e.Label) || e.Label == item.Text) return;
      // The new name stays in the current parent: C:\Docs\a.txt relabelled b.txt moves to
      // C:\Docs\b.txt.
      string target = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(item.FullPath), e.Label);
      try
      {
        if(item.IsFolder) Directory.Move(item.FullPath, target);
        else File.Move(item.FullPath, target);
      }
      catch(Exception ex) when (ex is IOException || ex is UnauthorizedAccessException || ex is ArgumentException)
      {
        e.CancelEdit = true;
        MessageBox.Show(ex.Message, "Error Renaming File or Folder", MessageBoxButtons.OK, MessageBoxIcon.Error);
        return;
      }
      // The edit is cancelled on success too; the refill posted next shows the new name as read
      // from disk, in its sorted place.
      e.CancelEdit = true;
      BeginInvokeOrRun(Fill);
    }

    private void BeginInvokeOrRun(MethodInvoker p_Method)
    {
      // BeginInvoke runs Fill after the label-edit notification returns, instead of clearing items
      // inside it; without a handle, Fill runs at once.
      if(IsHandleCreated) BeginInvoke(p_Method);
      else p_Method();
    }
    #endregion

    #region IShellControl Members
    public void FullRefresh() { Fill(); }

    public void SmartRefresh() { Fill(); }

    public void FolderChanged(ItemIdList p_ItemIdList)
    {
      // No connector call here, since the change came from the connector.
      m_Folder = p_ItemIdList;
      Fill();
    }

    public void SelectedFileChange(ItemIdList p_ItemIdList)
    {
      foreach(ShellListItem item in Items) item.Selected = item.FullPath == p_ItemIdList.Path;
    }

    public bool GoUp()
    {
      // ItemIdList.Parent leads a drive root to Computer, the home folder and Computer to the
      // Desktop, and the Desktop to null, which returns false.
      ItemIdList parent = m_Folder.Parent;
      if(parent == null) return false;
      Navigate(parent);
      return true;
    }

    void ISupportInitialize.BeginInit() { m_Initializing = true; }

    void ISupportInitialize.EndInit()
    {
      m_Initializing = false;
      // The deferred first navigation, which also reports the stored folder to the connector;
      // NoFillOnStartup skips it.
      if(!m_NoFillOnStartup) Navigate(m_Folder);
      if(m_Initialized != null) m_Initialized(this, EventArgs.Empty);
    }

    [Browsable(false)]
    public bool IsInitialized { get { return !m_Initializing; } }

    public event EventHandler Initialized { add { m_Initialized += value; } remove { m_Initialized -= value; } }
    #endregion

    /// <summary>Orders folders before files, then by SortColumn in the order Sorting gives.</summary>
    private sealed class ItemComparer : IComparer, IComparer<ShellListItem>
    {
      private readonly ShellListView m_Owner;

      public ItemComparer(ShellListView p_Owner) { m_Owner = p_Owner; }

      public int Compare(object x, object y) { return Compare((ShellListItem) x, (ShellListItem) y); }

      public int Compare(ShellListItem x, ShellListItem y)
      {
        // Folders precede files in both directions, because this returns before the Sorting
        // negation.
        if(x.IsFolder != y.IsFolder) return x.IsFolder ? -1 : 1;
        int result;
        switch(m_Owner.m_SortColumn)
        {
          // Every folder has Length 0, so among folders size sorting falls to the name tie-break.
          case 1: result = x.Length.CompareTo(y.Length); break;
          case 2: result = string.Compare(x.SubItems[2].Text, y.SubItems[2].Text, StringComparison.CurrentCultureIgnoreCase); break;
          case 3: result = x.LastWriteTime.CompareTo(y.LastWriteTime); break;
          default: result = 0; break;
        }
        // Ties, and SortColumn values other than 1 to 3, fall back to name order, case-insensitive
        // in the current culture.
        if(result == 0) result = string.Compare(x.Text, y.Text, StringComparison.CurrentCultureIgnoreCase);
        return m_Owner.Sorting == SortOrder.Descending ? -result : result;
      }
    }
  }
}
