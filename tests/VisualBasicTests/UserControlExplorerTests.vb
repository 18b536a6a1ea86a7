Imports System.IO
Imports System.Reflection
Imports Cysaren.Shell
Imports JaltaNia

''' <summary>
''' Drives a real, shown UserControlExplorer on throwaway folders through its list, tree, combo box
''' and tool strip, and checks that they agree.
''' </summary>
Public Class UserControlExplorerTests

    ''' <summary>A shown UserControlExplorer opened on the folder.</summary>
    Private Shared Function OpenExplorer(ByVal folder As String) As UserControlExplorer
        Dim explorer As New UserControlExplorer With {.Dock = DockStyle.Fill}
        Dim form As New Form With {.Width = 700, .Height = 400}
        form.Controls.Add(explorer)
        form.Show()
        explorer.TheList.Path = folder
        Return explorer
    End Function

    ''' <summary>
    ''' Depth-first search in Controls order. It returns the first control of type T below the
    ''' parent, or Nothing if there is none.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(ByVal parent As Control) As T
        For Each child As Control In parent.Controls
            If TypeOf child Is T Then Return DirectCast(child, T)
            Dim found As T = Find(Of T)(child)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Looks up a tool-strip item by its Name key, not its text.
    ''' </summary>
    Private Shared Function Tool(ByVal explorer As UserControlExplorer, ByVal name As String) As ToolStripItem
        Return Find(Of ShellHistoryToolStrip)(explorer).Items(name)
    End Function

    ''' <summary>
    ''' Selects the named item and deselects every other one, so a command that acts on the
    ''' selection touches only that item.
    ''' </summary>
    Private Shared Sub SelectOnly(ByVal explorer As UserControlExplorer, ByVal name As String)
        For Each item As ListViewItem In explorer.TheList.Items
            item.Selected = item.Text = name
        Next
    End Sub

    ''' <summary>
    ''' Opening a folder navigates into it. Opening a file depends on ActivateOnClick, as the
    ''' ItemActivated test shows.
    ''' </summary>
    Private Shared Sub Open(ByVal explorer As UserControlExplorer, ByVal name As String)
        SelectOnly(explorer, name)
        explorer.TheList.InvokeCommandOnSelected("open")
    End Sub

    Private Shared Function Names(ByVal explorer As UserControlExplorer) As String()
        Return explorer.TheList.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray()
    End Function

    ''' <summary>
    ''' The list's Path, the tree's selected node Tag and the combo's current folder must all name
    ''' the same folder. The two ItemIdList checks rely on ItemIdList comparing equal by value.
    ''' </summary>
    Private Shared Sub AssertShownEverywhere(ByVal explorer As UserControlExplorer, ByVal folder As String)
        Assert.Equal(folder, explorer.TheList.Path)
        Assert.Equal(New ItemIdList(folder), explorer.TreeView.SelectedNode.Tag)
        Assert.Equal(New ItemIdList(folder), Find(Of ShellComboBox)(explorer).CurrentFolderIdList)
    End Sub

    ''' <summary>
    ''' Trace: root, open beta, Back to root, Forward to beta, tree to inner, Up twice to root. Back
    ''' then lands on beta, so each Up counts as a separate history step.
    ''' </summary>
    <Fact>
    Public Sub ListTreeComboAndHistoryStayInStep()
        Using root As New TempFolder("alpha/", "beta/", "beta/inner/")
            Dim explorer As UserControlExplorer = OpenExplorer(root.Path)
            Dim beta As String = Path.Combine(root.Path, "beta")
            Dim back As ToolStripItem = Find(Of ShellHistoryToolStrip)(explorer).HistoryBackButton
            Dim forward As ToolStripItem = Find(Of ShellHistoryToolStrip)(explorer).HistoryForwardButton
            AssertShownEverywhere(explorer, root.Path)
            ' At the start there is no earlier folder, so Back is off.
            Assert.False(back.Enabled)

            Open(explorer, "beta")
            AssertShownEverywhere(explorer, beta)
            Assert.Equal({"inner"}, Names(explorer))
            Assert.True(back.Enabled)
            ' Forward stays off until Back has been used.
            Assert.False(forward.Enabled)

            back.PerformClick()
            AssertShownEverywhere(explorer, root.Path)
            Assert.True(forward.Enabled)

            forward.PerformClick()
            AssertShownEverywhere(explorer, beta)

            ' inner is beta's only subfolder, so it is the first child node. Selecting it in the
            ' tree moves the list and the combo as well.
            explorer.TreeView.SelectedNode = explorer.TreeView.SelectedNode.Nodes(0)
            AssertShownEverywhere(explorer, Path.Combine(beta, "inner"))

            ' Two Ups from inner go first to beta, then to root.
            Tool(explorer, "btnUp").PerformClick()
            Tool(explorer, "btnUp").PerformClick()
            AssertShownEverywhere(explorer, root.Path)
            back.PerformClick()
            AssertShownEverywhere(explorer, beta)
        End Using
    End Sub

    <Fact>
    Public Sub NewFolderTakesTheFirstFreeName()
        ' "New Folder" and "New Folder (2)" already exist, so the next free name is "New Folder
        ' (3)". It shows up in sorted order and is selected.
        Using root As New TempFolder("New Folder/", "New Folder (2)/")
            Dim explorer As UserControlExplorer = OpenExplorer(root.Path)
            Tool(explorer, "btnNewFolder").PerformClick()
            Assert.True(Directory.Exists(Path.Combine(root.Path, "New Folder (3)")))
            Assert.Equal({"New Folder", "New Folder (2)", "New Folder (3)"}, Names(explorer))
            Assert.Equal("New Folder (3)", explorer.TheList.SelectedItems(0).Text)
        End Using
    End Sub

    <Fact>
    Public Sub NewFolderShowsAnAccessError()
        Using root As New TempFolder()
            Dim explorer As UserControlExplorer = OpenExplorer(root.Path)
            ' The drives folder cannot hold a new folder, so the create fails and exactly one
            ' error box is shown.
            explorer.TheList.SpecialFolder = ShellFolder.Drives
            Dim shown As List(Of String) = MessageBoxes.Answer(DialogResult.OK, Sub() Tool(explorer, "btnNewFolder").PerformClick())
            Assert.StartsWith("Unable to create Folder New Folder:", Assert.Single(shown))
        End Using
    End Sub

    ''' <summary>
    ''' Tile, Symbols (SmallIcon) and Mini (LargeIcon with thumbnails) raise 3 events.
    ''' ChangeView(List) turns thumbnails off and raises the 4th; Details raises the 5th. Asking for
    ''' Details again raises nothing, so the count stays 5.
    ''' </summary>
    <Fact>
    Public Sub TheViewDropDownAndChangeViewSwitchTheViewAndRaiseViewStyleChangedOnce()
        Using root As New TempFolder("a.txt")
            Dim explorer As UserControlExplorer = OpenExplorer(root.Path)
            Dim changes As Integer = 0
            AddHandler explorer.ViewStyleChanged, Sub() changes += 1
            Dim views As ToolStripItemCollection = DirectCast(Tool(explorer, "btnDetails"), ToolStripDropDownButton).DropDownItems

            views("viewTile").PerformClick()
            Assert.Equal(View.Tile, explorer.TheList.View)
            Assert.Equal(1, changes)
            views("viewSymbols").PerformClick()
            Assert.Equal(View.SmallIcon, explorer.TheList.View)
            views("viewMini").PerformClick()
            Assert.True(explorer.TheList.Thumbnails)
            Assert.Equal(View.LargeIcon, explorer.TheList.View)
            Assert.Equal(3, changes)

            explorer.ChangeView(View.List)
            Assert.Equal(View.List, explorer.TheList.View)
            Assert.False(explorer.TheList.Thumbnails)
            explorer.ChangeView(View.Details)
            explorer.ChangeView(View.Details)
            Assert.Equal(View.Details, explorer.TheList.View)
            Assert.Equal(5, changes)

            explorer.ChangeView(View.List)
            Assert.Equal(View.List, explorer.TheList.View)
            explorer.ChangeView(View.Details)
            Assert.Equal(View.Details, explorer.TheList.View)
            ' After ChangeView, only the drop-down entry for the current view is ticked, so
            ' code-driven changes keep the menu in step.
            Assert.Equal({"viewDetails"}, views.Cast(Of ToolStripMenuItem)().Where(Function(i) i.Checked).Select(Function(i) i.Name))
        End Using
    End Sub

    <Fact>
    Public Sub WithoutActivateOnClickAFileRaisesItemActivatedInsteadOfOpening()
        Using root As New TempFolder("sub/", "run.sh", "gone.txt")
            Dim script As String = Path.Combine(root.Path, "run.sh")
            Dim marker As String = Path.Combine(root.Path, "sub", "ran")
            ' When run, the script creates a marker file. Whether the marker exists shows whether
            ' opening actually ran the file.
            File.WriteAllText(script, "#!/bin/sh" & vbLf & "touch '" & marker & "'" & vbLf)
            ' Marks the script executable so it can be started.
            Process.Start("chmod", "+x """ & script & """").WaitForExit()
            Dim explorer As UserControlExplorer = OpenExplorer(root.Path)
            Dim activated As Integer = 0
            AddHandler explorer.ItemActivated, Sub() activated += 1

            Open(explorer, "run.sh")
            Assert.Equal(1, activated)
            ' Waits half a second so that a wrongly started script would have had time to leave
            ' its marker.
            Threading.Thread.Sleep(500)
            Assert.False(File.Exists(marker))

            SelectOnly(explorer, "gone.txt")
            ' Delete asks for confirmation first; answering Yes removes the file.
            Dim asked As List(Of String) = MessageBoxes.Answer(DialogResult.Yes, Sub() explorer.TheList.InvokeCommandOnSelected("delete"))
            Assert.Equal({"Are you sure you want to delete 'gone.txt'?"}, asked)
            Assert.False(File.Exists(Path.Combine(root.Path, "gone.txt")))

            explorer.ActivateOnClick = True
            Open(explorer, "run.sh")
            ' Polls for up to 5 s (50 × 100 ms) because the script runs in its own process.
            For wait As Integer = 1 To 50
                If File.Exists(marker) Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Assert.True(File.Exists(marker))

            explorer.ActivateOnClick = False
            Open(explorer, "sub")
            Assert.Equal(Path.Combine(root.Path, "sub"), explorer.TheList.Path)
            ' The count is still 1. This shows that neither opening a folder nor opening run.sh
            ' with ActivateOnClick on raised ItemActivated.
            Assert.Equal(1, activated)
        End Using
    End Sub

    <Fact>
    Public Sub SelectingAnItemRaisesSelectedListIndexChanged()
        Using root As New TempFolder("a.txt")
            Dim explorer As UserControlExplorer = OpenExplorer(root.Path)
            Dim raised As Integer = 0
            AddHandler explorer.SelectedListIndexChanged, Sub() raised += 1
            explorer.TheList.Items(0).Selected = True
            ' The event may fire more than once for a single selection, so the test only requires
            ' at least one.
            Assert.True(raised > 0)
        End Using
    End Sub

    <Fact>
    Public Sub LabelEditRenamesOnDiskAndAFailedRenameIsUndoneAndShown()
        Using root As New TempFolder("a.txt", "taken.txt")
            Dim explorer As UserControlExplorer = OpenExplorer(root.Path)
            ' OnAfterLabelEdit is protected, so it is called by reflection. This acts as if the
            ' user had finished editing a label.
            Dim afterLabelEdit As MethodInfo = GetType(ListView).GetMethod("OnAfterLabelEdit", BindingFlags.Instance Or BindingFlags.NonPublic)

            ' Item 0 is a.txt, which sorts first.
            afterLabelEdit.Invoke(explorer.TheList, {New LabelEditEventArgs(0, "b.txt")})
            ' Lets queued window messages run before the list is read.
            Application.DoEvents()
            Assert.True(File.Exists(Path.Combine(root.Path, "b.txt")))
            Assert.Equal({"b.txt", "taken.txt"}, Names(explorer))

            ' Renaming b.txt to taken.txt fails because that name exists. One box is shown, both
            ' files keep their content, and the label returns to b.txt.
            Dim shown As List(Of String) = MessageBoxes.Answer(DialogResult.OK, Sub() afterLabelEdit.Invoke(explorer.TheList, {New LabelEditEventArgs(0, "taken.txt")}))
            Assert.Single(shown)
            Application.DoEvents()
            Assert.Equal("a.txt", File.ReadAllText(Path.Combine(root.Path, "b.txt")))
            Assert.Equal("taken.txt", File.ReadAllText(Path.Combine(root.Path, "taken.txt")))
            Assert.Equal({"b.txt", "taken.txt"}, Names(explorer))
        End Using
    End Sub

End Class
