/*
 * Tests three helpers. BasicWorkItem is tested through a subclass that counts Process calls,
 * checking that it raises WorkDone after the work and Terminated on Terminate. BaseSelectionList
 * is tested through FileSelection, checking that Size, FileCount and FolderCount are kept only
 * while CalculateSelectedFiles is on. SetCursor is tested to show the wait cursor until it is
 * disposed. The CheckState alias picks the library's type over the WinForms one.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Windows.Forms;
using Cysaren.Shell;
using Xunit;
using CheckState = Cysaren.Shell.CheckState;

namespace CSharpTests
{
    public class WorkItemAndSelectionTests
    {
        private sealed class CountingWorkItem : BasicWorkItem
        {
            public int Runs;
            /// <summary>
            /// Result is set here so the WorkDone handler can show it was written before the event
            /// fired.
            /// </summary>
            public override void Process() { Runs++; Result = "done"; }
        }

        [Fact]
        public void WorkItemRunsThenReportsAndCanBeTerminated()
        {
            // The calls go through IWorkItem, while the handlers are attached on the concrete
            // type.
            IWorkItem item = new CountingWorkItem();
            var work = (CountingWorkItem)item;
            var events = new List<string>();
            work.WorkDone += (sender, e) => events.Add("done " + work.Runs + " " + work.Result);
            work.Terminated += (sender, e) => events.Add("terminated " + work.IsTerminated);

            item.DoWork();
            item.Terminate();

            Assert.Equal(new[] { "done 1 done", "terminated True" }, events);
        }

        /// <summary>A selection that counts files and their sizes, as a caller of BaseSelectionList would.</summary>
        private sealed class FileSelection : BaseSelectionList
        {
            public override void AddPathToSelection(string p_Path)
            {
                Add(p_Path);
                // Sizes are only added while calculation is on, but the asserts below require that
                // paths added earlier are still counted once calculation is switched on.
                if (CalculateSelectedFiles) CalculateAndUpdateSize(p_Path, false);
            }

            public override void RemovePathFromSelection(string p_Path) { }

            protected override void CalculateAndUpdateSize(string p_Path, bool p_Subtract)
            {
                // Folders are counted but add no size. FileInfo.Length throws
                // FileNotFoundException for a missing file, which the last assert expects.
                if (Directory.Exists(p_Path)) { FolderCount++; return; }
                Size += new FileInfo(p_Path).Length;
                FileCount++;
            }

            protected override CheckState PathSelected(string Path, out bool bIsSubItemOf) { bIsSubItemOf = false; return CheckState.None; }

            protected override string CompletePathSelected(string p_Path) { return p_Path; }
        }

        [Fact]
        public void SelectionTotalsFollowCalculateSelectedFilesAndClear()
        {
            using (var folder = new TempFolder("a.txt", "bb.txt", "sub/"))
            {
                var selection = new FileSelection { CalculateSelectedFiles = false };
                selection.AddPathToSelection(Path.Combine(folder.Path, "a.txt"));
                selection.AddPathToSelection(Path.Combine(folder.Path, "bb.txt"));
                selection.AddPathToSelection(Path.Combine(folder.Path, "sub"));
                // Reading Size while calculation is off throws.
                Assert.Throws<InvalidOperationException>(() => selection.Size);

                selection.CalculateSelectedFiles = true;
                // a.txt and bb.txt hold their own names, 5 and 6 bytes long. Turning calculation
                // on counts the three paths already added.
                Assert.Equal(5 + 6, selection.Size);
                Assert.Equal(2, selection.FileCount);
                selection.CalculateSelectedFiles = false;
                // Turning calculation off and on again must not double the totals, so FolderCount
                // stays 1.
                selection.CalculateSelectedFiles = true;
                Assert.Equal(1, selection.FolderCount);

                // Clear empties the list and also resets the totals to zero.
                selection.Clear();
                Assert.Empty(selection);
                Assert.Equal(0, selection.FileCount);
                Assert.Throws<FileNotFoundException>(() => selection.AddPathToSelection(Path.Combine(folder.Path, "missing.txt")));
            }
        }

        [Fact]
        public void SetCursorShowsTheWaitCursorUntilDisposed()
        {
            Cursor before = Cursor.Current;
            using (new SetCursor())
                Assert.Equal(Cursors.WaitCursor, Cursor.Current);
            // Disposing brings back the cursor that was current before.
            Assert.Equal(before, Cursor.Current);
        }
    }
}
