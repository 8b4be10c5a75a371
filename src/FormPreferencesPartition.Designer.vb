<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormPreferencesPartition
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
  Public WithEvents imgIcon As System.Windows.Forms.PictureBox
  Public WithEvents Label2 As System.Windows.Forms.Label
  Public WithEvents TabPageGeneral As System.Windows.Forms.TabPage
  Public WithEvents TabControl As System.Windows.Forms.TabControl
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormPreferencesPartition))
    Me.TextBoxPartitionSize = New System.Windows.Forms.TextBox()
    Me.TextBoxVolumeName = New System.Windows.Forms.TextBox()
    Me.TabControl = New System.Windows.Forms.TabControl()
    Me.TabPageGeneral = New System.Windows.Forms.TabPage()
    Me.GroupBoxHidePartition = New System.Windows.Forms.GroupBox()
    Me.Label4 = New System.Windows.Forms.Label()
    Me.chkHidePartitions = New System.Windows.Forms.CheckBox()
    Me.GroupBoxPartitionSize = New System.Windows.Forms.GroupBox()
    Me.Label7 = New System.Windows.Forms.Label()
    Me.ButtonAvailableSpaceRemaining = New System.Windows.Forms.Button()
    Me.Label10 = New System.Windows.Forms.Label()
    Me.ButtonMinimumPartitionSize = New System.Windows.Forms.Button()
    Me.labSize = New System.Windows.Forms.Label()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.Label9 = New System.Windows.Forms.Label()
    Me.imgIcon = New System.Windows.Forms.PictureBox()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.TabPageAppData = New System.Windows.Forms.TabPage()
    Me.TextBoxApplicationDataOnLocalHardDrive = New System.Windows.Forms.TextBox()
    Me.ButtonDeleteApplicationDataFolder = New System.Windows.Forms.Button()
    Me.Label8 = New System.Windows.Forms.Label()
    Me.PictureBox1 = New System.Windows.Forms.PictureBox()
    Me.Button1 = New System.Windows.Forms.Button()
    Me.Label5 = New System.Windows.Forms.Label()
    Me.Label6 = New System.Windows.Forms.Label()
    Me.TextBoxApplicationDataTargetDirectory = New System.Windows.Forms.TextBox()
    Me.ButtonCancel = New System.Windows.Forms.Button()
    Me.ButtonOK = New System.Windows.Forms.Button()
    Me.ButtonSelectApplicationData = New System.Windows.Forms.Button()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.labTargetDirectory = New System.Windows.Forms.Label()
    Me.HelpProvider = New System.Windows.Forms.HelpProvider()
    Me.TabControl.SuspendLayout()
    Me.TabPageGeneral.SuspendLayout()
    Me.GroupBoxHidePartition.SuspendLayout()
    Me.GroupBoxPartitionSize.SuspendLayout()
    CType(Me.imgIcon, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.TabPageAppData.SuspendLayout()
    CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'TextBoxPartitionSize
    '
    Me.TextBoxPartitionSize.AcceptsReturn = True
    Me.TextBoxPartitionSize.BackColor = System.Drawing.SystemColors.Window
    Me.TextBoxPartitionSize.Cursor = System.Windows.Forms.Cursors.IBeam
    resources.ApplyResources(Me.TextBoxPartitionSize, "TextBoxPartitionSize")
    Me.TextBoxPartitionSize.ForeColor = System.Drawing.SystemColors.WindowText
    Me.HelpProvider.SetHelpKeyword(Me.TextBoxPartitionSize, resources.GetString("TextBoxPartitionSize.HelpKeyword"))
    Me.HelpProvider.SetHelpNavigator(Me.TextBoxPartitionSize, CType(resources.GetObject("TextBoxPartitionSize.HelpNavigator"), System.Windows.Forms.HelpNavigator))
    Me.TextBoxPartitionSize.Name = "TextBoxPartitionSize"
    Me.HelpProvider.SetShowHelp(Me.TextBoxPartitionSize, CType(resources.GetObject("TextBoxPartitionSize.ShowHelp"), Boolean))
    '
    'TextBoxVolumeName
    '
    Me.TextBoxVolumeName.AcceptsReturn = True
    Me.TextBoxVolumeName.BackColor = System.Drawing.SystemColors.Window
    Me.TextBoxVolumeName.Cursor = System.Windows.Forms.Cursors.IBeam
    resources.ApplyResources(Me.TextBoxVolumeName, "TextBoxVolumeName")
    Me.TextBoxVolumeName.ForeColor = System.Drawing.SystemColors.WindowText
    Me.HelpProvider.SetHelpKeyword(Me.TextBoxVolumeName, resources.GetString("TextBoxVolumeName.HelpKeyword"))
    Me.HelpProvider.SetHelpNavigator(Me.TextBoxVolumeName, CType(resources.GetObject("TextBoxVolumeName.HelpNavigator"), System.Windows.Forms.HelpNavigator))
    Me.TextBoxVolumeName.Name = "TextBoxVolumeName"
    Me.HelpProvider.SetShowHelp(Me.TextBoxVolumeName, CType(resources.GetObject("TextBoxVolumeName.ShowHelp"), Boolean))
    '
    'TabControl
    '
    Me.TabControl.Controls.Add(Me.TabPageGeneral)
    Me.TabControl.Controls.Add(Me.TabPageAppData)
    resources.ApplyResources(Me.TabControl, "TabControl")
    Me.TabControl.Name = "TabControl"
    Me.TabControl.SelectedIndex = 0
    Me.HelpProvider.SetShowHelp(Me.TabControl, CType(resources.GetObject("TabControl.ShowHelp"), Boolean))
    '
    'TabPageGeneral
    '
    Me.TabPageGeneral.Controls.Add(Me.GroupBoxHidePartition)
    Me.TabPageGeneral.Controls.Add(Me.TextBoxVolumeName)
    Me.TabPageGeneral.Controls.Add(Me.GroupBoxPartitionSize)
    Me.TabPageGeneral.Controls.Add(Me.imgIcon)
    Me.TabPageGeneral.Controls.Add(Me.Label2)
    Me.HelpProvider.SetHelpKeyword(Me.TabPageGeneral, resources.GetString("TabPageGeneral.HelpKeyword"))
    Me.HelpProvider.SetHelpNavigator(Me.TabPageGeneral, CType(resources.GetObject("TabPageGeneral.HelpNavigator"), System.Windows.Forms.HelpNavigator))
    resources.ApplyResources(Me.TabPageGeneral, "TabPageGeneral")
    Me.TabPageGeneral.Name = "TabPageGeneral"
    Me.HelpProvider.SetShowHelp(Me.TabPageGeneral, CType(resources.GetObject("TabPageGeneral.ShowHelp"), Boolean))
    Me.TabPageGeneral.UseVisualStyleBackColor = True
    '
    'GroupBoxHidePartition
    '
    Me.GroupBoxHidePartition.Controls.Add(Me.Label4)
    Me.GroupBoxHidePartition.Controls.Add(Me.chkHidePartitions)
    Me.HelpProvider.SetHelpKeyword(Me.GroupBoxHidePartition, resources.GetString("GroupBoxHidePartition.HelpKeyword"))
    Me.HelpProvider.SetHelpNavigator(Me.GroupBoxHidePartition, CType(resources.GetObject("GroupBoxHidePartition.HelpNavigator"), System.Windows.Forms.HelpNavigator))
    resources.ApplyResources(Me.GroupBoxHidePartition, "GroupBoxHidePartition")
    Me.GroupBoxHidePartition.Name = "GroupBoxHidePartition"
    Me.HelpProvider.SetShowHelp(Me.GroupBoxHidePartition, CType(resources.GetObject("GroupBoxHidePartition.ShowHelp"), Boolean))
    Me.GroupBoxHidePartition.TabStop = False
    '
    'Label4
    '
    Me.HelpProvider.SetHelpKeyword(Me.Label4, resources.GetString("Label4.HelpKeyword"))
    Me.HelpProvider.SetHelpNavigator(Me.Label4, CType(resources.GetObject("Label4.HelpNavigator"), System.Windows.Forms.HelpNavigator))
    resources.ApplyResources(Me.Label4, "Label4")
    Me.Label4.Name = "Label4"
    Me.HelpProvider.SetShowHelp(Me.Label4, CType(resources.GetObject("Label4.ShowHelp"), Boolean))
    Me.Label4.UseMnemonic = False
    '
    'chkHidePartitions
    '
    Me.chkHidePartitions.BackColor = System.Drawing.Color.Transparent
    Me.chkHidePartitions.Cursor = System.Windows.Forms.Cursors.Default
    resources.ApplyResources(Me.chkHidePartitions, "chkHidePartitions")
    Me.chkHidePartitions.ForeColor = System.Drawing.SystemColors.ControlText
    Me.HelpProvider.SetHelpKeyword(Me.chkHidePartitions, resources.GetString("chkHidePartitions.HelpKeyword"))
    Me.HelpProvider.SetHelpNavigator(Me.chkHidePartitions, CType(resources.GetObject("chkHidePartitions.HelpNavigator"), System.Windows.Forms.HelpNavigator))
    Me.chkHidePartitions.Name = "chkHidePartitions"
    Me.HelpProvider.SetShowHelp(Me.chkHidePartitions, CType(resources.GetObject("chkHidePartitions.ShowHelp"), Boolean))
    Me.chkHidePartitions.UseVisualStyleBackColor = False
    '
    'GroupBoxPartitionSize
    '
    Me.GroupBoxPartitionSize.Controls.Add(Me.Label7)
    Me.GroupBoxPartitionSize.Controls.Add(Me.ButtonAvailableSpaceRemaining)
    Me.GroupBoxPartitionSize.Controls.Add(Me.Label10)
    Me.GroupBoxPartitionSize.Controls.Add(Me.ButtonMinimumPartitionSize)
    Me.GroupBoxPartitionSize.Controls.Add(Me.TextBoxPartitionSize)
    Me.GroupBoxPartitionSize.Controls.Add(Me.labSize)
    Me.GroupBoxPartitionSize.Controls.Add(Me.Label1)
    Me.GroupBoxPartitionSize.Controls.Add(Me.Label9)
    Me.HelpProvider.SetHelpKeyword(Me.GroupBoxPartitionSize, resources.GetString("GroupBoxPartitionSize.HelpKeyword"))
    Me.HelpProvider.SetHelpNavigator(Me.GroupBoxPartitionSize, CType(resources.GetObject("GroupBoxPartitionSize.HelpNavigator"), System.Windows.Forms.HelpNavigator))
    resources.ApplyResources(Me.GroupBoxPartitionSize, "GroupBoxPartitionSize")
    Me.GroupBoxPartitionSize.Name = "GroupBoxPartitionSize"
    Me.HelpProvider.SetShowHelp(Me.GroupBoxPartitionSize, CType(resources.GetObject("GroupBoxPartitionSize.ShowHelp"), Boolean))
    Me.GroupBoxPartitionSize.TabStop = False
    '
    'Label7
    '
    resources.ApplyResources(Me.Label7, "Label7")
    Me.HelpProvider.SetHelpKeyword(Me.Label7, resources.GetString("Label7.HelpKeyword"))
    Me.HelpProvider.SetHelpNavigator(Me.Label7, CType(resources.GetObject("Label7.HelpNavigator"), System.Windows.Forms.HelpNavigator))
    Me.Label7.Name = "Label7"
    Me.HelpProvider.SetShowHelp(Me.Label7, CType(resources.GetObject("Label7.ShowHelp"), Boolean))
    '
    'ButtonAvailableSpaceRemaining
    '
    resources.ApplyResources(Me.ButtonAvailableSpaceRemaining, "ButtonAvailableSpaceRemaining")
    Me.HelpProvider.SetHelpKeyword(Me.ButtonAvailableSpaceRemaining, resources.GetString("ButtonAvailableSpaceRemaining.HelpKeyword"))
    Me.HelpProvider.SetHelpNavigator(Me.ButtonAvailableSpaceRemaining, CType(resources.GetObject("ButtonAvailableSpaceRemaining.HelpNavigator"), System.Windows.Forms.HelpNavigator))
    Me.ButtonAvailableSpaceRemaining.Name = "ButtonAvailableSpaceRemaining"
    Me.HelpProvider.SetShowHelp(Me.ButtonAvailableSpaceRemaining, CType(resources.GetObject("ButtonAvailableSpaceRemaining.ShowHelp"), Boolean))
    Me.ButtonAvailableSpaceRemaining.Tag = ""
    Me.ButtonAvailableSpaceRemaining.UseVisualStyleBackColor = True
    '
    'Label10
    '
    Me.HelpProvider.SetHelpKeyword(Me.Label10, resources.GetString("Label10.HelpKeyword"))
    Me.HelpProvider.SetHelpNavigator(Me.Label10, CType(resources.GetObject("Label10.HelpNavigator"), System.Windows.Forms.HelpNavigator))
    resources.ApplyResources(Me.Label10, "Label10")
    Me.Label10.Name = "Label10"
    Me.HelpProvider.SetShowHelp(Me.Label10, CType(resources.GetObject("Label10.ShowHelp"), Boolean))
    '
    'ButtonMinimumPartitionSize
    '
    resources.ApplyResources(Me.ButtonMinimumPartitionSize, "ButtonMinimumPartitionSize")
    Me.HelpProvider.SetHelpKeyword(Me.ButtonMinimumPartitionSize, resources.GetString("ButtonMinimumPartitionSize.HelpKeyword"))
    Me.HelpProvider.SetHelpNavigator(Me.ButtonMinimumPartitionSize, CType(resources.GetObject("ButtonMinimumPartitionSize.HelpNavigator"), System.Windows.Forms.HelpNavigator))
    Me.ButtonMinimumPartitionSize.Name = "ButtonMinimumPartitionSize"
    Me.HelpProvider.SetShowHelp(Me.ButtonMinimumPartitionSize, CType(resources.GetObject("ButtonMinimumPartitionSize.ShowHelp"), Boolean))
    Me.ButtonMinimumPartitionSize.UseVisualStyleBackColor = True
    '
    'labSize
    '
    resources.ApplyResources(Me.labSize, "labSize")
    Me.labSize.BackColor = System.Drawing.Color.Transparent
    Me.labSize.Cursor = System.Windows.Forms.Cursors.Default
    Me.labSize.ForeColor = System.Drawing.SystemColors.ControlText
    Me.HelpProvider.SetHelpKeyword(Me.labSize, resources.GetString("labSize.HelpKeyword"))
    Me.HelpProvider.SetHelpNavigator(Me.labSize, CType(resources.GetObject("labSize.HelpNavigator"), System.Windows.Forms.HelpNavigator))
    Me.labSize.Name = "labSize"
    Me.HelpProvider.SetShowHelp(Me.labSize, CType(resources.GetObject("labSize.ShowHelp"), Boolean))
    '
    'Label1
    '
    Me.Label1.BackColor = System.Drawing.Color.Transparent
    Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
    resources.ApplyResources(Me.Label1, "Label1")
    Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
    Me.HelpProvider.SetHelpKeyword(Me.Label1, resources.GetString("Label1.HelpKeyword"))
    Me.HelpProvider.SetHelpNavigator(Me.Label1, CType(resources.GetObject("Label1.HelpNavigator"), System.Windows.Forms.HelpNavigator))
    Me.Label1.Name = "Label1"
    Me.HelpProvider.SetShowHelp(Me.Label1, CType(resources.GetObject("Label1.ShowHelp"), Boolean))
    '
    'Label9
    '
    Me.HelpProvider.SetHelpKeyword(Me.Label9, resources.GetString("Label9.HelpKeyword"))
    Me.HelpProvider.SetHelpNavigator(Me.Label9, CType(resources.GetObject("Label9.HelpNavigator"), System.Windows.Forms.HelpNavigator))
    resources.ApplyResources(Me.Label9, "Label9")
    Me.Label9.Name = "Label9"
    Me.HelpProvider.SetShowHelp(Me.Label9, CType(resources.GetObject("Label9.ShowHelp"), Boolean))
    '
    'imgIcon
    '
    Me.imgIcon.Cursor = System.Windows.Forms.Cursors.Default
    Me.HelpProvider.SetHelpKeyword(Me.imgIcon, resources.GetString("imgIcon.HelpKeyword"))
    Me.HelpProvider.SetHelpNavigator(Me.imgIcon, CType(resources.GetObject("imgIcon.HelpNavigator"), System.Windows.Forms.HelpNavigator))
    resources.ApplyResources(Me.imgIcon, "imgIcon")
    Me.imgIcon.Name = "imgIcon"
    Me.HelpProvider.SetShowHelp(Me.imgIcon, CType(resources.GetObject("imgIcon.ShowHelp"), Boolean))
    Me.imgIcon.TabStop = False
    '
    'Label2
    '
    resources.ApplyResources(Me.Label2, "Label2")
    Me.Label2.BackColor = System.Drawing.Color.Transparent
    Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
    Me.HelpProvider.SetHelpKeyword(Me.Label2, resources.GetString("Label2.HelpKeyword"))
    Me.HelpProvider.SetHelpNavigator(Me.Label2, CType(resources.GetObject("Label2.HelpNavigator"), System.Windows.Forms.HelpNavigator))
    Me.Label2.Name = "Label2"
    Me.HelpProvider.SetShowHelp(Me.Label2, CType(resources.GetObject("Label2.ShowHelp"), Boolean))
    '
    'TabPageAppData
    '
    Me.TabPageAppData.Controls.Add(Me.TextBoxApplicationDataOnLocalHardDrive)
    Me.TabPageAppData.Controls.Add(Me.ButtonDeleteApplicationDataFolder)
    Me.TabPageAppData.Controls.Add(Me.Label8)
    Me.TabPageAppData.Controls.Add(Me.PictureBox1)
    Me.TabPageAppData.Controls.Add(Me.Button1)
    Me.TabPageAppData.Controls.Add(Me.Label5)
    Me.TabPageAppData.Controls.Add(Me.Label6)
    Me.TabPageAppData.Controls.Add(Me.TextBoxApplicationDataTargetDirectory)
    resources.ApplyResources(Me.TabPageAppData, "TabPageAppData")
    Me.TabPageAppData.Name = "TabPageAppData"
    Me.HelpProvider.SetShowHelp(Me.TabPageAppData, CType(resources.GetObject("TabPageAppData.ShowHelp"), Boolean))
    Me.TabPageAppData.UseVisualStyleBackColor = True
    '
    'TextBoxApplicationDataOnLocalHardDrive
    '
    Me.HelpProvider.SetHelpKeyword(Me.TextBoxApplicationDataOnLocalHardDrive, resources.GetString("TextBoxApplicationDataOnLocalHardDrive.HelpKeyword"))
    Me.HelpProvider.SetHelpNavigator(Me.TextBoxApplicationDataOnLocalHardDrive, CType(resources.GetObject("TextBoxApplicationDataOnLocalHardDrive.HelpNavigator"), System.Windows.Forms.HelpNavigator))
    resources.ApplyResources(Me.TextBoxApplicationDataOnLocalHardDrive, "TextBoxApplicationDataOnLocalHardDrive")
    Me.TextBoxApplicationDataOnLocalHardDrive.Name = "TextBoxApplicationDataOnLocalHardDrive"
    Me.TextBoxApplicationDataOnLocalHardDrive.ReadOnly = True
    Me.HelpProvider.SetShowHelp(Me.TextBoxApplicationDataOnLocalHardDrive, CType(resources.GetObject("TextBoxApplicationDataOnLocalHardDrive.ShowHelp"), Boolean))
    '
    'ButtonDeleteApplicationDataFolder
    '
    Me.HelpProvider.SetHelpKeyword(Me.ButtonDeleteApplicationDataFolder, resources.GetString("ButtonDeleteApplicationDataFolder.HelpKeyword"))
    Me.HelpProvider.SetHelpNavigator(Me.ButtonDeleteApplicationDataFolder, CType(resources.GetObject("ButtonDeleteApplicationDataFolder.HelpNavigator"), System.Windows.Forms.HelpNavigator))
    resources.ApplyResources(Me.ButtonDeleteApplicationDataFolder, "ButtonDeleteApplicationDataFolder")
    Me.ButtonDeleteApplicationDataFolder.Name = "ButtonDeleteApplicationDataFolder"
    Me.HelpProvider.SetShowHelp(Me.ButtonDeleteApplicationDataFolder, CType(resources.GetObject("ButtonDeleteApplicationDataFolder.ShowHelp"), Boolean))
    Me.ButtonDeleteApplicationDataFolder.UseMnemonic = False
    Me.ButtonDeleteApplicationDataFolder.UseVisualStyleBackColor = True
    '
    'Label8
    '
    Me.HelpProvider.SetHelpKeyword(Me.Label8, resources.GetString("Label8.HelpKeyword"))
    Me.HelpProvider.SetHelpNavigator(Me.Label8, CType(resources.GetObject("Label8.HelpNavigator"), System.Windows.Forms.HelpNavigator))
    resources.ApplyResources(Me.Label8, "Label8")
    Me.Label8.Name = "Label8"
    Me.HelpProvider.SetShowHelp(Me.Label8, CType(resources.GetObject("Label8.ShowHelp"), Boolean))
    '
    'PictureBox1
    '
    Me.HelpProvider.SetHelpKeyword(Me.PictureBox1, resources.GetString("PictureBox1.HelpKeyword"))
    Me.HelpProvider.SetHelpNavigator(Me.PictureBox1, CType(resources.GetObject("PictureBox1.HelpNavigator"), System.Windows.Forms.HelpNavigator))
    resources.ApplyResources(Me.PictureBox1, "PictureBox1")
    Me.PictureBox1.Name = "PictureBox1"
    Me.HelpProvider.SetShowHelp(Me.PictureBox1, CType(resources.GetObject("PictureBox1.ShowHelp"), Boolean))
    Me.PictureBox1.TabStop = False
    '
    'Button1
    '
    Me.HelpProvider.SetHelpKeyword(Me.Button1, resources.GetString("Button1.HelpKeyword"))
    Me.HelpProvider.SetHelpNavigator(Me.Button1, CType(resources.GetObject("Button1.HelpNavigator"), System.Windows.Forms.HelpNavigator))
    resources.ApplyResources(Me.Button1, "Button1")
    Me.Button1.Name = "Button1"
    Me.HelpProvider.SetShowHelp(Me.Button1, CType(resources.GetObject("Button1.ShowHelp"), Boolean))
    Me.Button1.UseVisualStyleBackColor = True
    '
    'Label5
    '
    resources.ApplyResources(Me.Label5, "Label5")
    Me.Label5.BackColor = System.Drawing.Color.Transparent
    Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
    Me.HelpProvider.SetHelpKeyword(Me.Label5, resources.GetString("Label5.HelpKeyword"))
    Me.HelpProvider.SetHelpNavigator(Me.Label5, CType(resources.GetObject("Label5.HelpNavigator"), System.Windows.Forms.HelpNavigator))
    Me.Label5.Name = "Label5"
    Me.HelpProvider.SetShowHelp(Me.Label5, CType(resources.GetObject("Label5.ShowHelp"), Boolean))
    '
    'Label6
    '
    Me.Label6.AutoEllipsis = True
    Me.Label6.BackColor = System.Drawing.Color.Transparent
    Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
    resources.ApplyResources(Me.Label6, "Label6")
    Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
    Me.HelpProvider.SetHelpKeyword(Me.Label6, resources.GetString("Label6.HelpKeyword"))
    Me.HelpProvider.SetHelpNavigator(Me.Label6, CType(resources.GetObject("Label6.HelpNavigator"), System.Windows.Forms.HelpNavigator))
    Me.Label6.Name = "Label6"
    Me.HelpProvider.SetShowHelp(Me.Label6, CType(resources.GetObject("Label6.ShowHelp"), Boolean))
    '
    'TextBoxApplicationDataTargetDirectory
    '
    Me.TextBoxApplicationDataTargetDirectory.AcceptsReturn = True
    Me.TextBoxApplicationDataTargetDirectory.BackColor = System.Drawing.SystemColors.Window
    Me.TextBoxApplicationDataTargetDirectory.Cursor = System.Windows.Forms.Cursors.IBeam
    resources.ApplyResources(Me.TextBoxApplicationDataTargetDirectory, "TextBoxApplicationDataTargetDirectory")
    Me.TextBoxApplicationDataTargetDirectory.ForeColor = System.Drawing.SystemColors.WindowText
    Me.HelpProvider.SetHelpKeyword(Me.TextBoxApplicationDataTargetDirectory, resources.GetString("TextBoxApplicationDataTargetDirectory.HelpKeyword"))
    Me.HelpProvider.SetHelpNavigator(Me.TextBoxApplicationDataTargetDirectory, CType(resources.GetObject("TextBoxApplicationDataTargetDirectory.HelpNavigator"), System.Windows.Forms.HelpNavigator))
    Me.TextBoxApplicationDataTargetDirectory.Name = "TextBoxApplicationDataTargetDirectory"
    Me.HelpProvider.SetShowHelp(Me.TextBoxApplicationDataTargetDirectory, CType(resources.GetObject("TextBoxApplicationDataTargetDirectory.ShowHelp"), Boolean))
    '
    'ButtonCancel
    '
    Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    resources.ApplyResources(Me.ButtonCancel, "ButtonCancel")
    Me.ButtonCancel.Name = "ButtonCancel"
    Me.HelpProvider.SetShowHelp(Me.ButtonCancel, CType(resources.GetObject("ButtonCancel.ShowHelp"), Boolean))
    Me.ButtonCancel.UseVisualStyleBackColor = True
    '
    'ButtonOK
    '
    resources.ApplyResources(Me.ButtonOK, "ButtonOK")
    Me.ButtonOK.Name = "ButtonOK"
    Me.HelpProvider.SetShowHelp(Me.ButtonOK, CType(resources.GetObject("ButtonOK.ShowHelp"), Boolean))
    Me.ButtonOK.UseVisualStyleBackColor = True
    '
    'ButtonSelectApplicationData
    '
    resources.ApplyResources(Me.ButtonSelectApplicationData, "ButtonSelectApplicationData")
    Me.ButtonSelectApplicationData.Name = "ButtonSelectApplicationData"
    Me.HelpProvider.SetShowHelp(Me.ButtonSelectApplicationData, CType(resources.GetObject("ButtonSelectApplicationData.ShowHelp"), Boolean))
    Me.ButtonSelectApplicationData.UseVisualStyleBackColor = True
    '
    'Label3
    '
    resources.ApplyResources(Me.Label3, "Label3")
    Me.Label3.BackColor = System.Drawing.Color.Transparent
    Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label3.Name = "Label3"
    Me.HelpProvider.SetShowHelp(Me.Label3, CType(resources.GetObject("Label3.ShowHelp"), Boolean))
    '
    'labTargetDirectory
    '
    Me.labTargetDirectory.BackColor = System.Drawing.Color.Transparent
    Me.labTargetDirectory.Cursor = System.Windows.Forms.Cursors.Default
    resources.ApplyResources(Me.labTargetDirectory, "labTargetDirectory")
    Me.labTargetDirectory.ForeColor = System.Drawing.SystemColors.ControlText
    Me.labTargetDirectory.Name = "labTargetDirectory"
    Me.HelpProvider.SetShowHelp(Me.labTargetDirectory, CType(resources.GetObject("labTargetDirectory.ShowHelp"), Boolean))
    '
    'HelpProvider
    '
    resources.ApplyResources(Me.HelpProvider, "HelpProvider")
    '
    'FormPreferencesPartition
    '
    Me.AcceptButton = Me.ButtonOK
    resources.ApplyResources(Me, "$this")
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.SystemColors.Control
    Me.CancelButton = Me.ButtonCancel
    Me.Controls.Add(Me.ButtonOK)
    Me.Controls.Add(Me.ButtonCancel)
    Me.Controls.Add(Me.TabControl)
    Me.Cursor = System.Windows.Forms.Cursors.Default
    Me.DoubleBuffered = True
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.HelpProvider.SetHelpKeyword(Me, resources.GetString("$this.HelpKeyword"))
    Me.HelpProvider.SetHelpNavigator(Me, CType(resources.GetObject("$this.HelpNavigator"), System.Windows.Forms.HelpNavigator))
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "FormPreferencesPartition"
    Me.HelpProvider.SetShowHelp(Me, CType(resources.GetObject("$this.ShowHelp"), Boolean))
    Me.ShowIcon = False
    Me.ShowInTaskbar = False
    Me.TabControl.ResumeLayout(False)
    Me.TabPageGeneral.ResumeLayout(False)
    Me.TabPageGeneral.PerformLayout()
    Me.GroupBoxHidePartition.ResumeLayout(False)
    Me.GroupBoxPartitionSize.ResumeLayout(False)
    Me.GroupBoxPartitionSize.PerformLayout()
    CType(Me.imgIcon, System.ComponentModel.ISupportInitialize).EndInit()
    Me.TabPageAppData.ResumeLayout(False)
    Me.TabPageAppData.PerformLayout()
    CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub
#End Region
  Friend WithEvents GroupBoxPartitionSize As System.Windows.Forms.GroupBox
  Friend WithEvents ButtonMinimumPartitionSize As System.Windows.Forms.Button
  Public WithEvents TextBoxPartitionSize As System.Windows.Forms.TextBox
  Public WithEvents labSize As System.Windows.Forms.Label
  Public WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents ButtonAvailableSpaceRemaining As System.Windows.Forms.Button
	Friend WithEvents ButtonCancel As System.Windows.Forms.Button
	Friend WithEvents ButtonOK As System.Windows.Forms.Button
  Public WithEvents TextBoxVolumeName As System.Windows.Forms.TextBox
  Friend WithEvents GroupBoxHidePartition As System.Windows.Forms.GroupBox
  Friend WithEvents Label4 As System.Windows.Forms.Label
  Public WithEvents chkHidePartitions As System.Windows.Forms.CheckBox
  Friend WithEvents TabPageAppData As System.Windows.Forms.TabPage
  Friend WithEvents Button1 As System.Windows.Forms.Button
  Public WithEvents Label5 As System.Windows.Forms.Label
  Public WithEvents Label6 As System.Windows.Forms.Label
  Public WithEvents TextBoxApplicationDataTargetDirectory As System.Windows.Forms.TextBox
  Friend WithEvents ButtonSelectApplicationData As System.Windows.Forms.Button
  Public WithEvents Label3 As System.Windows.Forms.Label
  Public WithEvents labTargetDirectory As System.Windows.Forms.Label
  Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
  Friend WithEvents Label8 As System.Windows.Forms.Label
  Friend WithEvents ButtonDeleteApplicationDataFolder As System.Windows.Forms.Button
  Friend WithEvents TextBoxApplicationDataOnLocalHardDrive As System.Windows.Forms.TextBox
  Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
  Friend WithEvents Label10 As System.Windows.Forms.Label
  Friend WithEvents Label9 As System.Windows.Forms.Label
  Friend WithEvents Label7 As System.Windows.Forms.Label
End Class
