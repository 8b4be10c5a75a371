<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormDeviceExplorer
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormDeviceExplorer))
        Me.SplitContainer = New System.Windows.Forms.SplitContainer()
        Me.TreeView = New System.Windows.Forms.TreeView()
        Me.ContextMenuForListViewAndTreeView = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ContextMenuItemOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuItemEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuItemEditWithNotepad = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuItemEditWithOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ContextMenuItemCopyToHardDisk = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuItemSpacer1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ContextMenuItemNewFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuItemSpacer = New System.Windows.Forms.ToolStripSeparator()
        Me.ContextMenuItemDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageListTreeView = New System.Windows.Forms.ImageList(Me.components)
        Me.ListView = New System.Windows.Forms.ListView()
        Me.ColumnHeaderName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderFileSize = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderAttributes = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderFileTime = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ImageListFileIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageListTreeViewIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.TableLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.ToolStripDropDownButtonOrganize = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripMenuItemNewFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemSpacer1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemSpacer2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemDeleteSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButtonSaveDiskImage = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonCopyFromVolume = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonCopyFileToVolume = New System.Windows.Forms.ToolStripButton()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusCurrentFolder = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.TextBoxAddress = New System.Windows.Forms.TextBox()
        Me.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.BackgroundWorkerCopyFoldersToHardDiskEx = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorkerSaveDiskImage = New System.ComponentModel.BackgroundWorker()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.BackgroundWorkerCopyFileToVolume = New System.ComponentModel.BackgroundWorker()
        Me.SplitContainer.Panel1.SuspendLayout()
        Me.SplitContainer.Panel2.SuspendLayout()
        Me.SplitContainer.SuspendLayout()
        Me.ContextMenuForListViewAndTreeView.SuspendLayout()
        Me.TableLayoutPanel.SuspendLayout()
        Me.ToolStrip.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer
        '
        Me.SplitContainer.AccessibleDescription = Nothing
        Me.SplitContainer.AccessibleName = Nothing
        resources.ApplyResources(Me.SplitContainer, "SplitContainer")
        Me.SplitContainer.BackgroundImage = Nothing
        Me.SplitContainer.Font = Nothing
        Me.HelpProvider1.SetHelpKeyword(Me.SplitContainer, Nothing)
        Me.HelpProvider1.SetHelpNavigator(Me.SplitContainer, CType(resources.GetObject("SplitContainer.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.SplitContainer, Nothing)
        Me.SplitContainer.Name = "SplitContainer"
        '
        'SplitContainer.Panel1
        '
        Me.SplitContainer.Panel1.AccessibleDescription = Nothing
        Me.SplitContainer.Panel1.AccessibleName = Nothing
        resources.ApplyResources(Me.SplitContainer.Panel1, "SplitContainer.Panel1")
        Me.SplitContainer.Panel1.BackgroundImage = Nothing
        Me.SplitContainer.Panel1.Controls.Add(Me.TreeView)
        Me.SplitContainer.Panel1.Font = Nothing
        Me.HelpProvider1.SetHelpKeyword(Me.SplitContainer.Panel1, Nothing)
        Me.HelpProvider1.SetHelpNavigator(Me.SplitContainer.Panel1, CType(resources.GetObject("SplitContainer.Panel1.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.SplitContainer.Panel1, Nothing)
        Me.HelpProvider1.SetShowHelp(Me.SplitContainer.Panel1, CType(resources.GetObject("SplitContainer.Panel1.ShowHelp"), Boolean))
        '
        'SplitContainer.Panel2
        '
        Me.SplitContainer.Panel2.AccessibleDescription = Nothing
        Me.SplitContainer.Panel2.AccessibleName = Nothing
        resources.ApplyResources(Me.SplitContainer.Panel2, "SplitContainer.Panel2")
        Me.SplitContainer.Panel2.BackgroundImage = Nothing
        Me.SplitContainer.Panel2.Controls.Add(Me.ListView)
        Me.SplitContainer.Panel2.Font = Nothing
        Me.HelpProvider1.SetHelpKeyword(Me.SplitContainer.Panel2, Nothing)
        Me.HelpProvider1.SetHelpNavigator(Me.SplitContainer.Panel2, CType(resources.GetObject("SplitContainer.Panel2.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.SplitContainer.Panel2, Nothing)
        Me.HelpProvider1.SetShowHelp(Me.SplitContainer.Panel2, CType(resources.GetObject("SplitContainer.Panel2.ShowHelp"), Boolean))
        Me.HelpProvider1.SetShowHelp(Me.SplitContainer, CType(resources.GetObject("SplitContainer.ShowHelp"), Boolean))
        '
        'TreeView
        '
        Me.TreeView.AccessibleDescription = Nothing
        Me.TreeView.AccessibleName = Nothing
        resources.ApplyResources(Me.TreeView, "TreeView")
        Me.TreeView.BackgroundImage = Nothing
        Me.TreeView.ContextMenuStrip = Me.ContextMenuForListViewAndTreeView
        Me.TreeView.Font = Nothing
        Me.HelpProvider1.SetHelpKeyword(Me.TreeView, Nothing)
        Me.HelpProvider1.SetHelpNavigator(Me.TreeView, CType(resources.GetObject("TreeView.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.TreeView, Nothing)
        Me.TreeView.HideSelection = False
        Me.TreeView.ImageList = Me.ImageListTreeView
        Me.TreeView.Name = "TreeView"
        Me.HelpProvider1.SetShowHelp(Me.TreeView, CType(resources.GetObject("TreeView.ShowHelp"), Boolean))
        '
        'ContextMenuForListViewAndTreeView
        '
        Me.ContextMenuForListViewAndTreeView.AccessibleDescription = Nothing
        Me.ContextMenuForListViewAndTreeView.AccessibleName = Nothing
        resources.ApplyResources(Me.ContextMenuForListViewAndTreeView, "ContextMenuForListViewAndTreeView")
        Me.ContextMenuForListViewAndTreeView.BackgroundImage = Nothing
        Me.ContextMenuForListViewAndTreeView.Font = Nothing
        Me.HelpProvider1.SetHelpKeyword(Me.ContextMenuForListViewAndTreeView, Nothing)
        Me.HelpProvider1.SetHelpNavigator(Me.ContextMenuForListViewAndTreeView, CType(resources.GetObject("ContextMenuForListViewAndTreeView.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.ContextMenuForListViewAndTreeView, Nothing)
        Me.ContextMenuForListViewAndTreeView.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContextMenuItemOpen, Me.ContextMenuItemEdit, Me.ContextMenuItemEditWithNotepad, Me.ContextMenuItemEditWithOpen, Me.ToolStripMenuItem1, Me.ContextMenuItemCopyToHardDisk, Me.ContextMenuItemSpacer1, Me.ContextMenuItemNewFolder, Me.ContextMenuItemSpacer, Me.ContextMenuItemDelete})
        Me.ContextMenuForListViewAndTreeView.Name = "ContextMenuStrip"
        Me.ContextMenuForListViewAndTreeView.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.HelpProvider1.SetShowHelp(Me.ContextMenuForListViewAndTreeView, CType(resources.GetObject("ContextMenuForListViewAndTreeView.ShowHelp"), Boolean))
        '
        'ContextMenuItemOpen
        '
        Me.ContextMenuItemOpen.AccessibleDescription = Nothing
        Me.ContextMenuItemOpen.AccessibleName = Nothing
        resources.ApplyResources(Me.ContextMenuItemOpen, "ContextMenuItemOpen")
        Me.ContextMenuItemOpen.BackgroundImage = Nothing
        Me.ContextMenuItemOpen.Name = "ContextMenuItemOpen"
        Me.ContextMenuItemOpen.ShortcutKeyDisplayString = Nothing
        '
        'ContextMenuItemEdit
        '
        Me.ContextMenuItemEdit.AccessibleDescription = Nothing
        Me.ContextMenuItemEdit.AccessibleName = Nothing
        resources.ApplyResources(Me.ContextMenuItemEdit, "ContextMenuItemEdit")
        Me.ContextMenuItemEdit.BackgroundImage = Nothing
        Me.ContextMenuItemEdit.Name = "ContextMenuItemEdit"
        Me.ContextMenuItemEdit.ShortcutKeyDisplayString = Nothing
        '
        'ContextMenuItemEditWithNotepad
        '
        Me.ContextMenuItemEditWithNotepad.AccessibleDescription = Nothing
        Me.ContextMenuItemEditWithNotepad.AccessibleName = Nothing
        resources.ApplyResources(Me.ContextMenuItemEditWithNotepad, "ContextMenuItemEditWithNotepad")
        Me.ContextMenuItemEditWithNotepad.BackgroundImage = Nothing
        Me.ContextMenuItemEditWithNotepad.Name = "ContextMenuItemEditWithNotepad"
        Me.ContextMenuItemEditWithNotepad.ShortcutKeyDisplayString = Nothing
        '
        'ContextMenuItemEditWithOpen
        '
        Me.ContextMenuItemEditWithOpen.AccessibleDescription = Nothing
        Me.ContextMenuItemEditWithOpen.AccessibleName = Nothing
        resources.ApplyResources(Me.ContextMenuItemEditWithOpen, "ContextMenuItemEditWithOpen")
        Me.ContextMenuItemEditWithOpen.BackgroundImage = Nothing
        Me.ContextMenuItemEditWithOpen.Name = "ContextMenuItemEditWithOpen"
        Me.ContextMenuItemEditWithOpen.ShortcutKeyDisplayString = Nothing
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.AccessibleDescription = Nothing
        Me.ToolStripMenuItem1.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        '
        'ContextMenuItemCopyToHardDisk
        '
        Me.ContextMenuItemCopyToHardDisk.AccessibleDescription = Nothing
        Me.ContextMenuItemCopyToHardDisk.AccessibleName = Nothing
        resources.ApplyResources(Me.ContextMenuItemCopyToHardDisk, "ContextMenuItemCopyToHardDisk")
        Me.ContextMenuItemCopyToHardDisk.BackgroundImage = Nothing
        Me.ContextMenuItemCopyToHardDisk.Name = "ContextMenuItemCopyToHardDisk"
        Me.ContextMenuItemCopyToHardDisk.ShortcutKeyDisplayString = Nothing
        '
        'ContextMenuItemSpacer1
        '
        Me.ContextMenuItemSpacer1.AccessibleDescription = Nothing
        Me.ContextMenuItemSpacer1.AccessibleName = Nothing
        resources.ApplyResources(Me.ContextMenuItemSpacer1, "ContextMenuItemSpacer1")
        Me.ContextMenuItemSpacer1.Name = "ContextMenuItemSpacer1"
        '
        'ContextMenuItemNewFolder
        '
        Me.ContextMenuItemNewFolder.AccessibleDescription = Nothing
        Me.ContextMenuItemNewFolder.AccessibleName = Nothing
        resources.ApplyResources(Me.ContextMenuItemNewFolder, "ContextMenuItemNewFolder")
        Me.ContextMenuItemNewFolder.BackgroundImage = Nothing
        Me.ContextMenuItemNewFolder.Name = "ContextMenuItemNewFolder"
        Me.ContextMenuItemNewFolder.ShortcutKeyDisplayString = Nothing
        '
        'ContextMenuItemSpacer
        '
        Me.ContextMenuItemSpacer.AccessibleDescription = Nothing
        Me.ContextMenuItemSpacer.AccessibleName = Nothing
        resources.ApplyResources(Me.ContextMenuItemSpacer, "ContextMenuItemSpacer")
        Me.ContextMenuItemSpacer.Name = "ContextMenuItemSpacer"
        '
        'ContextMenuItemDelete
        '
        Me.ContextMenuItemDelete.AccessibleDescription = Nothing
        Me.ContextMenuItemDelete.AccessibleName = Nothing
        resources.ApplyResources(Me.ContextMenuItemDelete, "ContextMenuItemDelete")
        Me.ContextMenuItemDelete.BackgroundImage = Nothing
        Me.ContextMenuItemDelete.Name = "ContextMenuItemDelete"
        Me.ContextMenuItemDelete.ShortcutKeyDisplayString = Nothing
        '
        'ImageListTreeView
        '
        Me.ImageListTreeView.ImageStream = CType(resources.GetObject("ImageListTreeView.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListTreeView.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListTreeView.Images.SetKeyName(0, "Folder")
        Me.ImageListTreeView.Images.SetKeyName(1, "Drive")
        Me.ImageListTreeView.Images.SetKeyName(2, "FolderOpen")
        Me.ImageListTreeView.Images.SetKeyName(3, "VolumeHidden")
        Me.ImageListTreeView.Images.SetKeyName(4, "Volume")
        Me.ImageListTreeView.Images.SetKeyName(5, "VolumeNotAccessible")
        '
        'ListView
        '
        Me.ListView.AccessibleDescription = Nothing
        Me.ListView.AccessibleName = Nothing
        resources.ApplyResources(Me.ListView, "ListView")
        Me.ListView.BackgroundImage = Nothing
        Me.ListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeaderName, Me.ColumnHeaderFileSize, Me.ColumnHeaderAttributes, Me.ColumnHeaderFileTime})
        Me.ListView.ContextMenuStrip = Me.ContextMenuForListViewAndTreeView
        Me.ListView.Font = Nothing
        Me.HelpProvider1.SetHelpKeyword(Me.ListView, Nothing)
        Me.HelpProvider1.SetHelpNavigator(Me.ListView, CType(resources.GetObject("ListView.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.ListView, Nothing)
        Me.ListView.Name = "ListView"
        Me.HelpProvider1.SetShowHelp(Me.ListView, CType(resources.GetObject("ListView.ShowHelp"), Boolean))
        Me.ListView.SmallImageList = Me.ImageListFileIcons
        Me.ListView.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.ListView.UseCompatibleStateImageBehavior = False
        Me.ListView.View = System.Windows.Forms.View.Details
        '
        'ColumnHeaderName
        '
        resources.ApplyResources(Me.ColumnHeaderName, "ColumnHeaderName")
        '
        'ColumnHeaderFileSize
        '
        resources.ApplyResources(Me.ColumnHeaderFileSize, "ColumnHeaderFileSize")
        '
        'ColumnHeaderAttributes
        '
        resources.ApplyResources(Me.ColumnHeaderAttributes, "ColumnHeaderAttributes")
        '
        'ColumnHeaderFileTime
        '
        resources.ApplyResources(Me.ColumnHeaderFileTime, "ColumnHeaderFileTime")
        '
        'ImageListFileIcons
        '
        Me.ImageListFileIcons.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        resources.ApplyResources(Me.ImageListFileIcons, "ImageListFileIcons")
        Me.ImageListFileIcons.TransparentColor = System.Drawing.Color.Transparent
        '
        'ImageListTreeViewIcons
        '
        Me.ImageListTreeViewIcons.ImageStream = CType(resources.GetObject("ImageListTreeViewIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListTreeViewIcons.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListTreeViewIcons.Images.SetKeyName(0, "Folder")
        Me.ImageListTreeViewIcons.Images.SetKeyName(1, "Drive")
        Me.ImageListTreeViewIcons.Images.SetKeyName(2, "FolderOpen")
        Me.ImageListTreeViewIcons.Images.SetKeyName(3, "VolumeHidden")
        Me.ImageListTreeViewIcons.Images.SetKeyName(4, "Volume")
        Me.ImageListTreeViewIcons.Images.SetKeyName(5, "VolumeNotAccessible")
        '
        'TableLayoutPanel
        '
        Me.TableLayoutPanel.AccessibleDescription = Nothing
        Me.TableLayoutPanel.AccessibleName = Nothing
        resources.ApplyResources(Me.TableLayoutPanel, "TableLayoutPanel")
        Me.TableLayoutPanel.BackgroundImage = Nothing
        Me.TableLayoutPanel.Controls.Add(Me.ToolStrip, 0, 0)
        Me.TableLayoutPanel.Controls.Add(Me.StatusStrip, 0, 3)
        Me.TableLayoutPanel.Controls.Add(Me.SplitContainer, 0, 2)
        Me.TableLayoutPanel.Controls.Add(Me.TextBoxAddress, 0, 1)
        Me.TableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel.Font = Nothing
        Me.HelpProvider1.SetHelpKeyword(Me.TableLayoutPanel, Nothing)
        Me.HelpProvider1.SetHelpNavigator(Me.TableLayoutPanel, CType(resources.GetObject("TableLayoutPanel.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.TableLayoutPanel, Nothing)
        Me.TableLayoutPanel.Name = "TableLayoutPanel"
        Me.HelpProvider1.SetShowHelp(Me.TableLayoutPanel, CType(resources.GetObject("TableLayoutPanel.ShowHelp"), Boolean))
        '
        'ToolStrip
        '
        Me.ToolStrip.AccessibleDescription = Nothing
        Me.ToolStrip.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStrip, "ToolStrip")
        Me.ToolStrip.BackgroundImage = Nothing
        Me.ToolStrip.Font = Nothing
        Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.HelpProvider1.SetHelpKeyword(Me.ToolStrip, Nothing)
        Me.HelpProvider1.SetHelpNavigator(Me.ToolStrip, CType(resources.GetObject("ToolStrip.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.ToolStrip, Nothing)
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripDropDownButtonOrganize, Me.ToolStripButtonSaveDiskImage, Me.ToolStripButtonCopyFromVolume, Me.ToolStripButtonCopyFileToVolume})
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.HelpProvider1.SetShowHelp(Me.ToolStrip, CType(resources.GetObject("ToolStrip.ShowHelp"), Boolean))
        Me.ToolStrip.ShowItemToolTips = False
        '
        'ToolStripDropDownButtonOrganize
        '
        Me.ToolStripDropDownButtonOrganize.AccessibleDescription = Nothing
        Me.ToolStripDropDownButtonOrganize.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripDropDownButtonOrganize, "ToolStripDropDownButtonOrganize")
        Me.ToolStripDropDownButtonOrganize.BackgroundImage = Nothing
        Me.ToolStripDropDownButtonOrganize.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemNewFolder, Me.ToolStripMenuItemSpacer1, Me.ToolStripMenuItemDelete, Me.ToolStripMenuItemSpacer2, Me.ToolStripMenuItemDeleteSelectAll})
        Me.ToolStripDropDownButtonOrganize.Name = "ToolStripDropDownButtonOrganize"
        '
        'ToolStripMenuItemNewFolder
        '
        Me.ToolStripMenuItemNewFolder.AccessibleDescription = Nothing
        Me.ToolStripMenuItemNewFolder.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripMenuItemNewFolder, "ToolStripMenuItemNewFolder")
        Me.ToolStripMenuItemNewFolder.BackgroundImage = Nothing
        Me.ToolStripMenuItemNewFolder.Name = "ToolStripMenuItemNewFolder"
        Me.ToolStripMenuItemNewFolder.ShortcutKeyDisplayString = Nothing
        '
        'ToolStripMenuItemSpacer1
        '
        Me.ToolStripMenuItemSpacer1.AccessibleDescription = Nothing
        Me.ToolStripMenuItemSpacer1.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripMenuItemSpacer1, "ToolStripMenuItemSpacer1")
        Me.ToolStripMenuItemSpacer1.Name = "ToolStripMenuItemSpacer1"
        '
        'ToolStripMenuItemDelete
        '
        Me.ToolStripMenuItemDelete.AccessibleDescription = Nothing
        Me.ToolStripMenuItemDelete.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripMenuItemDelete, "ToolStripMenuItemDelete")
        Me.ToolStripMenuItemDelete.BackgroundImage = Nothing
        Me.ToolStripMenuItemDelete.Name = "ToolStripMenuItemDelete"
        Me.ToolStripMenuItemDelete.ShortcutKeyDisplayString = Nothing
        '
        'ToolStripMenuItemSpacer2
        '
        Me.ToolStripMenuItemSpacer2.AccessibleDescription = Nothing
        Me.ToolStripMenuItemSpacer2.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripMenuItemSpacer2, "ToolStripMenuItemSpacer2")
        Me.ToolStripMenuItemSpacer2.Name = "ToolStripMenuItemSpacer2"
        '
        'ToolStripMenuItemDeleteSelectAll
        '
        Me.ToolStripMenuItemDeleteSelectAll.AccessibleDescription = Nothing
        Me.ToolStripMenuItemDeleteSelectAll.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripMenuItemDeleteSelectAll, "ToolStripMenuItemDeleteSelectAll")
        Me.ToolStripMenuItemDeleteSelectAll.BackgroundImage = Nothing
        Me.ToolStripMenuItemDeleteSelectAll.Name = "ToolStripMenuItemDeleteSelectAll"
        Me.ToolStripMenuItemDeleteSelectAll.ShortcutKeyDisplayString = Nothing
        '
        'ToolStripButtonSaveDiskImage
        '
        Me.ToolStripButtonSaveDiskImage.AccessibleDescription = Nothing
        Me.ToolStripButtonSaveDiskImage.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripButtonSaveDiskImage, "ToolStripButtonSaveDiskImage")
        Me.ToolStripButtonSaveDiskImage.BackgroundImage = Nothing
        Me.ToolStripButtonSaveDiskImage.Name = "ToolStripButtonSaveDiskImage"
        '
        'ToolStripButtonCopyFromVolume
        '
        Me.ToolStripButtonCopyFromVolume.AccessibleDescription = Nothing
        Me.ToolStripButtonCopyFromVolume.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripButtonCopyFromVolume, "ToolStripButtonCopyFromVolume")
        Me.ToolStripButtonCopyFromVolume.BackgroundImage = Nothing
        Me.ToolStripButtonCopyFromVolume.Name = "ToolStripButtonCopyFromVolume"
        '
        'ToolStripButtonCopyFileToVolume
        '
        Me.ToolStripButtonCopyFileToVolume.AccessibleDescription = Nothing
        Me.ToolStripButtonCopyFileToVolume.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripButtonCopyFileToVolume, "ToolStripButtonCopyFileToVolume")
        Me.ToolStripButtonCopyFileToVolume.BackgroundImage = Nothing
        Me.ToolStripButtonCopyFileToVolume.Name = "ToolStripButtonCopyFileToVolume"
        '
        'StatusStrip
        '
        Me.StatusStrip.AccessibleDescription = Nothing
        Me.StatusStrip.AccessibleName = Nothing
        resources.ApplyResources(Me.StatusStrip, "StatusStrip")
        Me.StatusStrip.BackgroundImage = Nothing
        Me.StatusStrip.Font = Nothing
        Me.HelpProvider1.SetHelpKeyword(Me.StatusStrip, Nothing)
        Me.HelpProvider1.SetHelpNavigator(Me.StatusStrip, CType(resources.GetObject("StatusStrip.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.StatusStrip, Nothing)
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusCurrentFolder, Me.ProgressBar})
        Me.StatusStrip.Name = "StatusStrip"
        Me.HelpProvider1.SetShowHelp(Me.StatusStrip, CType(resources.GetObject("StatusStrip.ShowHelp"), Boolean))
        '
        'ToolStripStatusCurrentFolder
        '
        Me.ToolStripStatusCurrentFolder.AccessibleDescription = Nothing
        Me.ToolStripStatusCurrentFolder.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripStatusCurrentFolder, "ToolStripStatusCurrentFolder")
        Me.ToolStripStatusCurrentFolder.BackgroundImage = Nothing
        Me.ToolStripStatusCurrentFolder.Name = "ToolStripStatusCurrentFolder"
        Me.ToolStripStatusCurrentFolder.Spring = True
        '
        'ProgressBar
        '
        Me.ProgressBar.AccessibleDescription = Nothing
        Me.ProgressBar.AccessibleName = Nothing
        resources.ApplyResources(Me.ProgressBar, "ProgressBar")
        Me.ProgressBar.Name = "ProgressBar"
        '
        'TextBoxAddress
        '
        Me.TextBoxAddress.AccessibleDescription = Nothing
        Me.TextBoxAddress.AccessibleName = Nothing
        resources.ApplyResources(Me.TextBoxAddress, "TextBoxAddress")
        Me.TextBoxAddress.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TextBoxAddress.BackgroundImage = Nothing
        Me.TextBoxAddress.Font = Nothing
        Me.HelpProvider1.SetHelpKeyword(Me.TextBoxAddress, Nothing)
        Me.HelpProvider1.SetHelpNavigator(Me.TextBoxAddress, CType(resources.GetObject("TextBoxAddress.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.TextBoxAddress, Nothing)
        Me.TextBoxAddress.Name = "TextBoxAddress"
        Me.TextBoxAddress.ReadOnly = True
        Me.HelpProvider1.SetShowHelp(Me.TextBoxAddress, CType(resources.GetObject("TextBoxAddress.ShowHelp"), Boolean))
        '
        'FolderBrowserDialog
        '
        resources.ApplyResources(Me.FolderBrowserDialog, "FolderBrowserDialog")
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog"
        resources.ApplyResources(Me.OpenFileDialog, "OpenFileDialog")
        '
        'SaveFileDialog
        '
        resources.ApplyResources(Me.SaveFileDialog, "SaveFileDialog")
        '
        'BackgroundWorkerCopyFoldersToHardDiskEx
        '
        Me.BackgroundWorkerCopyFoldersToHardDiskEx.WorkerReportsProgress = True
        Me.BackgroundWorkerCopyFoldersToHardDiskEx.WorkerSupportsCancellation = True
        '
        'BackgroundWorkerSaveDiskImage
        '
        Me.BackgroundWorkerSaveDiskImage.WorkerReportsProgress = True
        Me.BackgroundWorkerSaveDiskImage.WorkerSupportsCancellation = True
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = Nothing
        '
        'BackgroundWorkerCopyFileToVolume
        '
        Me.BackgroundWorkerCopyFileToVolume.WorkerReportsProgress = True
        Me.BackgroundWorkerCopyFileToVolume.WorkerSupportsCancellation = True
        '
        'FormDeviceExplorer
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.TableLayoutPanel)
        Me.HelpProvider1.SetHelpKeyword(Me, resources.GetString("$this.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me, CType(resources.GetObject("$this.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me, Nothing)
        Me.Name = "FormDeviceExplorer"
        Me.HelpProvider1.SetShowHelp(Me, CType(resources.GetObject("$this.ShowHelp"), Boolean))
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.SplitContainer.Panel1.ResumeLayout(False)
        Me.SplitContainer.Panel2.ResumeLayout(False)
        Me.SplitContainer.ResumeLayout(False)
        Me.ContextMenuForListViewAndTreeView.ResumeLayout(False)
        Me.TableLayoutPanel.ResumeLayout(False)
        Me.TableLayoutPanel.PerformLayout()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents SplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents TreeView As System.Windows.Forms.TreeView
    Friend WithEvents ListView As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeaderName As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderFileSize As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripButtonCopyFromVolume As System.Windows.Forms.ToolStripButton
    Friend WithEvents FolderBrowserDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ProgressBar As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ToolStripStatusCurrentFolder As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripButtonCopyFileToVolume As System.Windows.Forms.ToolStripButton
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolStripButtonSaveDiskImage As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ImageListFileIcons As System.Windows.Forms.ImageList
    Friend WithEvents ImageListTreeViewIcons As System.Windows.Forms.ImageList
    Friend WithEvents ColumnHeaderAttributes As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderFileTime As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolStripDropDownButtonOrganize As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripMenuItemDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageListTreeView As System.Windows.Forms.ImageList
    Friend WithEvents ToolStripMenuItemNewFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemSpacer1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ContextMenuForListViewAndTreeView As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ContextMenuItemNewFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuItemSpacer As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ContextMenuItemDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TextBoxAddress As System.Windows.Forms.TextBox
    Friend WithEvents BackgroundWorkerCopyFoldersToHardDiskEx As System.ComponentModel.BackgroundWorker
    Friend WithEvents BackgroundWorkerSaveDiskImage As System.ComponentModel.BackgroundWorker
    Friend WithEvents ToolStripMenuItemDeleteSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemSpacer2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ContextMenuItemSpacer1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ContextMenuItemCopyToHardDisk As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuItemOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuItemEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuItemEditWithNotepad As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents BackgroundWorkerCopyFileToVolume As System.ComponentModel.BackgroundWorker
    Friend WithEvents ContextMenuItemEditWithOpen As System.Windows.Forms.ToolStripMenuItem
End Class
