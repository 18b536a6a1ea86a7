/*
 * Tests that a ShellComboBox and a ShellListView joined by one ShellControlConnector stay in step.
 * A path is typed into the combo's inner TextBox and confirmed with Return. The list must then
 * open that folder, and the combo must show the same folder.
 */
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Cysaren.Shell;
using Xunit;

namespace CSharpTests
{
    public class ShellComboBoxTests
    {
        [Fact]
        public void TypedPathAndEnterOpensTheFolderInTheConnectedList()
        {
            using (var folder = new TempFolder("inner/"))
            {
                var connector = new ShellControlConnector();
                var combo = new ShellComboBox { ShellControlConnector = connector, Width = 300 };
                var list = new ShellListView { ShellControlConnector = connector };
                new Form { Controls = { combo, list } }.Show();
                TextBox typed = combo.Controls.OfType<TextBox>().Single();
                Assert.Equal(AutoCompleteSource.AllSystemSources, typed.AutoCompleteSource);

                typed.Text = Path.Combine(folder.Path, "inner");
                // OnKeyUp is protected on Control, so reflection raises it as a real Return key
                // release would.
                typeof(Control).GetMethod("OnKeyUp", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(typed, new object[] { new KeyEventArgs(Keys.Return) });

                Assert.Equal(Path.Combine(folder.Path, "inner"), list.Path);
                // Equal id lists show that both controls ended up on the same folder.
                Assert.Equal(list.FolderIdList, combo.CurrentFolderIdList);
                Assert.Equal("inner", ((ItemIdList)combo.SelectedItem).DisplayName);
            }
        }
    }
}
