/*
 * Tests BackgroundContextMenu against a live ShellListView. Each test opens a list on a TempFolder
 * and attaches the menu through its ListView property. It then clicks a menu entry with
 * PerformClick and checks the list's state or the disk. OpenList places the list in a shown form
 * before it sets Path. The expected name arrays also fix the order in which the list sorts its
 * items.
 */
using System.Collections.Specialized;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Cysaren.Shell;
using Xunit;

namespace CSharpTests
{
    public class BackgroundContextMenuTests
    {
        private static ShellListView OpenList(string path)
        {
            var list = new ShellListView();
            new Form { Controls = { list } }.Show();
            list.Path = path;
            return list;
        }

        /// <summary>
        /// Reads the item texts in their displayed order, so a comparison checks order as well as
        /// content.
        /// </summary>
        private static string[] Names(ShellListView list) => list.Items.Cast<ListViewItem>().Select(i => i.Text).ToArray();

        [Fact]
        public void ViewEntriesSwitchTheListsView()
        {
            using (var folder = new TempFolder("a.txt"))
            {
                ShellListView list = OpenList(folder.Path);
                var menu = new BackgroundContextMenu { ListView = list };
                ToolStripItemCollection views = menu.View.DropDownItems;
                // The tests reach the View entries by index: 0, 1, 3 and 4 are Thumbnails, Icons,
                // List and Details, and Tiles at index 2 is never clicked.
                Assert.Equal(new[] { "Thumbnails", "Icons", "Tiles", "List", "Details" }, views.Cast<ToolStripItem>().Select(i => i.Text));

                // Thumbnails shows as LargeIcon with the Thumbnails flag on, and Icons turns that
                // flag off again and switches to SmallIcon.
                views[0].PerformClick();
                Assert.True(list.Thumbnails);
                Assert.Equal(View.LargeIcon, list.View);
                views[1].PerformClick();
                Assert.False(list.Thumbnails);
                Assert.Equal(View.SmallIcon, list.View);
                views[3].PerformClick();
                Assert.Equal(View.List, list.View);
                views[4].PerformClick();
                Assert.Equal(View.Details, list.View);
            }
        }

        [Fact]
        public void ArrangeByColumnSortsFoldersFirstThenByThatColumn()
        {
            using (var folder = new TempFolder("zeta/", "b.txt", "cc.txt", "a-long-name.txt"))
            {
                ShellListView list = OpenList(folder.Path);
                // Before any sorting, the folder comes first and the files follow by name, so
                // "a-long-name.txt" precedes "b.txt".
                Assert.Equal(new[] { "zeta", "a-long-name.txt", "b.txt", "cc.txt" }, Names(list));

                var menu = new BackgroundContextMenu { ListView = list };
                // The dropdown is opened before its entries are read.
                menu.ArrangeIcons.ShowDropDown();
                ToolStripItemCollection columns = menu.ArrangeIcons.DropDownItems;
                Assert.Equal(new[] { "Name", "Size", "Type", "Date modified" }, columns.Cast<ToolStripItem>().Select(i => i.Text));

                columns[1].PerformClick();
                Assert.Equal(1, list.SortColumn);
                // Sorting on column 1 (Size) keeps the folder first and orders files by length.
                // TempFolder writes each file's name as its content, so b.txt is 5 bytes, cc.txt 6
                // and a-long-name.txt 15.
                Assert.Equal(new[] { "zeta", "b.txt", "cc.txt", "a-long-name.txt" }, Names(list));
            }
        }

        [Fact]
        public void RefreshShowsWhatChangedOnDisk()
        {
            using (var folder = new TempFolder("a.txt"))
            {
                ShellListView list = OpenList(folder.Path);
                // The file is written after the list has loaded, so it only appears once Actualize
                // reads the folder again.
                File.WriteAllText(Path.Combine(folder.Path, "new.txt"), "x");
                new BackgroundContextMenu { ListView = list }.Actualize.PerformClick();
                Assert.Equal(new[] { "a.txt", "new.txt" }, Names(list));
            }
        }

        [Fact]
        public void PasteCopiesTheClipboardsFilesAndFoldersHere()
        {
            using (var source = new TempFolder("one.txt", "sub/"))
            using (var target = new TempFolder())
            {
                File.WriteAllText(Path.Combine(source.Path, "sub", "two.txt"), "2");
                ShellListView list = OpenList(target.Path);
                Clipboard.SetFileDropList(new StringCollection { Path.Combine(source.Path, "one.txt"), Path.Combine(source.Path, "sub") });

                new BackgroundContextMenu { ListView = list }.Insert.PerformClick();

                // The pasted folder is listed ahead of the file.
                Assert.Equal(new[] { "sub", "one.txt" }, Names(list));
                Assert.Equal("2", File.ReadAllText(Path.Combine(target.Path, "sub", "two.txt")));
            }
        }

        [Fact]
        public void NewFolderMakesNewFolderThenNewFolder2()
        {
            using (var folder = new TempFolder())
            {
                ShellListView list = OpenList(folder.Path);
                var menu = new BackgroundContextMenu { ListView = list };
                // Items[6] is the New submenu, and its first entry creates a folder.
                var newFolder = ((ToolStripMenuItem)menu.Items[6]).DropDownItems[0];

                newFolder.PerformClick();
                newFolder.PerformClick();

                // The second click finds "New Folder" already taken and uses "New Folder (2)".
                Assert.Equal(new[] { "New Folder", "New Folder (2)" }, Names(list));
                Assert.True(Directory.Exists(Path.Combine(folder.Path, "New Folder (2)")));
            }
        }

        [Fact]
        public void NewIsDisabledInComputer()
        {
            ShellListView list = OpenList(Path.GetTempPath());
            var menu = new BackgroundContextMenu { ListView = list };
            // The list is switched to ShellFolder.Drives after the menu is attached, so the menu's
            // opening has to pick up the new folder when it decides to disable New.
            list.SpecialFolder = ShellFolder.Drives;
            menu.Show(list, 1, 1);
            Assert.False(menu.Items[6].Enabled);
            menu.Close();
        }
    }
}
