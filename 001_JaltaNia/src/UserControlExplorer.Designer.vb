<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UserControlExplorer
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UserControlExplorer))
        Me._ShellTreeView = New Cysaren.Shell.ShellTreeView()
        Me.ShellControlConnector1 = New Cysaren.Shell.ShellControlConnector()
        Me._ShellListView = New Cysaren.Shell.ShellListView()
        Me._ShellComboBox = New Cysaren.Shell.ShellComboBox()
        Me._ShellHistoryToolStrip = New Cysaren.Shell.ShellHistoryToolStrip()
        Me.btnUp = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnDetails = New System.Windows.Forms.ToolStripDropDownButton()
        Me.viewMini = New System.Windows.Forms.ToolStripMenuItem()
        Me.viewTile = New System.Windows.Forms.ToolStripMenuItem()
        Me.viewSymbols = New System.Windows.Forms.ToolStripMenuItem()
        Me.viewList = New System.Windows.Forms.ToolStripMenuItem()
        Me.viewDetails = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnNewFolder = New System.Windows.Forms.ToolStripButton()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        CType(Me._ShellTreeView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._ShellListView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._ShellComboBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._ShellHistoryToolStrip, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._ShellHistoryToolStrip.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        '_ShellTreeView
        '
        Me._ShellTreeView.AutomaticRefresh = False
        Me._ShellTreeView.ChangeDelay = 500
        Me._ShellTreeView.Dock = System.Windows.Forms.DockStyle.Fill
        Me._ShellTreeView.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me._ShellTreeView.LabelEdit = True
        Me._ShellTreeView.Location = New System.Drawing.Point(0, 0)
        Me._ShellTreeView.Name = "_ShellTreeView"
        Me._ShellTreeView.NoFillOnStartup = True
        Me._ShellTreeView.RootedAt = Cysaren.Shell.ShellFolder.Desktop
        Me._ShellTreeView.RootedAtFileSystemFolder = Nothing
        Me._ShellTreeView.ShellControlConnector = Me.ShellControlConnector1
        Me._ShellTreeView.ShowColorCompressed = System.Drawing.Color.Empty
        Me._ShellTreeView.ShowColorEncrypted = System.Drawing.Color.Empty
        Me._ShellTreeView.ShowHidden = False
        Me._ShellTreeView.ShowLines = False
        Me._ShellTreeView.ShowRecycleBin = False
        Me._ShellTreeView.Size = New System.Drawing.Size(148, 157)
        Me._ShellTreeView.Sorted = True
        Me._ShellTreeView.SpecialFolder = Cysaren.Shell.ShellFolder.Desktop
        Me._ShellTreeView.TabIndex = 3
        '
        'ShellControlConnector1
        '
        Me.ShellControlConnector1.Enabled = True
        '
        '_ShellListView
        '
        Me._ShellListView.Dock = System.Windows.Forms.DockStyle.Fill
        Me._ShellListView.Filter = ""
        Me._ShellListView.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me._ShellListView.FullRowSelect = True
        Me._ShellListView.LabelEdit = True
        Me._ShellListView.Location = New System.Drawing.Point(0, 0)
        Me._ShellListView.Name = "_ShellListView"
        Me._ShellListView.NoFillOnStartup = True
        Me._ShellListView.Path = "C:\Users\User\Desktop\"
        Me._ShellListView.ShellControlConnector = Me.ShellControlConnector1
        Me._ShellListView.ShowColorCompressed = System.Drawing.Color.Empty
        Me._ShellListView.ShowColorEncrypted = System.Drawing.Color.Empty
        Me._ShellListView.ShowItemToolTips = True
        Me._ShellListView.Size = New System.Drawing.Size(293, 157)
        Me._ShellListView.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me._ShellListView.SpecialFolder = Cysaren.Shell.ShellFolder.Desktop
        Me._ShellListView.TabIndex = 2
        Me._ShellListView.ThumbnailBorderColor = System.Drawing.Color.LightGray
        Me._ShellListView.ThumbnailSize = New System.Drawing.Size(96, 96)
        Me._ShellListView.UseCompatibleStateImageBehavior = False
        '
        '_ShellComboBox
        '
        Me._ShellComboBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me._ShellComboBox.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me._ShellComboBox.FormattingEnabled = True
        Me._ShellComboBox.Location = New System.Drawing.Point(3, 29)
        Me._ShellComboBox.Name = "_ShellComboBox"
        Me._ShellComboBox.NoFillOnStartup = True
        Me._ShellComboBox.ShellControlConnector = Me.ShellControlConnector1
        Me._ShellComboBox.ShowDesktopContent = False
        Me._ShellComboBox.ShowRecycleBin = False
        Me._ShellComboBox.Size = New System.Drawing.Size(439, 22)
        Me._ShellComboBox.TabIndex = 1
        '
        '_ShellHistoryToolStrip
        '
        Me._ShellHistoryToolStrip.AutoSize = False
        Me._ShellHistoryToolStrip.Dock = System.Windows.Forms.DockStyle.Fill
        Me._ShellHistoryToolStrip.HistoryBackButton.Enabled = False
        Me._ShellHistoryToolStrip.HistoryBackButton.Image = CType(resources.GetObject("resource.Image"), System.Drawing.Image)
        Me._ShellHistoryToolStrip.HistoryBackButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me._ShellHistoryToolStrip.HistoryBackButton.Name = ""
        Me._ShellHistoryToolStrip.HistoryBackButton.Size = New System.Drawing.Size(32, 23)
        Me._ShellHistoryToolStrip.HistoryBackButton.ToolTipText = "Back"
        Me._ShellHistoryToolStrip.HistoryForwardButton.Enabled = False
        Me._ShellHistoryToolStrip.HistoryForwardButton.Image = CType(resources.GetObject("resource.Image1"), System.Drawing.Image)
        Me._ShellHistoryToolStrip.HistoryForwardButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me._ShellHistoryToolStrip.HistoryForwardButton.Name = ""
        Me._ShellHistoryToolStrip.HistoryForwardButton.Size = New System.Drawing.Size(32, 23)
        Me._ShellHistoryToolStrip.HistoryForwardButton.ToolTipText = "FWD"
        Me._ShellHistoryToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._ShellHistoryToolStrip.HistoryBackButton, Me._ShellHistoryToolStrip.HistoryForwardButton, Me.btnUp, Me.ToolStripSeparator1, Me.btnDetails, Me.btnNewFolder})
        Me._ShellHistoryToolStrip.Location = New System.Drawing.Point(0, 0)
        Me._ShellHistoryToolStrip.Name = "_ShellHistoryToolStrip"
        Me._ShellHistoryToolStrip.ShellControlConnector = Me.ShellControlConnector1
        Me._ShellHistoryToolStrip.Size = New System.Drawing.Size(445, 26)
        Me._ShellHistoryToolStrip.TabIndex = 0
        Me._ShellHistoryToolStrip.Text = "ShellHistoryToolStrip1"
        '
        'btnUp
        '
        Me.btnUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnUp.Image = CType(resources.GetObject("btnUp.Image"), System.Drawing.Image)
        Me.btnUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(23, 23)
        Me.btnUp.Text = "ToolStripButton3"
        Me.btnUp.ToolTipText = "Go up one folder."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 26)
        '
        'btnDetails
        '
        Me.btnDetails.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnDetails.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.viewMini, Me.viewTile, Me.viewSymbols, Me.viewList, Me.viewDetails})
        Me.btnDetails.Image = CType(resources.GetObject("btnDetails.Image"), System.Drawing.Image)
        Me.btnDetails.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDetails.Name = "btnDetails"
        Me.btnDetails.Size = New System.Drawing.Size(29, 23)
        Me.btnDetails.Text = "ToolStripDropDownButton1"
        Me.btnDetails.ToolTipText = "Choose how to view the contents of this folder."
        '
        'viewMini
        '
        Me.viewMini.Name = "viewMini"
        Me.viewMini.Size = New System.Drawing.Size(137, 22)
        Me.viewMini.Text = "Thumbnails"
        '
        'viewTile
        '
        Me.viewTile.Name = "viewTile"
        Me.viewTile.Size = New System.Drawing.Size(137, 22)
        Me.viewTile.Text = "Tiles"
        '
        'viewSymbols
        '
        Me.viewSymbols.Name = "viewSymbols"
        Me.viewSymbols.Size = New System.Drawing.Size(137, 22)
        Me.viewSymbols.Text = "Icons"
        '
        'viewList
        '
        Me.viewList.Name = "viewList"
        Me.viewList.Size = New System.Drawing.Size(137, 22)
        Me.viewList.Text = "List"
        '
        'viewDetails
        '
        Me.viewDetails.Name = "viewDetails"
        Me.viewDetails.Size = New System.Drawing.Size(137, 22)
        Me.viewDetails.Text = "Details"
        '
        'btnNewFolder
        '
        Me.btnNewFolder.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnNewFolder.Image = CType(resources.GetObject("btnNewFolder.Image"), System.Drawing.Image)
        Me.btnNewFolder.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNewFolder.Name = "btnNewFolder"
        Me.btnNewFolder.Size = New System.Drawing.Size(23, 23)
        Me.btnNewFolder.ToolTipText = "Create New Folder"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me._ShellHistoryToolStrip, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me._ShellComboBox, 0, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(445, 52)
        Me.TableLayoutPanel2.TabIndex = 5
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 52)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me._ShellTreeView)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me._ShellListView)
        Me.SplitContainer1.Size = New System.Drawing.Size(445, 157)
        Me.SplitContainer1.SplitterDistance = 148
        Me.SplitContainer1.TabIndex = 7
        '
        'UserControlExplorer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Name = "UserControlExplorer"
        Me.Size = New System.Drawing.Size(445, 209)
        CType(Me._ShellTreeView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._ShellListView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._ShellComboBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._ShellHistoryToolStrip, System.ComponentModel.ISupportInitialize).EndInit()
        Me._ShellHistoryToolStrip.ResumeLayout(False)
        Me._ShellHistoryToolStrip.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnUp As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnDetails As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents btnNewFolder As System.Windows.Forms.ToolStripButton
    Friend WithEvents _ShellHistoryToolStrip As Cysaren.Shell.ShellHistoryToolStrip
    Friend WithEvents ShellControlConnector1 As Cysaren.Shell.ShellControlConnector
    Friend WithEvents _ShellListView As Cysaren.Shell.ShellListView
    Friend WithEvents _ShellComboBox As Cysaren.Shell.ShellComboBox
    Friend WithEvents _ShellTreeView As Cysaren.Shell.ShellTreeView
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents viewMini As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents viewTile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents viewSymbols As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents viewList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents viewDetails As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer

End Class
