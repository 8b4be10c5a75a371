Partial Class FormMain
    Inherits System.Windows.Forms.Form

#Region "Windows-Form-Designer"
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMain))
        Me.TextBoxSETTINGSREG = New System.Windows.Forms.TextBox
        Me.MainMenu = New System.Windows.Forms.MenuStrip
        Me.MNU_FILE = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemOpenDiskImage = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.MNU_FILE_EXIT = New System.Windows.Forms.ToolStripMenuItem
        Me.MNU_DRIVES = New System.Windows.Forms.ToolStripMenuItem
        Me.MNU_DRIVES_REFRESH_TARGET_DRIVES = New System.Windows.Forms.ToolStripMenuItem
        Me.PropertiesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.MNU_EXTRAS = New System.Windows.Forms.ToolStripMenuItem
        Me.MNU_OPTIONS = New System.Windows.Forms.ToolStripMenuItem
        Me.MNU_HELP = New System.Windows.Forms.ToolStripMenuItem
        Me.MNU_HELP_CONTENT = New System.Windows.Forms.ToolStripMenuItem
        Me.MNU_DUMMY = New System.Windows.Forms.ToolStripSeparator
        Me.MNU_EXTRAS_ABOUT = New System.Windows.Forms.ToolStripMenuItem
        Me.Toolbar = New System.Windows.Forms.ToolStrip
        Me.ToolStripButtonRefresh = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonExplorer = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonInstall = New System.Windows.Forms.ToolStripButton
        Me._Toolbar_Button6 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonOpenDiskImage = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonGetImage = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonRestoreImage = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonAdvancedOSConfig = New System.Windows.Forms.ToolStripButton
        Me.TreeView = New System.Windows.Forms.TreeView
        Me.ContextMenuStripDrive = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.PropertiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ImageListTreeView = New System.Windows.Forms.ImageList(Me.components)
        Me.TabControl = New System.Windows.Forms.TabControl
        Me.TabPageAction = New System.Windows.Forms.TabPage
        Me.GroupBoxBIOSUpdate = New System.Windows.Forms.GroupBox
        Me.TextBoxBIOSFiles = New System.Windows.Forms.TextBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.ButtonBIOSUpdateZIPArchive = New System.Windows.Forms.Button
        Me.Label10 = New System.Windows.Forms.Label
        Me.GroupBoxOperatingSystemFiles = New System.Windows.Forms.GroupBox
        Me.ComboBoxOperatingSystemFiles = New System.Windows.Forms.ComboBox
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.ButtonBrowseForOSFile = New System.Windows.Forms.Button
        Me.ButtonBrowserForOSFolder = New System.Windows.Forms.Button
        Me.LabelOperatingSystemFileDescr = New System.Windows.Forms.Label
        Me.GroupBoxActionType = New System.Windows.Forms.GroupBox
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.TextBoxActionDescription = New System.Windows.Forms.Label
        Me.ComboBoxActions = New System.Windows.Forms.ComboBox
        Me.labOSType = New System.Windows.Forms.Label
        Me.TabPageIdentificationFile = New System.Windows.Forms.TabPage
        Me.LabelUserSpecificIDText = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.TextBoxUserSpecificIDText = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.CheckBoxIdentificationFile = New System.Windows.Forms.CheckBox
        Me.TabPageWinCEConfiguration = New System.Windows.Forms.TabPage
        Me.GroupBoxCompression = New System.Windows.Forms.GroupBox
        Me.CheckBoxCompressImage = New System.Windows.Forms.CheckBox
        Me.Image5 = New System.Windows.Forms.PictureBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.GroupBoxSETTINGSREG = New System.Windows.Forms.GroupBox
        Me.ButtonSelectSETTINGSREGPath = New System.Windows.Forms.Button
        Me.CheckBoxSETTINGSREG = New System.Windows.Forms.CheckBox
        Me.imgSettingsReg = New System.Windows.Forms.PictureBox
        Me.GroupBoxSTARTDAT = New System.Windows.Forms.GroupBox
        Me.ButtonConfigureSTARTDAT = New System.Windows.Forms.Button
        Me.LabelSTARTDATAutomaticDescription = New System.Windows.Forms.Label
        Me.RadioButtonDoNotUSESTARTDAT = New System.Windows.Forms.RadioButton
        Me.ButtonSelectSTARTDATPath = New System.Windows.Forms.Button
        Me.RadioButtonUseAUserDefinedSTARTDAT = New System.Windows.Forms.RadioButton
        Me.RadioButtonCreateSTARTDATAutomatically = New System.Windows.Forms.RadioButton
        Me.TextBoxStartDatPath = New System.Windows.Forms.TextBox
        Me.TabPagePartitionsAndData = New System.Windows.Forms.TabPage
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.ButtonRemove = New System.Windows.Forms.Button
        Me.ButtonAdd = New System.Windows.Forms.Button
        Me.ButtonProperties = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.ListViewPartitions = New System.Windows.Forms.ListView
        Me.ListViewPartitionsColumnHeaderNumber = New System.Windows.Forms.ColumnHeader
        Me.ListViewPartitionsColumnHeaderName = New System.Windows.Forms.ColumnHeader
        Me.ListViewPartitionsColumnHeaderSize = New System.Windows.Forms.ColumnHeader
        Me.ListViewPartitionsColumnHeaderData = New System.Windows.Forms.ColumnHeader
        Me.ListViewPartitionsColumnHeaderDestination = New System.Windows.Forms.ColumnHeader
        Me.ListViewPartitionsColumnHeaderHidden = New System.Windows.Forms.ColumnHeader
        Me.ListViewPartitionsColumnHeaderFilesystem = New System.Windows.Forms.ColumnHeader
        Me.ilsTrayicon = New System.Windows.Forms.ImageList(Me.components)
        Me.CommonDialogOpen = New System.Windows.Forms.OpenFileDialog
        Me.CommonDialogSave = New System.Windows.Forms.SaveFileDialog
        Me.BackgroundWorkerRefreshDriveList = New System.ComponentModel.BackgroundWorker
        Me.HelpProvider = New System.Windows.Forms.HelpProvider
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Image2 = New System.Windows.Forms.PictureBox
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.BackgroundWorkerInstallOS = New System.ComponentModel.BackgroundWorker
        Me.BackgroundWorkerCreateImage = New System.ComponentModel.BackgroundWorker
        Me.BackgroundWorkerRestoreImage = New System.ComponentModel.BackgroundWorker
        Me.BackgroundWorkerExtractDiskImage = New System.ComponentModel.BackgroundWorker
        Me.TimerStartDriveListRefresh = New System.Windows.Forms.Timer(Me.components)
        Me.MainMenu.SuspendLayout()
        Me.Toolbar.SuspendLayout()
        Me.ContextMenuStripDrive.SuspendLayout()
        Me.TabControl.SuspendLayout()
        Me.TabPageAction.SuspendLayout()
        Me.GroupBoxBIOSUpdate.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxOperatingSystemFiles.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxActionType.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageIdentificationFile.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageWinCEConfiguration.SuspendLayout()
        Me.GroupBoxCompression.SuspendLayout()
        CType(Me.Image5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxSETTINGSREG.SuspendLayout()
        CType(Me.imgSettingsReg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxSTARTDAT.SuspendLayout()
        Me.TabPagePartitionsAndData.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextBoxSETTINGSREG
        '
        Me.TextBoxSETTINGSREG.AcceptsReturn = True
        Me.TextBoxSETTINGSREG.AccessibleDescription = Nothing
        Me.TextBoxSETTINGSREG.AccessibleName = Nothing
        resources.ApplyResources(Me.TextBoxSETTINGSREG, "TextBoxSETTINGSREG")
        Me.TextBoxSETTINGSREG.BackColor = System.Drawing.Color.White
        Me.TextBoxSETTINGSREG.BackgroundImage = Nothing
        Me.TextBoxSETTINGSREG.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBoxSETTINGSREG.Font = Nothing
        Me.TextBoxSETTINGSREG.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider.SetHelpKeyword(Me.TextBoxSETTINGSREG, resources.GetString("TextBoxSETTINGSREG.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me.TextBoxSETTINGSREG, CType(resources.GetObject("TextBoxSETTINGSREG.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.TextBoxSETTINGSREG, Nothing)
        Me.TextBoxSETTINGSREG.Name = "TextBoxSETTINGSREG"
        Me.HelpProvider.SetShowHelp(Me.TextBoxSETTINGSREG, CType(resources.GetObject("TextBoxSETTINGSREG.ShowHelp"), Boolean))
        '
        'MainMenu
        '
        Me.MainMenu.AccessibleDescription = Nothing
        Me.MainMenu.AccessibleName = Nothing
        resources.ApplyResources(Me.MainMenu, "MainMenu")
        Me.MainMenu.BackColor = System.Drawing.SystemColors.Control
        Me.MainMenu.BackgroundImage = Nothing
        Me.MainMenu.Font = Nothing
        Me.HelpProvider.SetHelpKeyword(Me.MainMenu, Nothing)
        Me.HelpProvider.SetHelpNavigator(Me.MainMenu, CType(resources.GetObject("MainMenu.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.MainMenu, Nothing)
        Me.MainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNU_FILE, Me.MNU_DRIVES, Me.MNU_EXTRAS, Me.MNU_HELP})
        Me.MainMenu.Name = "MainMenu"
        Me.MainMenu.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.HelpProvider.SetShowHelp(Me.MainMenu, CType(resources.GetObject("MainMenu.ShowHelp"), Boolean))
        '
        'MNU_FILE
        '
        Me.MNU_FILE.AccessibleDescription = Nothing
        Me.MNU_FILE.AccessibleName = Nothing
        resources.ApplyResources(Me.MNU_FILE, "MNU_FILE")
        Me.MNU_FILE.BackColor = System.Drawing.SystemColors.Control
        Me.MNU_FILE.BackgroundImage = Nothing
        Me.MNU_FILE.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemOpenDiskImage, Me.ToolStripMenuItem1, Me.MNU_FILE_EXIT})
        Me.MNU_FILE.Name = "MNU_FILE"
        Me.MNU_FILE.ShortcutKeyDisplayString = Nothing
        '
        'ToolStripMenuItemOpenDiskImage
        '
        Me.ToolStripMenuItemOpenDiskImage.AccessibleDescription = Nothing
        Me.ToolStripMenuItemOpenDiskImage.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripMenuItemOpenDiskImage, "ToolStripMenuItemOpenDiskImage")
        Me.ToolStripMenuItemOpenDiskImage.BackgroundImage = Nothing
        Me.ToolStripMenuItemOpenDiskImage.Name = "ToolStripMenuItemOpenDiskImage"
        Me.ToolStripMenuItemOpenDiskImage.ShortcutKeyDisplayString = Nothing
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.AccessibleDescription = Nothing
        Me.ToolStripMenuItem1.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        '
        'MNU_FILE_EXIT
        '
        Me.MNU_FILE_EXIT.AccessibleDescription = Nothing
        Me.MNU_FILE_EXIT.AccessibleName = Nothing
        resources.ApplyResources(Me.MNU_FILE_EXIT, "MNU_FILE_EXIT")
        Me.MNU_FILE_EXIT.BackgroundImage = Nothing
        Me.MNU_FILE_EXIT.Name = "MNU_FILE_EXIT"
        Me.MNU_FILE_EXIT.ShortcutKeyDisplayString = Nothing
        '
        'MNU_DRIVES
        '
        Me.MNU_DRIVES.AccessibleDescription = Nothing
        Me.MNU_DRIVES.AccessibleName = Nothing
        resources.ApplyResources(Me.MNU_DRIVES, "MNU_DRIVES")
        Me.MNU_DRIVES.BackgroundImage = Nothing
        Me.MNU_DRIVES.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNU_DRIVES_REFRESH_TARGET_DRIVES, Me.PropertiesToolStripMenuItem1})
        Me.MNU_DRIVES.Name = "MNU_DRIVES"
        Me.MNU_DRIVES.ShortcutKeyDisplayString = Nothing
        '
        'MNU_DRIVES_REFRESH_TARGET_DRIVES
        '
        Me.MNU_DRIVES_REFRESH_TARGET_DRIVES.AccessibleDescription = Nothing
        Me.MNU_DRIVES_REFRESH_TARGET_DRIVES.AccessibleName = Nothing
        resources.ApplyResources(Me.MNU_DRIVES_REFRESH_TARGET_DRIVES, "MNU_DRIVES_REFRESH_TARGET_DRIVES")
        Me.MNU_DRIVES_REFRESH_TARGET_DRIVES.BackgroundImage = Nothing
        Me.MNU_DRIVES_REFRESH_TARGET_DRIVES.Name = "MNU_DRIVES_REFRESH_TARGET_DRIVES"
        Me.MNU_DRIVES_REFRESH_TARGET_DRIVES.ShortcutKeyDisplayString = Nothing
        '
        'PropertiesToolStripMenuItem1
        '
        Me.PropertiesToolStripMenuItem1.AccessibleDescription = Nothing
        Me.PropertiesToolStripMenuItem1.AccessibleName = Nothing
        resources.ApplyResources(Me.PropertiesToolStripMenuItem1, "PropertiesToolStripMenuItem1")
        Me.PropertiesToolStripMenuItem1.BackgroundImage = Nothing
        Me.PropertiesToolStripMenuItem1.Name = "PropertiesToolStripMenuItem1"
        Me.PropertiesToolStripMenuItem1.ShortcutKeyDisplayString = Nothing
        '
        'MNU_EXTRAS
        '
        Me.MNU_EXTRAS.AccessibleDescription = Nothing
        Me.MNU_EXTRAS.AccessibleName = Nothing
        resources.ApplyResources(Me.MNU_EXTRAS, "MNU_EXTRAS")
        Me.MNU_EXTRAS.BackgroundImage = Nothing
        Me.MNU_EXTRAS.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNU_OPTIONS})
        Me.MNU_EXTRAS.Name = "MNU_EXTRAS"
        Me.MNU_EXTRAS.ShortcutKeyDisplayString = Nothing
        '
        'MNU_OPTIONS
        '
        Me.MNU_OPTIONS.AccessibleDescription = Nothing
        Me.MNU_OPTIONS.AccessibleName = Nothing
        resources.ApplyResources(Me.MNU_OPTIONS, "MNU_OPTIONS")
        Me.MNU_OPTIONS.BackgroundImage = Nothing
        Me.MNU_OPTIONS.Name = "MNU_OPTIONS"
        Me.MNU_OPTIONS.ShortcutKeyDisplayString = Nothing
        '
        'MNU_HELP
        '
        Me.MNU_HELP.AccessibleDescription = Nothing
        Me.MNU_HELP.AccessibleName = Nothing
        resources.ApplyResources(Me.MNU_HELP, "MNU_HELP")
        Me.MNU_HELP.BackgroundImage = Nothing
        Me.MNU_HELP.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNU_HELP_CONTENT, Me.MNU_DUMMY, Me.MNU_EXTRAS_ABOUT})
        Me.MNU_HELP.Name = "MNU_HELP"
        Me.MNU_HELP.ShortcutKeyDisplayString = Nothing
        '
        'MNU_HELP_CONTENT
        '
        Me.MNU_HELP_CONTENT.AccessibleDescription = Nothing
        Me.MNU_HELP_CONTENT.AccessibleName = Nothing
        resources.ApplyResources(Me.MNU_HELP_CONTENT, "MNU_HELP_CONTENT")
        Me.MNU_HELP_CONTENT.BackgroundImage = Nothing
        Me.MNU_HELP_CONTENT.Name = "MNU_HELP_CONTENT"
        Me.MNU_HELP_CONTENT.ShortcutKeyDisplayString = Nothing
        '
        'MNU_DUMMY
        '
        Me.MNU_DUMMY.AccessibleDescription = Nothing
        Me.MNU_DUMMY.AccessibleName = Nothing
        resources.ApplyResources(Me.MNU_DUMMY, "MNU_DUMMY")
        Me.MNU_DUMMY.Name = "MNU_DUMMY"
        '
        'MNU_EXTRAS_ABOUT
        '
        Me.MNU_EXTRAS_ABOUT.AccessibleDescription = Nothing
        Me.MNU_EXTRAS_ABOUT.AccessibleName = Nothing
        resources.ApplyResources(Me.MNU_EXTRAS_ABOUT, "MNU_EXTRAS_ABOUT")
        Me.MNU_EXTRAS_ABOUT.BackgroundImage = Nothing
        Me.MNU_EXTRAS_ABOUT.Name = "MNU_EXTRAS_ABOUT"
        Me.MNU_EXTRAS_ABOUT.ShortcutKeyDisplayString = Nothing
        '
        'Toolbar
        '
        Me.Toolbar.AccessibleDescription = Nothing
        Me.Toolbar.AccessibleName = Nothing
        resources.ApplyResources(Me.Toolbar, "Toolbar")
        Me.Toolbar.BackColor = System.Drawing.SystemColors.Control
        Me.Toolbar.BackgroundImage = Nothing
        Me.Toolbar.Font = Nothing
        Me.Toolbar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.HelpProvider.SetHelpKeyword(Me.Toolbar, resources.GetString("Toolbar.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me.Toolbar, CType(resources.GetObject("Toolbar.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.Toolbar, Nothing)
        Me.Toolbar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonRefresh, Me.ToolStripButtonExplorer, Me.ToolStripButtonInstall, Me._Toolbar_Button6, Me.ToolStripButtonOpenDiskImage, Me.ToolStripButtonGetImage, Me.ToolStripButtonRestoreImage, Me.ToolStripSeparator1, Me.ToolStripButtonAdvancedOSConfig})
        Me.Toolbar.Name = "Toolbar"
        Me.Toolbar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.HelpProvider.SetShowHelp(Me.Toolbar, CType(resources.GetObject("Toolbar.ShowHelp"), Boolean))
        Me.Toolbar.ShowItemToolTips = False
        '
        'ToolStripButtonRefresh
        '
        Me.ToolStripButtonRefresh.AccessibleDescription = Nothing
        Me.ToolStripButtonRefresh.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripButtonRefresh, "ToolStripButtonRefresh")
        Me.ToolStripButtonRefresh.BackgroundImage = Nothing
        Me.ToolStripButtonRefresh.Margin = New System.Windows.Forms.Padding(10, 1, 0, 2)
        Me.ToolStripButtonRefresh.Name = "ToolStripButtonRefresh"
        '
        'ToolStripButtonExplorer
        '
        Me.ToolStripButtonExplorer.AccessibleDescription = Nothing
        Me.ToolStripButtonExplorer.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripButtonExplorer, "ToolStripButtonExplorer")
        Me.ToolStripButtonExplorer.BackgroundImage = Nothing
        Me.ToolStripButtonExplorer.Name = "ToolStripButtonExplorer"
        '
        'ToolStripButtonInstall
        '
        Me.ToolStripButtonInstall.AccessibleDescription = Nothing
        Me.ToolStripButtonInstall.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripButtonInstall, "ToolStripButtonInstall")
        Me.ToolStripButtonInstall.BackgroundImage = Nothing
        Me.ToolStripButtonInstall.Name = "ToolStripButtonInstall"
        '
        '_Toolbar_Button6
        '
        Me._Toolbar_Button6.AccessibleDescription = Nothing
        Me._Toolbar_Button6.AccessibleName = Nothing
        resources.ApplyResources(Me._Toolbar_Button6, "_Toolbar_Button6")
        Me._Toolbar_Button6.Name = "_Toolbar_Button6"
        '
        'ToolStripButtonOpenDiskImage
        '
        Me.ToolStripButtonOpenDiskImage.AccessibleDescription = Nothing
        Me.ToolStripButtonOpenDiskImage.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripButtonOpenDiskImage, "ToolStripButtonOpenDiskImage")
        Me.ToolStripButtonOpenDiskImage.BackgroundImage = Nothing
        Me.ToolStripButtonOpenDiskImage.Name = "ToolStripButtonOpenDiskImage"
        '
        'ToolStripButtonGetImage
        '
        Me.ToolStripButtonGetImage.AccessibleDescription = Nothing
        Me.ToolStripButtonGetImage.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripButtonGetImage, "ToolStripButtonGetImage")
        Me.ToolStripButtonGetImage.BackgroundImage = Nothing
        Me.ToolStripButtonGetImage.Name = "ToolStripButtonGetImage"
        '
        'ToolStripButtonRestoreImage
        '
        Me.ToolStripButtonRestoreImage.AccessibleDescription = Nothing
        Me.ToolStripButtonRestoreImage.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripButtonRestoreImage, "ToolStripButtonRestoreImage")
        Me.ToolStripButtonRestoreImage.BackgroundImage = Nothing
        Me.ToolStripButtonRestoreImage.Name = "ToolStripButtonRestoreImage"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.AccessibleDescription = Nothing
        Me.ToolStripSeparator1.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'ToolStripButtonAdvancedOSConfig
        '
        Me.ToolStripButtonAdvancedOSConfig.AccessibleDescription = Nothing
        Me.ToolStripButtonAdvancedOSConfig.AccessibleName = Nothing
        resources.ApplyResources(Me.ToolStripButtonAdvancedOSConfig, "ToolStripButtonAdvancedOSConfig")
        Me.ToolStripButtonAdvancedOSConfig.BackgroundImage = Nothing
        Me.ToolStripButtonAdvancedOSConfig.CheckOnClick = True
        Me.ToolStripButtonAdvancedOSConfig.Name = "ToolStripButtonAdvancedOSConfig"
        '
        'TreeView
        '
        Me.TreeView.AccessibleDescription = Nothing
        Me.TreeView.AccessibleName = Nothing
        resources.ApplyResources(Me.TreeView, "TreeView")
        Me.TreeView.BackgroundImage = Nothing
        Me.TreeView.ContextMenuStrip = Me.ContextMenuStripDrive
        Me.HelpProvider.SetHelpKeyword(Me.TreeView, resources.GetString("TreeView.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me.TreeView, CType(resources.GetObject("TreeView.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.TreeView, Nothing)
        Me.TreeView.HideSelection = False
        Me.TreeView.ImageList = Me.ImageListTreeView
        Me.TreeView.Name = "TreeView"
        Me.HelpProvider.SetShowHelp(Me.TreeView, CType(resources.GetObject("TreeView.ShowHelp"), Boolean))
        '
        'ContextMenuStripDrive
        '
        Me.ContextMenuStripDrive.AccessibleDescription = Nothing
        Me.ContextMenuStripDrive.AccessibleName = Nothing
        resources.ApplyResources(Me.ContextMenuStripDrive, "ContextMenuStripDrive")
        Me.ContextMenuStripDrive.BackgroundImage = Nothing
        Me.ContextMenuStripDrive.Font = Nothing
        Me.HelpProvider.SetHelpKeyword(Me.ContextMenuStripDrive, Nothing)
        Me.HelpProvider.SetHelpNavigator(Me.ContextMenuStripDrive, CType(resources.GetObject("ContextMenuStripDrive.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.ContextMenuStripDrive, Nothing)
        Me.ContextMenuStripDrive.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PropertiesToolStripMenuItem})
        Me.ContextMenuStripDrive.Name = "ContextMenuStripDrive"
        Me.ContextMenuStripDrive.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.HelpProvider.SetShowHelp(Me.ContextMenuStripDrive, CType(resources.GetObject("ContextMenuStripDrive.ShowHelp"), Boolean))
        '
        'PropertiesToolStripMenuItem
        '
        Me.PropertiesToolStripMenuItem.AccessibleDescription = Nothing
        Me.PropertiesToolStripMenuItem.AccessibleName = Nothing
        resources.ApplyResources(Me.PropertiesToolStripMenuItem, "PropertiesToolStripMenuItem")
        Me.PropertiesToolStripMenuItem.BackgroundImage = Nothing
        Me.PropertiesToolStripMenuItem.Name = "PropertiesToolStripMenuItem"
        Me.PropertiesToolStripMenuItem.ShortcutKeyDisplayString = Nothing
        '
        'ImageListTreeView
        '
        Me.ImageListTreeView.ImageStream = CType(resources.GetObject("ImageListTreeView.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListTreeView.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageListTreeView.Images.SetKeyName(0, "Computer")
        Me.ImageListTreeView.Images.SetKeyName(1, "Drive")
        Me.ImageListTreeView.Images.SetKeyName(2, "Unknown")
        Me.ImageListTreeView.Images.SetKeyName(3, "NoAccess")
        '
        'TabControl
        '
        Me.TabControl.AccessibleDescription = Nothing
        Me.TabControl.AccessibleName = Nothing
        resources.ApplyResources(Me.TabControl, "TabControl")
        Me.TabControl.BackgroundImage = Nothing
        Me.TabControl.Controls.Add(Me.TabPageAction)
        Me.TabControl.Controls.Add(Me.TabPageIdentificationFile)
        Me.TabControl.Controls.Add(Me.TabPageWinCEConfiguration)
        Me.TabControl.Controls.Add(Me.TabPagePartitionsAndData)
        Me.HelpProvider.SetHelpKeyword(Me.TabControl, resources.GetString("TabControl.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me.TabControl, CType(resources.GetObject("TabControl.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.TabControl, resources.GetString("TabControl.HelpString"))
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 1
        Me.HelpProvider.SetShowHelp(Me.TabControl, CType(resources.GetObject("TabControl.ShowHelp"), Boolean))
        '
        'TabPageAction
        '
        Me.TabPageAction.AccessibleDescription = Nothing
        Me.TabPageAction.AccessibleName = Nothing
        resources.ApplyResources(Me.TabPageAction, "TabPageAction")
        Me.TabPageAction.BackgroundImage = Nothing
        Me.TabPageAction.Controls.Add(Me.GroupBoxBIOSUpdate)
        Me.TabPageAction.Controls.Add(Me.GroupBoxOperatingSystemFiles)
        Me.TabPageAction.Controls.Add(Me.GroupBoxActionType)
        Me.TabPageAction.Font = Nothing
        Me.HelpProvider.SetHelpKeyword(Me.TabPageAction, resources.GetString("TabPageAction.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me.TabPageAction, CType(resources.GetObject("TabPageAction.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.TabPageAction, Nothing)
        Me.TabPageAction.Name = "TabPageAction"
        Me.HelpProvider.SetShowHelp(Me.TabPageAction, CType(resources.GetObject("TabPageAction.ShowHelp"), Boolean))
        Me.TabPageAction.UseVisualStyleBackColor = True
        '
        'GroupBoxBIOSUpdate
        '
        Me.GroupBoxBIOSUpdate.AccessibleDescription = Nothing
        Me.GroupBoxBIOSUpdate.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBoxBIOSUpdate, "GroupBoxBIOSUpdate")
        Me.GroupBoxBIOSUpdate.BackgroundImage = Nothing
        Me.GroupBoxBIOSUpdate.Controls.Add(Me.TextBoxBIOSFiles)
        Me.GroupBoxBIOSUpdate.Controls.Add(Me.PictureBox2)
        Me.GroupBoxBIOSUpdate.Controls.Add(Me.ButtonBIOSUpdateZIPArchive)
        Me.GroupBoxBIOSUpdate.Controls.Add(Me.Label10)
        Me.GroupBoxBIOSUpdate.Font = Nothing
        Me.HelpProvider.SetHelpKeyword(Me.GroupBoxBIOSUpdate, resources.GetString("GroupBoxBIOSUpdate.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me.GroupBoxBIOSUpdate, CType(resources.GetObject("GroupBoxBIOSUpdate.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.GroupBoxBIOSUpdate, Nothing)
        Me.GroupBoxBIOSUpdate.Name = "GroupBoxBIOSUpdate"
        Me.HelpProvider.SetShowHelp(Me.GroupBoxBIOSUpdate, CType(resources.GetObject("GroupBoxBIOSUpdate.ShowHelp"), Boolean))
        Me.GroupBoxBIOSUpdate.TabStop = False
        '
        'TextBoxBIOSFiles
        '
        Me.TextBoxBIOSFiles.AccessibleDescription = Nothing
        Me.TextBoxBIOSFiles.AccessibleName = Nothing
        resources.ApplyResources(Me.TextBoxBIOSFiles, "TextBoxBIOSFiles")
        Me.TextBoxBIOSFiles.BackgroundImage = Nothing
        Me.TextBoxBIOSFiles.Font = Nothing
        Me.HelpProvider.SetHelpKeyword(Me.TextBoxBIOSFiles, resources.GetString("TextBoxBIOSFiles.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me.TextBoxBIOSFiles, CType(resources.GetObject("TextBoxBIOSFiles.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.TextBoxBIOSFiles, Nothing)
        Me.TextBoxBIOSFiles.Name = "TextBoxBIOSFiles"
        Me.HelpProvider.SetShowHelp(Me.TextBoxBIOSFiles, CType(resources.GetObject("TextBoxBIOSFiles.ShowHelp"), Boolean))
        '
        'PictureBox2
        '
        Me.PictureBox2.AccessibleDescription = Nothing
        Me.PictureBox2.AccessibleName = Nothing
        resources.ApplyResources(Me.PictureBox2, "PictureBox2")
        Me.PictureBox2.BackgroundImage = Nothing
        Me.PictureBox2.Font = Nothing
        Me.HelpProvider.SetHelpKeyword(Me.PictureBox2, resources.GetString("PictureBox2.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me.PictureBox2, CType(resources.GetObject("PictureBox2.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.PictureBox2, Nothing)
        Me.PictureBox2.ImageLocation = Nothing
        Me.PictureBox2.Name = "PictureBox2"
        Me.HelpProvider.SetShowHelp(Me.PictureBox2, CType(resources.GetObject("PictureBox2.ShowHelp"), Boolean))
        Me.PictureBox2.TabStop = False
        '
        'ButtonBIOSUpdateZIPArchive
        '
        Me.ButtonBIOSUpdateZIPArchive.AccessibleDescription = Nothing
        Me.ButtonBIOSUpdateZIPArchive.AccessibleName = Nothing
        resources.ApplyResources(Me.ButtonBIOSUpdateZIPArchive, "ButtonBIOSUpdateZIPArchive")
        Me.ButtonBIOSUpdateZIPArchive.BackgroundImage = Nothing
        Me.ButtonBIOSUpdateZIPArchive.Font = Nothing
        Me.HelpProvider.SetHelpKeyword(Me.ButtonBIOSUpdateZIPArchive, Nothing)
        Me.HelpProvider.SetHelpNavigator(Me.ButtonBIOSUpdateZIPArchive, CType(resources.GetObject("ButtonBIOSUpdateZIPArchive.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.ButtonBIOSUpdateZIPArchive, Nothing)
        Me.ButtonBIOSUpdateZIPArchive.Name = "ButtonBIOSUpdateZIPArchive"
        Me.HelpProvider.SetShowHelp(Me.ButtonBIOSUpdateZIPArchive, CType(resources.GetObject("ButtonBIOSUpdateZIPArchive.ShowHelp"), Boolean))
        Me.ButtonBIOSUpdateZIPArchive.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AccessibleDescription = Nothing
        Me.Label10.AccessibleName = Nothing
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider.SetHelpKeyword(Me.Label10, resources.GetString("Label10.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me.Label10, CType(resources.GetObject("Label10.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.Label10, Nothing)
        Me.Label10.Name = "Label10"
        Me.HelpProvider.SetShowHelp(Me.Label10, CType(resources.GetObject("Label10.ShowHelp"), Boolean))
        '
        'GroupBoxOperatingSystemFiles
        '
        Me.GroupBoxOperatingSystemFiles.AccessibleDescription = Nothing
        Me.GroupBoxOperatingSystemFiles.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBoxOperatingSystemFiles, "GroupBoxOperatingSystemFiles")
        Me.GroupBoxOperatingSystemFiles.BackgroundImage = Nothing
        Me.GroupBoxOperatingSystemFiles.Controls.Add(Me.ComboBoxOperatingSystemFiles)
        Me.GroupBoxOperatingSystemFiles.Controls.Add(Me.PictureBox4)
        Me.GroupBoxOperatingSystemFiles.Controls.Add(Me.ButtonBrowseForOSFile)
        Me.GroupBoxOperatingSystemFiles.Controls.Add(Me.ButtonBrowserForOSFolder)
        Me.GroupBoxOperatingSystemFiles.Controls.Add(Me.LabelOperatingSystemFileDescr)
        Me.GroupBoxOperatingSystemFiles.Font = Nothing
        Me.HelpProvider.SetHelpKeyword(Me.GroupBoxOperatingSystemFiles, resources.GetString("GroupBoxOperatingSystemFiles.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me.GroupBoxOperatingSystemFiles, CType(resources.GetObject("GroupBoxOperatingSystemFiles.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.GroupBoxOperatingSystemFiles, Nothing)
        Me.GroupBoxOperatingSystemFiles.Name = "GroupBoxOperatingSystemFiles"
        Me.HelpProvider.SetShowHelp(Me.GroupBoxOperatingSystemFiles, CType(resources.GetObject("GroupBoxOperatingSystemFiles.ShowHelp"), Boolean))
        Me.GroupBoxOperatingSystemFiles.TabStop = False
        '
        'ComboBoxOperatingSystemFiles
        '
        Me.ComboBoxOperatingSystemFiles.AccessibleDescription = Nothing
        Me.ComboBoxOperatingSystemFiles.AccessibleName = Nothing
        resources.ApplyResources(Me.ComboBoxOperatingSystemFiles, "ComboBoxOperatingSystemFiles")
        Me.ComboBoxOperatingSystemFiles.BackgroundImage = Nothing
        Me.ComboBoxOperatingSystemFiles.Font = Nothing
        Me.ComboBoxOperatingSystemFiles.FormattingEnabled = True
        Me.HelpProvider.SetHelpKeyword(Me.ComboBoxOperatingSystemFiles, resources.GetString("ComboBoxOperatingSystemFiles.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me.ComboBoxOperatingSystemFiles, CType(resources.GetObject("ComboBoxOperatingSystemFiles.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.ComboBoxOperatingSystemFiles, Nothing)
        Me.ComboBoxOperatingSystemFiles.Name = "ComboBoxOperatingSystemFiles"
        Me.HelpProvider.SetShowHelp(Me.ComboBoxOperatingSystemFiles, CType(resources.GetObject("ComboBoxOperatingSystemFiles.ShowHelp"), Boolean))
        '
        'PictureBox4
        '
        Me.PictureBox4.AccessibleDescription = Nothing
        Me.PictureBox4.AccessibleName = Nothing
        resources.ApplyResources(Me.PictureBox4, "PictureBox4")
        Me.PictureBox4.BackgroundImage = Nothing
        Me.PictureBox4.Font = Nothing
        Me.HelpProvider.SetHelpKeyword(Me.PictureBox4, resources.GetString("PictureBox4.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me.PictureBox4, CType(resources.GetObject("PictureBox4.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.PictureBox4, Nothing)
        Me.PictureBox4.ImageLocation = Nothing
        Me.PictureBox4.Name = "PictureBox4"
        Me.HelpProvider.SetShowHelp(Me.PictureBox4, CType(resources.GetObject("PictureBox4.ShowHelp"), Boolean))
        Me.PictureBox4.TabStop = False
        '
        'ButtonBrowseForOSFile
        '
        Me.ButtonBrowseForOSFile.AccessibleDescription = Nothing
        Me.ButtonBrowseForOSFile.AccessibleName = Nothing
        resources.ApplyResources(Me.ButtonBrowseForOSFile, "ButtonBrowseForOSFile")
        Me.ButtonBrowseForOSFile.BackgroundImage = Nothing
        Me.ButtonBrowseForOSFile.Font = Nothing
        Me.HelpProvider.SetHelpKeyword(Me.ButtonBrowseForOSFile, resources.GetString("ButtonBrowseForOSFile.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me.ButtonBrowseForOSFile, CType(resources.GetObject("ButtonBrowseForOSFile.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.ButtonBrowseForOSFile, Nothing)
        Me.ButtonBrowseForOSFile.Name = "ButtonBrowseForOSFile"
        Me.HelpProvider.SetShowHelp(Me.ButtonBrowseForOSFile, CType(resources.GetObject("ButtonBrowseForOSFile.ShowHelp"), Boolean))
        Me.ButtonBrowseForOSFile.UseVisualStyleBackColor = True
        '
        'ButtonBrowserForOSFolder
        '
        Me.ButtonBrowserForOSFolder.AccessibleDescription = Nothing
        Me.ButtonBrowserForOSFolder.AccessibleName = Nothing
        resources.ApplyResources(Me.ButtonBrowserForOSFolder, "ButtonBrowserForOSFolder")
        Me.ButtonBrowserForOSFolder.BackgroundImage = Nothing
        Me.ButtonBrowserForOSFolder.Font = Nothing
        Me.HelpProvider.SetHelpKeyword(Me.ButtonBrowserForOSFolder, resources.GetString("ButtonBrowserForOSFolder.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me.ButtonBrowserForOSFolder, CType(resources.GetObject("ButtonBrowserForOSFolder.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.ButtonBrowserForOSFolder, Nothing)
        Me.ButtonBrowserForOSFolder.Name = "ButtonBrowserForOSFolder"
        Me.HelpProvider.SetShowHelp(Me.ButtonBrowserForOSFolder, CType(resources.GetObject("ButtonBrowserForOSFolder.ShowHelp"), Boolean))
        Me.ButtonBrowserForOSFolder.UseVisualStyleBackColor = True
        '
        'LabelOperatingSystemFileDescr
        '
        Me.LabelOperatingSystemFileDescr.AccessibleDescription = Nothing
        Me.LabelOperatingSystemFileDescr.AccessibleName = Nothing
        resources.ApplyResources(Me.LabelOperatingSystemFileDescr, "LabelOperatingSystemFileDescr")
        Me.LabelOperatingSystemFileDescr.BackColor = System.Drawing.Color.Transparent
        Me.LabelOperatingSystemFileDescr.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelOperatingSystemFileDescr.Font = Nothing
        Me.LabelOperatingSystemFileDescr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider.SetHelpKeyword(Me.LabelOperatingSystemFileDescr, resources.GetString("LabelOperatingSystemFileDescr.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me.LabelOperatingSystemFileDescr, CType(resources.GetObject("LabelOperatingSystemFileDescr.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.LabelOperatingSystemFileDescr, Nothing)
        Me.LabelOperatingSystemFileDescr.Name = "LabelOperatingSystemFileDescr"
        Me.HelpProvider.SetShowHelp(Me.LabelOperatingSystemFileDescr, CType(resources.GetObject("LabelOperatingSystemFileDescr.ShowHelp"), Boolean))
        '
        'GroupBoxActionType
        '
        Me.GroupBoxActionType.AccessibleDescription = Nothing
        Me.GroupBoxActionType.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBoxActionType, "GroupBoxActionType")
        Me.GroupBoxActionType.BackgroundImage = Nothing
        Me.GroupBoxActionType.Controls.Add(Me.PictureBox6)
        Me.GroupBoxActionType.Controls.Add(Me.Label4)
        Me.GroupBoxActionType.Controls.Add(Me.Label9)
        Me.GroupBoxActionType.Controls.Add(Me.PictureBox3)
        Me.GroupBoxActionType.Controls.Add(Me.TextBoxActionDescription)
        Me.GroupBoxActionType.Controls.Add(Me.ComboBoxActions)
        Me.GroupBoxActionType.Controls.Add(Me.labOSType)
        Me.GroupBoxActionType.Font = Nothing
        Me.HelpProvider.SetHelpKeyword(Me.GroupBoxActionType, resources.GetString("GroupBoxActionType.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me.GroupBoxActionType, CType(resources.GetObject("GroupBoxActionType.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.GroupBoxActionType, Nothing)
        Me.GroupBoxActionType.Name = "GroupBoxActionType"
        Me.HelpProvider.SetShowHelp(Me.GroupBoxActionType, CType(resources.GetObject("GroupBoxActionType.ShowHelp"), Boolean))
        Me.GroupBoxActionType.TabStop = False
        '
        'PictureBox6
        '
        Me.PictureBox6.AccessibleDescription = Nothing
        Me.PictureBox6.AccessibleName = Nothing
        resources.ApplyResources(Me.PictureBox6, "PictureBox6")
        Me.PictureBox6.BackgroundImage = Nothing
        Me.PictureBox6.Font = Nothing
        Me.HelpProvider.SetHelpKeyword(Me.PictureBox6, Nothing)
        Me.HelpProvider.SetHelpNavigator(Me.PictureBox6, CType(resources.GetObject("PictureBox6.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.PictureBox6, Nothing)
        Me.PictureBox6.ImageLocation = Nothing
        Me.PictureBox6.Name = "PictureBox6"
        Me.HelpProvider.SetShowHelp(Me.PictureBox6, CType(resources.GetObject("PictureBox6.ShowHelp"), Boolean))
        Me.PictureBox6.TabStop = False
        '
        'Label4
        '
        Me.Label4.AccessibleDescription = Nothing
        Me.Label4.AccessibleName = Nothing
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Font = Nothing
        Me.HelpProvider.SetHelpKeyword(Me.Label4, resources.GetString("Label4.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me.Label4, CType(resources.GetObject("Label4.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.Label4, Nothing)
        Me.Label4.Name = "Label4"
        Me.HelpProvider.SetShowHelp(Me.Label4, CType(resources.GetObject("Label4.ShowHelp"), Boolean))
        '
        'Label9
        '
        Me.Label9.AccessibleDescription = Nothing
        Me.Label9.AccessibleName = Nothing
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Font = Nothing
        Me.HelpProvider.SetHelpKeyword(Me.Label9, resources.GetString("Label9.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me.Label9, CType(resources.GetObject("Label9.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.Label9, Nothing)
        Me.Label9.Name = "Label9"
        Me.HelpProvider.SetShowHelp(Me.Label9, CType(resources.GetObject("Label9.ShowHelp"), Boolean))
        '
        'PictureBox3
        '
        Me.PictureBox3.AccessibleDescription = Nothing
        Me.PictureBox3.AccessibleName = Nothing
        resources.ApplyResources(Me.PictureBox3, "PictureBox3")
        Me.PictureBox3.BackgroundImage = Nothing
        Me.PictureBox3.Font = Nothing
        Me.HelpProvider.SetHelpKeyword(Me.PictureBox3, resources.GetString("PictureBox3.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me.PictureBox3, CType(resources.GetObject("PictureBox3.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.PictureBox3, Nothing)
        Me.PictureBox3.ImageLocation = Nothing
        Me.PictureBox3.Name = "PictureBox3"
        Me.HelpProvider.SetShowHelp(Me.PictureBox3, CType(resources.GetObject("PictureBox3.ShowHelp"), Boolean))
        Me.PictureBox3.TabStop = False
        '
        'TextBoxActionDescription
        '
        Me.TextBoxActionDescription.AccessibleDescription = Nothing
        Me.TextBoxActionDescription.AccessibleName = Nothing
        resources.ApplyResources(Me.TextBoxActionDescription, "TextBoxActionDescription")
        Me.TextBoxActionDescription.Font = Nothing
        Me.HelpProvider.SetHelpKeyword(Me.TextBoxActionDescription, Nothing)
        Me.HelpProvider.SetHelpNavigator(Me.TextBoxActionDescription, CType(resources.GetObject("TextBoxActionDescription.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.TextBoxActionDescription, Nothing)
        Me.TextBoxActionDescription.Name = "TextBoxActionDescription"
        Me.HelpProvider.SetShowHelp(Me.TextBoxActionDescription, CType(resources.GetObject("TextBoxActionDescription.ShowHelp"), Boolean))
        Me.TextBoxActionDescription.UseMnemonic = False
        '
        'ComboBoxActions
        '
        Me.ComboBoxActions.AccessibleDescription = Nothing
        Me.ComboBoxActions.AccessibleName = Nothing
        resources.ApplyResources(Me.ComboBoxActions, "ComboBoxActions")
        Me.ComboBoxActions.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBoxActions.BackgroundImage = Nothing
        Me.ComboBoxActions.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboBoxActions.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxActions.Font = Nothing
        Me.ComboBoxActions.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider.SetHelpKeyword(Me.ComboBoxActions, resources.GetString("ComboBoxActions.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me.ComboBoxActions, CType(resources.GetObject("ComboBoxActions.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.ComboBoxActions, Nothing)
        Me.ComboBoxActions.Items.AddRange(New Object() {resources.GetString("ComboBoxActions.Items")})
        Me.ComboBoxActions.Name = "ComboBoxActions"
        Me.HelpProvider.SetShowHelp(Me.ComboBoxActions, CType(resources.GetObject("ComboBoxActions.ShowHelp"), Boolean))
        '
        'labOSType
        '
        Me.labOSType.AccessibleDescription = Nothing
        Me.labOSType.AccessibleName = Nothing
        resources.ApplyResources(Me.labOSType, "labOSType")
        Me.labOSType.BackColor = System.Drawing.Color.Transparent
        Me.labOSType.Cursor = System.Windows.Forms.Cursors.Default
        Me.labOSType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider.SetHelpKeyword(Me.labOSType, resources.GetString("labOSType.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me.labOSType, CType(resources.GetObject("labOSType.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.labOSType, Nothing)
        Me.labOSType.Name = "labOSType"
        Me.HelpProvider.SetShowHelp(Me.labOSType, CType(resources.GetObject("labOSType.ShowHelp"), Boolean))
        Me.labOSType.UseMnemonic = False
        '
        'TabPageIdentificationFile
        '
        Me.TabPageIdentificationFile.AccessibleDescription = Nothing
        Me.TabPageIdentificationFile.AccessibleName = Nothing
        resources.ApplyResources(Me.TabPageIdentificationFile, "TabPageIdentificationFile")
        Me.TabPageIdentificationFile.BackgroundImage = Nothing
        Me.TabPageIdentificationFile.Controls.Add(Me.LabelUserSpecificIDText)
        Me.TabPageIdentificationFile.Controls.Add(Me.PictureBox1)
        Me.TabPageIdentificationFile.Controls.Add(Me.TextBoxUserSpecificIDText)
        Me.TabPageIdentificationFile.Controls.Add(Me.Label8)
        Me.TabPageIdentificationFile.Controls.Add(Me.CheckBoxIdentificationFile)
        Me.TabPageIdentificationFile.Font = Nothing
        Me.HelpProvider.SetHelpKeyword(Me.TabPageIdentificationFile, resources.GetString("TabPageIdentificationFile.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me.TabPageIdentificationFile, CType(resources.GetObject("TabPageIdentificationFile.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.TabPageIdentificationFile, Nothing)
        Me.TabPageIdentificationFile.Name = "TabPageIdentificationFile"
        Me.HelpProvider.SetShowHelp(Me.TabPageIdentificationFile, CType(resources.GetObject("TabPageIdentificationFile.ShowHelp"), Boolean))
        Me.TabPageIdentificationFile.UseVisualStyleBackColor = True
        '
        'LabelUserSpecificIDText
        '
        Me.LabelUserSpecificIDText.AccessibleDescription = Nothing
        Me.LabelUserSpecificIDText.AccessibleName = Nothing
        resources.ApplyResources(Me.LabelUserSpecificIDText, "LabelUserSpecificIDText")
        Me.LabelUserSpecificIDText.Font = Nothing
        Me.HelpProvider.SetHelpKeyword(Me.LabelUserSpecificIDText, resources.GetString("LabelUserSpecificIDText.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me.LabelUserSpecificIDText, CType(resources.GetObject("LabelUserSpecificIDText.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.LabelUserSpecificIDText, Nothing)
        Me.LabelUserSpecificIDText.Name = "LabelUserSpecificIDText"
        Me.HelpProvider.SetShowHelp(Me.LabelUserSpecificIDText, CType(resources.GetObject("LabelUserSpecificIDText.ShowHelp"), Boolean))
        '
        'PictureBox1
        '
        Me.PictureBox1.AccessibleDescription = Nothing
        Me.PictureBox1.AccessibleName = Nothing
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.BackgroundImage = Nothing
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureBox1.Font = Nothing
        Me.HelpProvider.SetHelpKeyword(Me.PictureBox1, Nothing)
        Me.HelpProvider.SetHelpNavigator(Me.PictureBox1, CType(resources.GetObject("PictureBox1.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.PictureBox1, Nothing)
        Me.PictureBox1.ImageLocation = Nothing
        Me.PictureBox1.Name = "PictureBox1"
        Me.HelpProvider.SetShowHelp(Me.PictureBox1, CType(resources.GetObject("PictureBox1.ShowHelp"), Boolean))
        Me.PictureBox1.TabStop = False
        '
        'TextBoxUserSpecificIDText
        '
        Me.TextBoxUserSpecificIDText.AcceptsReturn = True
        Me.TextBoxUserSpecificIDText.AccessibleDescription = Nothing
        Me.TextBoxUserSpecificIDText.AccessibleName = Nothing
        resources.ApplyResources(Me.TextBoxUserSpecificIDText, "TextBoxUserSpecificIDText")
        Me.TextBoxUserSpecificIDText.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxUserSpecificIDText.BackgroundImage = Nothing
        Me.TextBoxUserSpecificIDText.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBoxUserSpecificIDText.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "IdentificationFileText", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TextBoxUserSpecificIDText.Font = Nothing
        Me.TextBoxUserSpecificIDText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider.SetHelpKeyword(Me.TextBoxUserSpecificIDText, resources.GetString("TextBoxUserSpecificIDText.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me.TextBoxUserSpecificIDText, CType(resources.GetObject("TextBoxUserSpecificIDText.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.TextBoxUserSpecificIDText, Nothing)
        Me.TextBoxUserSpecificIDText.Name = "TextBoxUserSpecificIDText"
        Me.HelpProvider.SetShowHelp(Me.TextBoxUserSpecificIDText, CType(resources.GetObject("TextBoxUserSpecificIDText.ShowHelp"), Boolean))
        Me.TextBoxUserSpecificIDText.Text = My.MySettings.Default.IdentificationFileText
        '
        'Label8
        '
        Me.Label8.AccessibleDescription = Nothing
        Me.Label8.AccessibleName = Nothing
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider.SetHelpKeyword(Me.Label8, resources.GetString("Label8.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me.Label8, CType(resources.GetObject("Label8.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.Label8, Nothing)
        Me.Label8.Name = "Label8"
        Me.HelpProvider.SetShowHelp(Me.Label8, CType(resources.GetObject("Label8.ShowHelp"), Boolean))
        '
        'CheckBoxIdentificationFile
        '
        Me.CheckBoxIdentificationFile.AccessibleDescription = Nothing
        Me.CheckBoxIdentificationFile.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckBoxIdentificationFile, "CheckBoxIdentificationFile")
        Me.CheckBoxIdentificationFile.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxIdentificationFile.BackgroundImage = Nothing
        Me.CheckBoxIdentificationFile.Checked = My.MySettings.Default.CreateIdentificationFile
        Me.CheckBoxIdentificationFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckBoxIdentificationFile.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "CreateIdentificationFile", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxIdentificationFile.Font = Nothing
        Me.CheckBoxIdentificationFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider.SetHelpKeyword(Me.CheckBoxIdentificationFile, resources.GetString("CheckBoxIdentificationFile.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me.CheckBoxIdentificationFile, CType(resources.GetObject("CheckBoxIdentificationFile.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.CheckBoxIdentificationFile, Nothing)
        Me.CheckBoxIdentificationFile.Name = "CheckBoxIdentificationFile"
        Me.HelpProvider.SetShowHelp(Me.CheckBoxIdentificationFile, CType(resources.GetObject("CheckBoxIdentificationFile.ShowHelp"), Boolean))
        Me.CheckBoxIdentificationFile.UseVisualStyleBackColor = False
        '
        'TabPageWinCEConfiguration
        '
        Me.TabPageWinCEConfiguration.AccessibleDescription = Nothing
        Me.TabPageWinCEConfiguration.AccessibleName = Nothing
        resources.ApplyResources(Me.TabPageWinCEConfiguration, "TabPageWinCEConfiguration")
        Me.TabPageWinCEConfiguration.BackgroundImage = Nothing
        Me.TabPageWinCEConfiguration.Controls.Add(Me.GroupBoxCompression)
        Me.TabPageWinCEConfiguration.Controls.Add(Me.GroupBoxSETTINGSREG)
        Me.TabPageWinCEConfiguration.Controls.Add(Me.GroupBoxSTARTDAT)
        Me.TabPageWinCEConfiguration.Font = Nothing
        Me.HelpProvider.SetHelpKeyword(Me.TabPageWinCEConfiguration, resources.GetString("TabPageWinCEConfiguration.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me.TabPageWinCEConfiguration, CType(resources.GetObject("TabPageWinCEConfiguration.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.TabPageWinCEConfiguration, Nothing)
        Me.TabPageWinCEConfiguration.Name = "TabPageWinCEConfiguration"
        Me.HelpProvider.SetShowHelp(Me.TabPageWinCEConfiguration, CType(resources.GetObject("TabPageWinCEConfiguration.ShowHelp"), Boolean))
        Me.TabPageWinCEConfiguration.UseVisualStyleBackColor = True
        '
        'GroupBoxCompression
        '
        Me.GroupBoxCompression.AccessibleDescription = Nothing
        Me.GroupBoxCompression.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBoxCompression, "GroupBoxCompression")
        Me.GroupBoxCompression.BackgroundImage = Nothing
        Me.GroupBoxCompression.Controls.Add(Me.CheckBoxCompressImage)
        Me.GroupBoxCompression.Controls.Add(Me.Image5)
        Me.GroupBoxCompression.Controls.Add(Me.Label3)
        Me.HelpProvider.SetHelpKeyword(Me.GroupBoxCompression, resources.GetString("GroupBoxCompression.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me.GroupBoxCompression, CType(resources.GetObject("GroupBoxCompression.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.GroupBoxCompression, Nothing)
        Me.GroupBoxCompression.Name = "GroupBoxCompression"
        Me.HelpProvider.SetShowHelp(Me.GroupBoxCompression, CType(resources.GetObject("GroupBoxCompression.ShowHelp"), Boolean))
        Me.GroupBoxCompression.TabStop = False
        '
        'CheckBoxCompressImage
        '
        Me.CheckBoxCompressImage.AccessibleDescription = Nothing
        Me.CheckBoxCompressImage.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckBoxCompressImage, "CheckBoxCompressImage")
        Me.CheckBoxCompressImage.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxCompressImage.BackgroundImage = Nothing
        Me.CheckBoxCompressImage.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckBoxCompressImage.Font = Nothing
        Me.CheckBoxCompressImage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider.SetHelpKeyword(Me.CheckBoxCompressImage, resources.GetString("CheckBoxCompressImage.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me.CheckBoxCompressImage, CType(resources.GetObject("CheckBoxCompressImage.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.CheckBoxCompressImage, Nothing)
        Me.CheckBoxCompressImage.Name = "CheckBoxCompressImage"
        Me.HelpProvider.SetShowHelp(Me.CheckBoxCompressImage, CType(resources.GetObject("CheckBoxCompressImage.ShowHelp"), Boolean))
        Me.CheckBoxCompressImage.UseVisualStyleBackColor = False
        '
        'Image5
        '
        Me.Image5.AccessibleDescription = Nothing
        Me.Image5.AccessibleName = Nothing
        resources.ApplyResources(Me.Image5, "Image5")
        Me.Image5.BackgroundImage = Nothing
        Me.Image5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image5.Font = Nothing
        Me.HelpProvider.SetHelpKeyword(Me.Image5, Nothing)
        Me.HelpProvider.SetHelpNavigator(Me.Image5, CType(resources.GetObject("Image5.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.Image5, Nothing)
        Me.Image5.ImageLocation = Nothing
        Me.Image5.Name = "Image5"
        Me.HelpProvider.SetShowHelp(Me.Image5, CType(resources.GetObject("Image5.ShowHelp"), Boolean))
        Me.Image5.TabStop = False
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = Nothing
        Me.Label3.AccessibleName = Nothing
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider.SetHelpKeyword(Me.Label3, resources.GetString("Label3.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me.Label3, CType(resources.GetObject("Label3.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.Label3, Nothing)
        Me.Label3.Name = "Label3"
        Me.HelpProvider.SetShowHelp(Me.Label3, CType(resources.GetObject("Label3.ShowHelp"), Boolean))
        '
        'GroupBoxSETTINGSREG
        '
        Me.GroupBoxSETTINGSREG.AccessibleDescription = Nothing
        Me.GroupBoxSETTINGSREG.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBoxSETTINGSREG, "GroupBoxSETTINGSREG")
        Me.GroupBoxSETTINGSREG.BackgroundImage = Nothing
        Me.GroupBoxSETTINGSREG.Controls.Add(Me.ButtonSelectSETTINGSREGPath)
        Me.GroupBoxSETTINGSREG.Controls.Add(Me.CheckBoxSETTINGSREG)
        Me.GroupBoxSETTINGSREG.Controls.Add(Me.TextBoxSETTINGSREG)
        Me.GroupBoxSETTINGSREG.Controls.Add(Me.imgSettingsReg)
        Me.HelpProvider.SetHelpKeyword(Me.GroupBoxSETTINGSREG, resources.GetString("GroupBoxSETTINGSREG.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me.GroupBoxSETTINGSREG, CType(resources.GetObject("GroupBoxSETTINGSREG.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.GroupBoxSETTINGSREG, Nothing)
        Me.GroupBoxSETTINGSREG.Name = "GroupBoxSETTINGSREG"
        Me.HelpProvider.SetShowHelp(Me.GroupBoxSETTINGSREG, CType(resources.GetObject("GroupBoxSETTINGSREG.ShowHelp"), Boolean))
        Me.GroupBoxSETTINGSREG.TabStop = False
        '
        'ButtonSelectSETTINGSREGPath
        '
        Me.ButtonSelectSETTINGSREGPath.AccessibleDescription = Nothing
        Me.ButtonSelectSETTINGSREGPath.AccessibleName = Nothing
        resources.ApplyResources(Me.ButtonSelectSETTINGSREGPath, "ButtonSelectSETTINGSREGPath")
        Me.ButtonSelectSETTINGSREGPath.BackgroundImage = Nothing
        Me.ButtonSelectSETTINGSREGPath.Font = Nothing
        Me.HelpProvider.SetHelpKeyword(Me.ButtonSelectSETTINGSREGPath, resources.GetString("ButtonSelectSETTINGSREGPath.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me.ButtonSelectSETTINGSREGPath, CType(resources.GetObject("ButtonSelectSETTINGSREGPath.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.ButtonSelectSETTINGSREGPath, Nothing)
        Me.ButtonSelectSETTINGSREGPath.Name = "ButtonSelectSETTINGSREGPath"
        Me.HelpProvider.SetShowHelp(Me.ButtonSelectSETTINGSREGPath, CType(resources.GetObject("ButtonSelectSETTINGSREGPath.ShowHelp"), Boolean))
        Me.ButtonSelectSETTINGSREGPath.UseVisualStyleBackColor = True
        '
        'CheckBoxSETTINGSREG
        '
        Me.CheckBoxSETTINGSREG.AccessibleDescription = Nothing
        Me.CheckBoxSETTINGSREG.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckBoxSETTINGSREG, "CheckBoxSETTINGSREG")
        Me.CheckBoxSETTINGSREG.BackgroundImage = Nothing
        Me.CheckBoxSETTINGSREG.Font = Nothing
        Me.HelpProvider.SetHelpKeyword(Me.CheckBoxSETTINGSREG, resources.GetString("CheckBoxSETTINGSREG.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me.CheckBoxSETTINGSREG, CType(resources.GetObject("CheckBoxSETTINGSREG.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.CheckBoxSETTINGSREG, Nothing)
        Me.CheckBoxSETTINGSREG.Name = "CheckBoxSETTINGSREG"
        Me.HelpProvider.SetShowHelp(Me.CheckBoxSETTINGSREG, CType(resources.GetObject("CheckBoxSETTINGSREG.ShowHelp"), Boolean))
        Me.CheckBoxSETTINGSREG.UseVisualStyleBackColor = True
        '
        'imgSettingsReg
        '
        Me.imgSettingsReg.AccessibleDescription = Nothing
        Me.imgSettingsReg.AccessibleName = Nothing
        resources.ApplyResources(Me.imgSettingsReg, "imgSettingsReg")
        Me.imgSettingsReg.BackgroundImage = Nothing
        Me.imgSettingsReg.Cursor = System.Windows.Forms.Cursors.Default
        Me.imgSettingsReg.Font = Nothing
        Me.HelpProvider.SetHelpKeyword(Me.imgSettingsReg, Nothing)
        Me.HelpProvider.SetHelpNavigator(Me.imgSettingsReg, CType(resources.GetObject("imgSettingsReg.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.imgSettingsReg, Nothing)
        Me.imgSettingsReg.ImageLocation = Nothing
        Me.imgSettingsReg.Name = "imgSettingsReg"
        Me.HelpProvider.SetShowHelp(Me.imgSettingsReg, CType(resources.GetObject("imgSettingsReg.ShowHelp"), Boolean))
        Me.imgSettingsReg.TabStop = False
        '
        'GroupBoxSTARTDAT
        '
        Me.GroupBoxSTARTDAT.AccessibleDescription = Nothing
        Me.GroupBoxSTARTDAT.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBoxSTARTDAT, "GroupBoxSTARTDAT")
        Me.GroupBoxSTARTDAT.BackgroundImage = Nothing
        Me.GroupBoxSTARTDAT.Controls.Add(Me.ButtonConfigureSTARTDAT)
        Me.GroupBoxSTARTDAT.Controls.Add(Me.LabelSTARTDATAutomaticDescription)
        Me.GroupBoxSTARTDAT.Controls.Add(Me.RadioButtonDoNotUSESTARTDAT)
        Me.GroupBoxSTARTDAT.Controls.Add(Me.ButtonSelectSTARTDATPath)
        Me.GroupBoxSTARTDAT.Controls.Add(Me.RadioButtonUseAUserDefinedSTARTDAT)
        Me.GroupBoxSTARTDAT.Controls.Add(Me.RadioButtonCreateSTARTDATAutomatically)
        Me.GroupBoxSTARTDAT.Controls.Add(Me.TextBoxStartDatPath)
        Me.GroupBoxSTARTDAT.Font = Nothing
        Me.HelpProvider.SetHelpKeyword(Me.GroupBoxSTARTDAT, resources.GetString("GroupBoxSTARTDAT.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me.GroupBoxSTARTDAT, CType(resources.GetObject("GroupBoxSTARTDAT.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.GroupBoxSTARTDAT, Nothing)
        Me.GroupBoxSTARTDAT.Name = "GroupBoxSTARTDAT"
        Me.HelpProvider.SetShowHelp(Me.GroupBoxSTARTDAT, CType(resources.GetObject("GroupBoxSTARTDAT.ShowHelp"), Boolean))
        Me.GroupBoxSTARTDAT.TabStop = False
        '
        'ButtonConfigureSTARTDAT
        '
        Me.ButtonConfigureSTARTDAT.AccessibleDescription = Nothing
        Me.ButtonConfigureSTARTDAT.AccessibleName = Nothing
        resources.ApplyResources(Me.ButtonConfigureSTARTDAT, "ButtonConfigureSTARTDAT")
        Me.ButtonConfigureSTARTDAT.BackgroundImage = Nothing
        Me.ButtonConfigureSTARTDAT.Font = Nothing
        Me.HelpProvider.SetHelpKeyword(Me.ButtonConfigureSTARTDAT, resources.GetString("ButtonConfigureSTARTDAT.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me.ButtonConfigureSTARTDAT, CType(resources.GetObject("ButtonConfigureSTARTDAT.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.ButtonConfigureSTARTDAT, Nothing)
        Me.ButtonConfigureSTARTDAT.Name = "ButtonConfigureSTARTDAT"
        Me.HelpProvider.SetShowHelp(Me.ButtonConfigureSTARTDAT, CType(resources.GetObject("ButtonConfigureSTARTDAT.ShowHelp"), Boolean))
        Me.ButtonConfigureSTARTDAT.UseVisualStyleBackColor = True
        '
        'LabelSTARTDATAutomaticDescription
        '
        Me.LabelSTARTDATAutomaticDescription.AccessibleDescription = Nothing
        Me.LabelSTARTDATAutomaticDescription.AccessibleName = Nothing
        resources.ApplyResources(Me.LabelSTARTDATAutomaticDescription, "LabelSTARTDATAutomaticDescription")
        Me.LabelSTARTDATAutomaticDescription.Font = Nothing
        Me.HelpProvider.SetHelpKeyword(Me.LabelSTARTDATAutomaticDescription, resources.GetString("LabelSTARTDATAutomaticDescription.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me.LabelSTARTDATAutomaticDescription, CType(resources.GetObject("LabelSTARTDATAutomaticDescription.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.LabelSTARTDATAutomaticDescription, Nothing)
        Me.LabelSTARTDATAutomaticDescription.Name = "LabelSTARTDATAutomaticDescription"
        Me.HelpProvider.SetShowHelp(Me.LabelSTARTDATAutomaticDescription, CType(resources.GetObject("LabelSTARTDATAutomaticDescription.ShowHelp"), Boolean))
        Me.LabelSTARTDATAutomaticDescription.UseMnemonic = False
        '
        'RadioButtonDoNotUSESTARTDAT
        '
        Me.RadioButtonDoNotUSESTARTDAT.AccessibleDescription = Nothing
        Me.RadioButtonDoNotUSESTARTDAT.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioButtonDoNotUSESTARTDAT, "RadioButtonDoNotUSESTARTDAT")
        Me.RadioButtonDoNotUSESTARTDAT.BackgroundImage = Nothing
        Me.HelpProvider.SetHelpKeyword(Me.RadioButtonDoNotUSESTARTDAT, resources.GetString("RadioButtonDoNotUSESTARTDAT.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me.RadioButtonDoNotUSESTARTDAT, CType(resources.GetObject("RadioButtonDoNotUSESTARTDAT.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.RadioButtonDoNotUSESTARTDAT, Nothing)
        Me.RadioButtonDoNotUSESTARTDAT.Name = "RadioButtonDoNotUSESTARTDAT"
        Me.HelpProvider.SetShowHelp(Me.RadioButtonDoNotUSESTARTDAT, CType(resources.GetObject("RadioButtonDoNotUSESTARTDAT.ShowHelp"), Boolean))
        Me.RadioButtonDoNotUSESTARTDAT.TabStop = True
        Me.RadioButtonDoNotUSESTARTDAT.UseVisualStyleBackColor = True
        '
        'ButtonSelectSTARTDATPath
        '
        Me.ButtonSelectSTARTDATPath.AccessibleDescription = Nothing
        Me.ButtonSelectSTARTDATPath.AccessibleName = Nothing
        resources.ApplyResources(Me.ButtonSelectSTARTDATPath, "ButtonSelectSTARTDATPath")
        Me.ButtonSelectSTARTDATPath.BackgroundImage = Nothing
        Me.ButtonSelectSTARTDATPath.Font = Nothing
        Me.HelpProvider.SetHelpKeyword(Me.ButtonSelectSTARTDATPath, resources.GetString("ButtonSelectSTARTDATPath.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me.ButtonSelectSTARTDATPath, CType(resources.GetObject("ButtonSelectSTARTDATPath.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.ButtonSelectSTARTDATPath, Nothing)
        Me.ButtonSelectSTARTDATPath.Name = "ButtonSelectSTARTDATPath"
        Me.HelpProvider.SetShowHelp(Me.ButtonSelectSTARTDATPath, CType(resources.GetObject("ButtonSelectSTARTDATPath.ShowHelp"), Boolean))
        Me.ButtonSelectSTARTDATPath.UseVisualStyleBackColor = True
        '
        'RadioButtonUseAUserDefinedSTARTDAT
        '
        Me.RadioButtonUseAUserDefinedSTARTDAT.AccessibleDescription = Nothing
        Me.RadioButtonUseAUserDefinedSTARTDAT.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioButtonUseAUserDefinedSTARTDAT, "RadioButtonUseAUserDefinedSTARTDAT")
        Me.RadioButtonUseAUserDefinedSTARTDAT.BackColor = System.Drawing.Color.Transparent
        Me.RadioButtonUseAUserDefinedSTARTDAT.BackgroundImage = Nothing
        Me.RadioButtonUseAUserDefinedSTARTDAT.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioButtonUseAUserDefinedSTARTDAT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider.SetHelpKeyword(Me.RadioButtonUseAUserDefinedSTARTDAT, resources.GetString("RadioButtonUseAUserDefinedSTARTDAT.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me.RadioButtonUseAUserDefinedSTARTDAT, CType(resources.GetObject("RadioButtonUseAUserDefinedSTARTDAT.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.RadioButtonUseAUserDefinedSTARTDAT, Nothing)
        Me.RadioButtonUseAUserDefinedSTARTDAT.Name = "RadioButtonUseAUserDefinedSTARTDAT"
        Me.HelpProvider.SetShowHelp(Me.RadioButtonUseAUserDefinedSTARTDAT, CType(resources.GetObject("RadioButtonUseAUserDefinedSTARTDAT.ShowHelp"), Boolean))
        Me.RadioButtonUseAUserDefinedSTARTDAT.TabStop = True
        Me.RadioButtonUseAUserDefinedSTARTDAT.UseVisualStyleBackColor = False
        '
        'RadioButtonCreateSTARTDATAutomatically
        '
        Me.RadioButtonCreateSTARTDATAutomatically.AccessibleDescription = Nothing
        Me.RadioButtonCreateSTARTDATAutomatically.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioButtonCreateSTARTDATAutomatically, "RadioButtonCreateSTARTDATAutomatically")
        Me.RadioButtonCreateSTARTDATAutomatically.BackColor = System.Drawing.Color.Transparent
        Me.RadioButtonCreateSTARTDATAutomatically.BackgroundImage = Nothing
        Me.RadioButtonCreateSTARTDATAutomatically.Checked = True
        Me.RadioButtonCreateSTARTDATAutomatically.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioButtonCreateSTARTDATAutomatically.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider.SetHelpKeyword(Me.RadioButtonCreateSTARTDATAutomatically, resources.GetString("RadioButtonCreateSTARTDATAutomatically.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me.RadioButtonCreateSTARTDATAutomatically, CType(resources.GetObject("RadioButtonCreateSTARTDATAutomatically.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.RadioButtonCreateSTARTDATAutomatically, Nothing)
        Me.RadioButtonCreateSTARTDATAutomatically.Name = "RadioButtonCreateSTARTDATAutomatically"
        Me.HelpProvider.SetShowHelp(Me.RadioButtonCreateSTARTDATAutomatically, CType(resources.GetObject("RadioButtonCreateSTARTDATAutomatically.ShowHelp"), Boolean))
        Me.RadioButtonCreateSTARTDATAutomatically.TabStop = True
        Me.RadioButtonCreateSTARTDATAutomatically.UseVisualStyleBackColor = False
        '
        'TextBoxStartDatPath
        '
        Me.TextBoxStartDatPath.AcceptsReturn = True
        Me.TextBoxStartDatPath.AccessibleDescription = Nothing
        Me.TextBoxStartDatPath.AccessibleName = Nothing
        resources.ApplyResources(Me.TextBoxStartDatPath, "TextBoxStartDatPath")
        Me.TextBoxStartDatPath.BackColor = System.Drawing.Color.White
        Me.TextBoxStartDatPath.BackgroundImage = Nothing
        Me.TextBoxStartDatPath.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBoxStartDatPath.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "STARTDATPath", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TextBoxStartDatPath.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider.SetHelpKeyword(Me.TextBoxStartDatPath, resources.GetString("TextBoxStartDatPath.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me.TextBoxStartDatPath, CType(resources.GetObject("TextBoxStartDatPath.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.TextBoxStartDatPath, Nothing)
        Me.TextBoxStartDatPath.Name = "TextBoxStartDatPath"
        Me.HelpProvider.SetShowHelp(Me.TextBoxStartDatPath, CType(resources.GetObject("TextBoxStartDatPath.ShowHelp"), Boolean))
        Me.TextBoxStartDatPath.Text = My.MySettings.Default.STARTDATPath
        '
        'TabPagePartitionsAndData
        '
        Me.TabPagePartitionsAndData.AccessibleDescription = Nothing
        Me.TabPagePartitionsAndData.AccessibleName = Nothing
        resources.ApplyResources(Me.TabPagePartitionsAndData, "TabPagePartitionsAndData")
        Me.TabPagePartitionsAndData.BackgroundImage = Nothing
        Me.TabPagePartitionsAndData.Controls.Add(Me.PictureBox5)
        Me.TabPagePartitionsAndData.Controls.Add(Me.ButtonRemove)
        Me.TabPagePartitionsAndData.Controls.Add(Me.ButtonAdd)
        Me.TabPagePartitionsAndData.Controls.Add(Me.ButtonProperties)
        Me.TabPagePartitionsAndData.Controls.Add(Me.Label2)
        Me.TabPagePartitionsAndData.Controls.Add(Me.ListViewPartitions)
        Me.TabPagePartitionsAndData.Font = Nothing
        Me.HelpProvider.SetHelpKeyword(Me.TabPagePartitionsAndData, resources.GetString("TabPagePartitionsAndData.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me.TabPagePartitionsAndData, CType(resources.GetObject("TabPagePartitionsAndData.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.TabPagePartitionsAndData, Nothing)
        Me.TabPagePartitionsAndData.Name = "TabPagePartitionsAndData"
        Me.HelpProvider.SetShowHelp(Me.TabPagePartitionsAndData, CType(resources.GetObject("TabPagePartitionsAndData.ShowHelp"), Boolean))
        Me.TabPagePartitionsAndData.UseVisualStyleBackColor = True
        '
        'PictureBox5
        '
        Me.PictureBox5.AccessibleDescription = Nothing
        Me.PictureBox5.AccessibleName = Nothing
        resources.ApplyResources(Me.PictureBox5, "PictureBox5")
        Me.PictureBox5.BackgroundImage = Nothing
        Me.PictureBox5.Font = Nothing
        Me.HelpProvider.SetHelpKeyword(Me.PictureBox5, resources.GetString("PictureBox5.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me.PictureBox5, CType(resources.GetObject("PictureBox5.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.PictureBox5, Nothing)
        Me.PictureBox5.ImageLocation = Nothing
        Me.PictureBox5.Name = "PictureBox5"
        Me.HelpProvider.SetShowHelp(Me.PictureBox5, CType(resources.GetObject("PictureBox5.ShowHelp"), Boolean))
        Me.PictureBox5.TabStop = False
        '
        'ButtonRemove
        '
        Me.ButtonRemove.AccessibleDescription = Nothing
        Me.ButtonRemove.AccessibleName = Nothing
        resources.ApplyResources(Me.ButtonRemove, "ButtonRemove")
        Me.ButtonRemove.BackgroundImage = Nothing
        Me.ButtonRemove.Font = Nothing
        Me.HelpProvider.SetHelpKeyword(Me.ButtonRemove, resources.GetString("ButtonRemove.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me.ButtonRemove, CType(resources.GetObject("ButtonRemove.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.ButtonRemove, Nothing)
        Me.ButtonRemove.Name = "ButtonRemove"
        Me.HelpProvider.SetShowHelp(Me.ButtonRemove, CType(resources.GetObject("ButtonRemove.ShowHelp"), Boolean))
        Me.ButtonRemove.UseVisualStyleBackColor = True
        '
        'ButtonAdd
        '
        Me.ButtonAdd.AccessibleDescription = Nothing
        Me.ButtonAdd.AccessibleName = Nothing
        resources.ApplyResources(Me.ButtonAdd, "ButtonAdd")
        Me.ButtonAdd.BackgroundImage = Nothing
        Me.ButtonAdd.Font = Nothing
        Me.HelpProvider.SetHelpKeyword(Me.ButtonAdd, resources.GetString("ButtonAdd.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me.ButtonAdd, CType(resources.GetObject("ButtonAdd.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.ButtonAdd, Nothing)
        Me.ButtonAdd.Name = "ButtonAdd"
        Me.HelpProvider.SetShowHelp(Me.ButtonAdd, CType(resources.GetObject("ButtonAdd.ShowHelp"), Boolean))
        Me.ButtonAdd.UseVisualStyleBackColor = True
        '
        'ButtonProperties
        '
        Me.ButtonProperties.AccessibleDescription = Nothing
        Me.ButtonProperties.AccessibleName = Nothing
        resources.ApplyResources(Me.ButtonProperties, "ButtonProperties")
        Me.ButtonProperties.BackgroundImage = Nothing
        Me.ButtonProperties.Font = Nothing
        Me.HelpProvider.SetHelpKeyword(Me.ButtonProperties, resources.GetString("ButtonProperties.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me.ButtonProperties, CType(resources.GetObject("ButtonProperties.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.ButtonProperties, Nothing)
        Me.ButtonProperties.Name = "ButtonProperties"
        Me.HelpProvider.SetShowHelp(Me.ButtonProperties, CType(resources.GetObject("ButtonProperties.ShowHelp"), Boolean))
        Me.ButtonProperties.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = Nothing
        Me.Label2.AccessibleName = Nothing
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider.SetHelpKeyword(Me.Label2, resources.GetString("Label2.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me.Label2, CType(resources.GetObject("Label2.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.Label2, Nothing)
        Me.Label2.Name = "Label2"
        Me.HelpProvider.SetShowHelp(Me.Label2, CType(resources.GetObject("Label2.ShowHelp"), Boolean))
        '
        'ListViewPartitions
        '
        Me.ListViewPartitions.AccessibleDescription = Nothing
        Me.ListViewPartitions.AccessibleName = Nothing
        resources.ApplyResources(Me.ListViewPartitions, "ListViewPartitions")
        Me.ListViewPartitions.BackColor = System.Drawing.SystemColors.Window
        Me.ListViewPartitions.BackgroundImage = Nothing
        Me.ListViewPartitions.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ListViewPartitionsColumnHeaderNumber, Me.ListViewPartitionsColumnHeaderName, Me.ListViewPartitionsColumnHeaderSize, Me.ListViewPartitionsColumnHeaderData, Me.ListViewPartitionsColumnHeaderDestination, Me.ListViewPartitionsColumnHeaderHidden, Me.ListViewPartitionsColumnHeaderFilesystem})
        Me.ListViewPartitions.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ListViewPartitions.FullRowSelect = True
        Me.HelpProvider.SetHelpKeyword(Me.ListViewPartitions, resources.GetString("ListViewPartitions.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me.ListViewPartitions, CType(resources.GetObject("ListViewPartitions.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.ListViewPartitions, Nothing)
        Me.ListViewPartitions.HideSelection = False
        Me.ListViewPartitions.MultiSelect = False
        Me.ListViewPartitions.Name = "ListViewPartitions"
        Me.ListViewPartitions.ShowGroups = False
        Me.HelpProvider.SetShowHelp(Me.ListViewPartitions, CType(resources.GetObject("ListViewPartitions.ShowHelp"), Boolean))
        Me.ListViewPartitions.UseCompatibleStateImageBehavior = False
        Me.ListViewPartitions.View = System.Windows.Forms.View.Details
        '
        'ListViewPartitionsColumnHeaderNumber
        '
        resources.ApplyResources(Me.ListViewPartitionsColumnHeaderNumber, "ListViewPartitionsColumnHeaderNumber")
        Me.ListViewPartitionsColumnHeaderNumber.Width = My.MySettings.Default.PartListViewColumnWidthNumber
        '
        'ListViewPartitionsColumnHeaderName
        '
        resources.ApplyResources(Me.ListViewPartitionsColumnHeaderName, "ListViewPartitionsColumnHeaderName")
        Me.ListViewPartitionsColumnHeaderName.Width = My.MySettings.Default.PartListViewColumnWidthName
        '
        'ListViewPartitionsColumnHeaderSize
        '
        resources.ApplyResources(Me.ListViewPartitionsColumnHeaderSize, "ListViewPartitionsColumnHeaderSize")
        Me.ListViewPartitionsColumnHeaderSize.Width = My.MySettings.Default.PartListViewColumnWidthSize
        '
        'ListViewPartitionsColumnHeaderData
        '
        resources.ApplyResources(Me.ListViewPartitionsColumnHeaderData, "ListViewPartitionsColumnHeaderData")
        Me.ListViewPartitionsColumnHeaderData.Width = My.MySettings.Default.PartListViewColumnWidthData
        '
        'ListViewPartitionsColumnHeaderDestination
        '
        resources.ApplyResources(Me.ListViewPartitionsColumnHeaderDestination, "ListViewPartitionsColumnHeaderDestination")
        Me.ListViewPartitionsColumnHeaderDestination.Width = My.MySettings.Default.PartListViewColumnWidthDestinationFolder
        '
        'ListViewPartitionsColumnHeaderHidden
        '
        resources.ApplyResources(Me.ListViewPartitionsColumnHeaderHidden, "ListViewPartitionsColumnHeaderHidden")
        Me.ListViewPartitionsColumnHeaderHidden.Width = My.MySettings.Default.PartListViewColumnWidthHidden
        '
        'ListViewPartitionsColumnHeaderFilesystem
        '
        resources.ApplyResources(Me.ListViewPartitionsColumnHeaderFilesystem, "ListViewPartitionsColumnHeaderFilesystem")
        Me.ListViewPartitionsColumnHeaderFilesystem.Width = My.MySettings.Default.PartListViewColumnWidthFilesystem
        '
        'ilsTrayicon
        '
        Me.ilsTrayicon.ImageStream = CType(resources.GetObject("ilsTrayicon.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilsTrayicon.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ilsTrayicon.Images.SetKeyName(0, "")
        '
        'CommonDialogOpen
        '
        resources.ApplyResources(Me.CommonDialogOpen, "CommonDialogOpen")
        '
        'CommonDialogSave
        '
        resources.ApplyResources(Me.CommonDialogSave, "CommonDialogSave")
        '
        'BackgroundWorkerRefreshDriveList
        '
        Me.BackgroundWorkerRefreshDriveList.WorkerReportsProgress = True
        Me.BackgroundWorkerRefreshDriveList.WorkerSupportsCancellation = True
        '
        'HelpProvider
        '
        Me.HelpProvider.HelpNamespace = Nothing
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = Nothing
        Me.HelpProvider.SetHelpKeyword(Me.Label1, Nothing)
        Me.HelpProvider.SetHelpNavigator(Me.Label1, CType(resources.GetObject("Label1.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.Label1, Nothing)
        Me.Label1.Name = "Label1"
        Me.HelpProvider.SetShowHelp(Me.Label1, CType(resources.GetObject("Label1.ShowHelp"), Boolean))
        '
        'Label5
        '
        Me.Label5.AccessibleDescription = Nothing
        Me.Label5.AccessibleName = Nothing
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider.SetHelpKeyword(Me.Label5, Nothing)
        Me.HelpProvider.SetHelpNavigator(Me.Label5, CType(resources.GetObject("Label5.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.Label5, Nothing)
        Me.Label5.Name = "Label5"
        Me.HelpProvider.SetShowHelp(Me.Label5, CType(resources.GetObject("Label5.ShowHelp"), Boolean))
        '
        'Image2
        '
        Me.Image2.AccessibleDescription = Nothing
        Me.Image2.AccessibleName = Nothing
        resources.ApplyResources(Me.Image2, "Image2")
        Me.Image2.BackgroundImage = Nothing
        Me.Image2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image2.Font = Nothing
        Me.HelpProvider.SetHelpKeyword(Me.Image2, Nothing)
        Me.HelpProvider.SetHelpNavigator(Me.Image2, CType(resources.GetObject("Image2.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.Image2, Nothing)
        Me.Image2.ImageLocation = Nothing
        Me.Image2.Name = "Image2"
        Me.HelpProvider.SetShowHelp(Me.Image2, CType(resources.GetObject("Image2.ShowHelp"), Boolean))
        Me.Image2.TabStop = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AccessibleDescription = Nothing
        Me.TableLayoutPanel1.AccessibleName = Nothing
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.BackgroundImage = Nothing
        Me.TableLayoutPanel1.Controls.Add(Me.MainMenu, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TreeView, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Toolbar, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TabControl, 0, 3)
        Me.TableLayoutPanel1.Font = Nothing
        Me.HelpProvider.SetHelpKeyword(Me.TableLayoutPanel1, Nothing)
        Me.HelpProvider.SetHelpNavigator(Me.TableLayoutPanel1, CType(resources.GetObject("TableLayoutPanel1.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me.TableLayoutPanel1, Nothing)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.HelpProvider.SetShowHelp(Me.TableLayoutPanel1, CType(resources.GetObject("TableLayoutPanel1.ShowHelp"), Boolean))
        '
        'BackgroundWorkerInstallOS
        '
        Me.BackgroundWorkerInstallOS.WorkerReportsProgress = True
        Me.BackgroundWorkerInstallOS.WorkerSupportsCancellation = True
        '
        'BackgroundWorkerCreateImage
        '
        Me.BackgroundWorkerCreateImage.WorkerReportsProgress = True
        Me.BackgroundWorkerCreateImage.WorkerSupportsCancellation = True
        '
        'BackgroundWorkerRestoreImage
        '
        Me.BackgroundWorkerRestoreImage.WorkerReportsProgress = True
        Me.BackgroundWorkerRestoreImage.WorkerSupportsCancellation = True
        '
        'BackgroundWorkerExtractDiskImage
        '
        Me.BackgroundWorkerExtractDiskImage.WorkerReportsProgress = True
        Me.BackgroundWorkerExtractDiskImage.WorkerSupportsCancellation = True
        '
        'FormMain
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpProvider.SetHelpKeyword(Me, resources.GetString("$this.HelpKeyword"))
        Me.HelpProvider.SetHelpNavigator(Me, CType(resources.GetObject("$this.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider.SetHelpString(Me, resources.GetString("$this.HelpString"))
        Me.MainMenuStrip = Me.MainMenu
        Me.MaximizeBox = False
        Me.Name = "FormMain"
        Me.HelpProvider.SetShowHelp(Me, CType(resources.GetObject("$this.ShowHelp"), Boolean))
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.MainMenu.ResumeLayout(False)
        Me.MainMenu.PerformLayout()
        Me.Toolbar.ResumeLayout(False)
        Me.Toolbar.PerformLayout()
        Me.ContextMenuStripDrive.ResumeLayout(False)
        Me.TabControl.ResumeLayout(False)
        Me.TabPageAction.ResumeLayout(False)
        Me.GroupBoxBIOSUpdate.ResumeLayout(False)
        Me.GroupBoxBIOSUpdate.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxOperatingSystemFiles.ResumeLayout(False)
        Me.GroupBoxOperatingSystemFiles.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxActionType.ResumeLayout(False)
        Me.GroupBoxActionType.PerformLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageIdentificationFile.ResumeLayout(False)
        Me.TabPageIdentificationFile.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageWinCEConfiguration.ResumeLayout(False)
        Me.GroupBoxCompression.ResumeLayout(False)
        CType(Me.Image5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxSETTINGSREG.ResumeLayout(False)
        Me.GroupBoxSETTINGSREG.PerformLayout()
        CType(Me.imgSettingsReg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxSTARTDAT.ResumeLayout(False)
        Me.GroupBoxSTARTDAT.PerformLayout()
        Me.TabPagePartitionsAndData.ResumeLayout(False)
        Me.TabPagePartitionsAndData.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
