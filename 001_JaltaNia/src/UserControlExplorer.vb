' A user control that joins a shell folder tree, a shell list view and a shell combo box with
' toolbar buttons for going up, making a new folder and choosing a view style. It passes list
' activity on to its host through the ItemActivated, SelectedListIndexChanged and ViewStyleChanged
' events. A view menu click checks one item, and the CheckedChanged handler then applies that
' style to the list; ChangeView starts the same chain by checking an item. Combo box selection
' changes are ignored until Load sets m_bDoRefresh, after which they can move the list to the
' tree's root folder.
Imports System.IO
Imports Cysaren.Shell

Public Class UserControlExplorer

    ''' <summary>
    ''' When False, the command on a selected file is swallowed and reported as ItemActivated; when
    ''' True, the handler does nothing and commands run as usual.
    ''' </summary>
    Private m_bActivateOnClick As Boolean = False
    ''' <summary>
    ''' Stays False until Load, so selection changes fired while the child controls are still being
    ''' set up are ignored.
    ''' </summary>
    Private m_bDoRefresh As Boolean = False

    Public Event ViewStyleChanged()
    Public Event ItemActivated()
    Public Event SelectedListIndexChanged()

    ReadOnly Property TreeView() As Cysaren.Shell.ShellTreeView
        Get
            Return Me._ShellTreeView
        End Get
    End Property

    ReadOnly Property TheList() As Cysaren.Shell.ShellListView
        Get
            Return Me._ShellListView
        End Get
    End Property

    Property ActivateOnClick() As Boolean
        Get
            Return Me.m_bActivateOnClick
        End Get
        Set(ByVal value As Boolean)
            Me.m_bActivateOnClick = value
        End Set
    End Property

    ''' <summary>
    ''' Only the first selected item is read, so at least one item must be selected when a command
    ''' is invoked.
    ''' </summary>
    Private Sub _ShellListView_BeforeInvokeCommandOnSelected(ByVal _
        sender As Object, ByVal e As Cysaren.Shell.InvokeCommandEventArgs) Handles _ShellListView.BeforeInvokeCommandOnSelected
        If Me.m_bActivateOnClick = False Then
            Dim clicked As Cysaren.Shell.ShellListItem = _
                CType(Me._ShellListView.SelectedItems.Item(0), _
                Cysaren.Shell.ShellListItem)
            If clicked.IsFolder = False Then
                ' Folders and the "delete" command are left to the list, so browsing into folders
                ' and deleting still work normally.
                If e.Command <> "delete" Then
                    e.InvocationProcessed = True
                    RaiseEvent ItemActivated()
                End If
            End If
        End If
    End Sub

    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnUp.Click
        Me._ShellTreeView.GoUp()
    End Sub

    Private Sub _ShellComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _ShellComboBox.SelectedIndexChanged

        ' synchronize current folder of list to the tree
        ' but only when all controls are there!
        If Me.m_bDoRefresh = False Then
            Exit Sub
        End If

        If Me._ShellTreeView.RootedAtFileSystemFolder = "" Then
            ' we are not in a subfolder of the desktop
            Exit Sub
        End If

        If Me._ShellTreeView.RootedAtFileSystemFolder = Me._ShellListView.Path Then
            ' comes from navigating in the list control
            Exit Sub
        End If

        If Me._ShellListView.Path = "" Then
            ' we come from navigating in the combo box
            Me._ShellListView.Path = Me._ShellTreeView.RootedAtFileSystemFolder ' update the list control
            ' Keeps the combo box on the folder the list has just loaded.
            Me._ShellComboBox.CurrentFolderIdList = Me._ShellListView.FolderIdList
            Exit Sub
        End If

        ' This is a plain string prefix test: with root C:\Data, a list path C:\Data\Sub exits
        ' here and the list stays where it is.
        If Me._ShellListView.Path.StartsWith(Me._ShellTreeView.RootedAtFileSystemFolder) Then
            ' we are in a subfolder
            Exit Sub
        End If

        ' The list is outside the tree's root, so it is moved there and the combo box follows it.
        If Me._ShellTreeView.RootedAtFileSystemFolder <> Me._ShellListView.Path Then
            Me._ShellListView.Path = Me._ShellTreeView.RootedAtFileSystemFolder ' update the list control
            Me._ShellComboBox.CurrentFolderIdList = Me._ShellListView.FolderIdList
            Exit Sub
        End If

    End Sub

    Private Sub UserControlExplorer_Load(ByVal sender As Object, ByVal e As _
        System.EventArgs) Handles MyBase.Load

        Me.m_bDoRefresh = True
    End Sub

    Private Sub btnNewFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewFolder.Click
        ' The first name tried is "New Folder", then "New Folder (2)", "New Folder (3)" and so on.
        ' With i at 1 the plain name is built and i becomes 2, so the second pass gives "(2)".
        Dim i As Integer = 1
        Dim fldrname As String
        Do
            fldrname = "New Folder"
            If i > 1 Then
                fldrname = String.Format(System.Globalization.CultureInfo.CurrentCulture, "{0} ({1})", fldrname, i)
            End If
            i += 1
        Loop While (Directory.Exists(Path.Combine(Me._ShellListView.Path, fldrname)) = True)

        ' Only an access error is caught and shown as a warning; any other exception from
        ' CreateDir goes to the caller.
        Try
            Me._ShellListView.CreateDir(fldrname, True)
        Catch ex As UnauthorizedAccessException
            MessageBox.Show(String.Format(System.Globalization.CultureInfo.CurrentCulture, _
                "Unable to create Folder {0}:" & Environment.NewLine & "{1}", fldrname, ex.Message), _
                String.Empty, _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub View_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles viewMini.Click, viewTile.Click, viewSymbols.Click, viewList.Click, viewDetails.Click
        ' Every item is unchecked first, so the clicked one changes back to checked and raises
        ' CheckedChanged even if it was already checked.
        Dim toolmenu As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
        If IsNothing(toolmenu) = False Then
            Dim menu As ToolStripMenuItem
            For Each menu In Me.btnDetails.DropDownItems
                menu.Checked = False
            Next
            toolmenu.Checked = True
        End If
    End Sub

    Private Sub ListViewTypeChanged(ByVal sender As System.Object, ByVal e As _
        System.EventArgs) _
        Handles viewMini.CheckedChanged, viewTile.CheckedChanged, viewSymbols.CheckedChanged, _
            viewList.CheckedChanged, viewDetails.CheckedChanged
        Dim ts As ToolStripMenuItem = TryCast(sender, ToolStripMenuItem)
        If ts Is Nothing Then
            Return
        End If
        ' Unchecking also raises this event; only the item that has just become checked does any
        ' work.
        If ts.Checked = False Then Exit Sub
        ' The other items are unchecked, so a later ChangeView back to one of them checks it anew.
        For Each menu As ToolStripMenuItem In Me.btnDetails.DropDownItems
            If menu IsNot ts Then menu.Checked = False
        Next
        ' The case is chosen by control name. viewMini turns on thumbnails instead of setting
        ' View, and Case Else covers viewList, so ChangeView(View.LargeIcon) ends up showing
        ' thumbnails.
        Select Case ts.Name
            Case "viewMini"
                Me._ShellListView.Thumbnails = True
                RaiseEvent ViewStyleChanged()
            Case "viewTile"
                Me._ShellListView.View = View.Tile
                RaiseEvent ViewStyleChanged()
            Case "viewDetails"
                Me._ShellListView.View = View.Details
                RaiseEvent ViewStyleChanged()
            Case "viewSymbols"
                Me._ShellListView.View = View.SmallIcon
                RaiseEvent ViewStyleChanged()
            Case Else
                Me._ShellListView.View = View.List
                RaiseEvent ViewStyleChanged()
        End Select
    End Sub

    Private Sub _ShellListView_Populated(ByVal sender As Object, ByVal e As _
        System.EventArgs) Handles _ShellListView.Populated
        ' Columns are only auto-sized in Details view and when there are items to measure.
        If Me._ShellListView.View = View.Details AndAlso Me._ShellListView.Items.Count > 0 Then
            Dim i As Integer
            For i = 0 To Me._ShellListView.Columns.Count - 1 Step 1
                Me._ShellListView.Columns(i).AutoResize(System.Windows.Forms.ColumnHeaderAutoResizeStyle.ColumnContent)
            Next
            ' The first column is capped so the others stay visible: with a list 600 wide and
            ' column 0 auto-sized to 550, it becomes 500 and column 1 becomes 70. Otherwise every
            ' column gets 20 extra pixels.
            If Me._ShellListView.Columns(0).Width > Me._ShellListView.Width - 100 Then
                Me._ShellListView.Columns(0).Width = Me._ShellListView.Width - 100
                Me._ShellListView.Columns(1).Width = 70
            Else
                For i = 0 To Me._ShellListView.Columns.Count - 1 Step 1
                    Me._ShellListView.Columns(i).Width = Me._ShellListView.Columns(i).Width + 20
                Next
            End If

            Me._ShellListView.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Checking the matching menu item runs ListViewTypeChanged, which applies the style; any other
    ''' View value changes nothing.
    ''' </summary>
    Public Sub ChangeView(ByVal theView As View)
        Select Case theView
            Case View.Details
                Me.viewDetails.Checked = True
            Case View.LargeIcon
                Me.viewMini.Checked = True
            Case View.List
                Me.viewList.Checked = True
            Case View.SmallIcon
                Me.viewSymbols.Checked = True
            Case View.Tile
                Me.viewTile.Checked = True
        End Select
    End Sub

    Private Sub _ShellListView_SelectedIndexChanged(ByVal sender As Object, ByVal e As _
        System.EventArgs) Handles _ShellListView.SelectedIndexChanged
        ' Passes the list's selection change on to the host unchanged.
        RaiseEvent SelectedListIndexChanged()
    End Sub

End Class
