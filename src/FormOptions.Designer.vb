<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormOptions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public WithEvents imgGeneral As System.Windows.Forms.PictureBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents cmbPreSelectedCFManufacterer As System.Windows.Forms.ComboBox
    Public WithEvents TabPageGeneral As System.Windows.Forms.TabPage
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents imgDrives As System.Windows.Forms.PictureBox
    Public WithEvents TabPageDriveListBox As System.Windows.Forms.TabPage
    Public WithEvents TabControl As System.Windows.Forms.TabControl
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormOptions))
        Me.TabControl = New System.Windows.Forms.TabControl
        Me.TabPageGeneral = New System.Windows.Forms.TabPage
        Me.GroupBoxCompatibility = New System.Windows.Forms.GroupBox
        Me.GroupBoxResetConfig = New System.Windows.Forms.GroupBox
        Me.ButtonResetConfiguration = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.imgGeneral = New System.Windows.Forms.PictureBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbPreSelectedCFManufacterer = New System.Windows.Forms.ComboBox
        Me.TabPageDriveListBox = New System.Windows.Forms.TabPage
        Me.GroupBoxAutomaticRefresh = New System.Windows.Forms.GroupBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.DisplayHardDrives = New System.Windows.Forms.GroupBox
        Me.RadioButtonFixedDrivesAlwaysShow = New System.Windows.Forms.RadioButton
        Me.RadioButtonFixedDrivesShowOnlyIfUSBorPCMCIA = New System.Windows.Forms.RadioButton
        Me.RadioButtonFixedDrivesNeverShow = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.imgDrives = New System.Windows.Forms.PictureBox
        Me.ButtonOk = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.CheckBoxShowExtendedAction = New System.Windows.Forms.CheckBox
        Me.CheckBoxWinCEDefaultCompression = New System.Windows.Forms.CheckBox
        Me.CheckBoxSetImageClean = New System.Windows.Forms.CheckBox
        Me.CheckBoxMSDOSPartNames = New System.Windows.Forms.CheckBox
        Me.CheckBoxMSDOSPatch = New System.Windows.Forms.CheckBox
        Me.TrackBar = New System.Windows.Forms.TrackBar
        Me.CheckBoxAutoRefresh = New System.Windows.Forms.CheckBox
        Me.TabControl.SuspendLayout()
        Me.TabPageGeneral.SuspendLayout()
        Me.GroupBoxCompatibility.SuspendLayout()
        Me.GroupBoxResetConfig.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.imgGeneral, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageDriveListBox.SuspendLayout()
        Me.GroupBoxAutomaticRefresh.SuspendLayout()
        Me.DisplayHardDrives.SuspendLayout()
        CType(Me.imgDrives, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl
        '
        Me.TabControl.AccessibleDescription = Nothing
        Me.TabControl.AccessibleName = Nothing
        resources.ApplyResources(Me.TabControl, "TabControl")
        Me.TabControl.BackgroundImage = Nothing
        Me.TabControl.Controls.Add(Me.TabPageGeneral)
        Me.TabControl.Controls.Add(Me.TabPageDriveListBox)
        Me.HelpProvider1.SetHelpKeyword(Me.TabControl, resources.GetString("TabControl.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.TabControl, CType(resources.GetObject("TabControl.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.TabControl, Nothing)
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.HelpProvider1.SetShowHelp(Me.TabControl, CType(resources.GetObject("TabControl.ShowHelp"), Boolean))
        '
        'TabPageGeneral
        '
        Me.TabPageGeneral.AccessibleDescription = Nothing
        Me.TabPageGeneral.AccessibleName = Nothing
        resources.ApplyResources(Me.TabPageGeneral, "TabPageGeneral")
        Me.TabPageGeneral.BackgroundImage = Nothing
        Me.TabPageGeneral.Controls.Add(Me.GroupBoxCompatibility)
        Me.TabPageGeneral.Controls.Add(Me.GroupBoxResetConfig)
        Me.TabPageGeneral.Controls.Add(Me.GroupBox1)
        Me.TabPageGeneral.Controls.Add(Me.imgGeneral)
        Me.TabPageGeneral.Controls.Add(Me.Label2)
        Me.TabPageGeneral.Controls.Add(Me.Label3)
        Me.TabPageGeneral.Controls.Add(Me.cmbPreSelectedCFManufacterer)
        Me.TabPageGeneral.Font = Nothing
        Me.HelpProvider1.SetHelpKeyword(Me.TabPageGeneral, resources.GetString("TabPageGeneral.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.TabPageGeneral, CType(resources.GetObject("TabPageGeneral.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.TabPageGeneral, Nothing)
        Me.TabPageGeneral.Name = "TabPageGeneral"
        Me.HelpProvider1.SetShowHelp(Me.TabPageGeneral, CType(resources.GetObject("TabPageGeneral.ShowHelp"), Boolean))
        Me.TabPageGeneral.UseVisualStyleBackColor = True
        '
        'GroupBoxCompatibility
        '
        Me.GroupBoxCompatibility.AccessibleDescription = Nothing
        Me.GroupBoxCompatibility.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBoxCompatibility, "GroupBoxCompatibility")
        Me.GroupBoxCompatibility.BackgroundImage = Nothing
        Me.GroupBoxCompatibility.Controls.Add(Me.CheckBoxShowExtendedAction)
        Me.GroupBoxCompatibility.Controls.Add(Me.CheckBoxWinCEDefaultCompression)
        Me.GroupBoxCompatibility.Controls.Add(Me.CheckBoxSetImageClean)
        Me.GroupBoxCompatibility.Controls.Add(Me.CheckBoxMSDOSPartNames)
        Me.GroupBoxCompatibility.Controls.Add(Me.CheckBoxMSDOSPatch)
        Me.GroupBoxCompatibility.Font = Nothing
        Me.HelpProvider1.SetHelpKeyword(Me.GroupBoxCompatibility, resources.GetString("GroupBoxCompatibility.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.GroupBoxCompatibility, CType(resources.GetObject("GroupBoxCompatibility.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.GroupBoxCompatibility, Nothing)
        Me.GroupBoxCompatibility.Name = "GroupBoxCompatibility"
        Me.HelpProvider1.SetShowHelp(Me.GroupBoxCompatibility, CType(resources.GetObject("GroupBoxCompatibility.ShowHelp"), Boolean))
        Me.GroupBoxCompatibility.TabStop = False
        '
        'GroupBoxResetConfig
        '
        Me.GroupBoxResetConfig.AccessibleDescription = Nothing
        Me.GroupBoxResetConfig.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBoxResetConfig, "GroupBoxResetConfig")
        Me.GroupBoxResetConfig.BackgroundImage = Nothing
        Me.GroupBoxResetConfig.Controls.Add(Me.ButtonResetConfiguration)
        Me.GroupBoxResetConfig.Controls.Add(Me.Label9)
        Me.GroupBoxResetConfig.Font = Nothing
        Me.HelpProvider1.SetHelpKeyword(Me.GroupBoxResetConfig, resources.GetString("GroupBoxResetConfig.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.GroupBoxResetConfig, CType(resources.GetObject("GroupBoxResetConfig.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.GroupBoxResetConfig, Nothing)
        Me.GroupBoxResetConfig.Name = "GroupBoxResetConfig"
        Me.HelpProvider1.SetShowHelp(Me.GroupBoxResetConfig, CType(resources.GetObject("GroupBoxResetConfig.ShowHelp"), Boolean))
        Me.GroupBoxResetConfig.TabStop = False
        '
        'ButtonResetConfiguration
        '
        Me.ButtonResetConfiguration.AccessibleDescription = Nothing
        Me.ButtonResetConfiguration.AccessibleName = Nothing
        resources.ApplyResources(Me.ButtonResetConfiguration, "ButtonResetConfiguration")
        Me.ButtonResetConfiguration.BackgroundImage = Nothing
        Me.ButtonResetConfiguration.Font = Nothing
        Me.HelpProvider1.SetHelpKeyword(Me.ButtonResetConfiguration, resources.GetString("ButtonResetConfiguration.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.ButtonResetConfiguration, CType(resources.GetObject("ButtonResetConfiguration.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.ButtonResetConfiguration, Nothing)
        Me.ButtonResetConfiguration.Name = "ButtonResetConfiguration"
        Me.HelpProvider1.SetShowHelp(Me.ButtonResetConfiguration, CType(resources.GetObject("ButtonResetConfiguration.ShowHelp"), Boolean))
        Me.ButtonResetConfiguration.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AccessibleDescription = Nothing
        Me.Label9.AccessibleName = Nothing
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Font = Nothing
        Me.HelpProvider1.SetHelpKeyword(Me.Label9, resources.GetString("Label9.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.Label9, CType(resources.GetObject("Label9.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.Label9, Nothing)
        Me.Label9.Name = "Label9"
        Me.HelpProvider1.SetShowHelp(Me.Label9, CType(resources.GetObject("Label9.ShowHelp"), Boolean))
        Me.Label9.UseMnemonic = False
        '
        'GroupBox1
        '
        Me.GroupBox1.AccessibleDescription = Nothing
        Me.GroupBox1.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.BackgroundImage = Nothing
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.TrackBar)
        Me.GroupBox1.Font = Nothing
        Me.HelpProvider1.SetHelpKeyword(Me.GroupBox1, resources.GetString("GroupBox1.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.GroupBox1, CType(resources.GetObject("GroupBox1.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.GroupBox1, Nothing)
        Me.GroupBox1.Name = "GroupBox1"
        Me.HelpProvider1.SetShowHelp(Me.GroupBox1, CType(resources.GetObject("GroupBox1.ShowHelp"), Boolean))
        Me.GroupBox1.TabStop = False
        '
        'Label7
        '
        Me.Label7.AccessibleDescription = Nothing
        Me.Label7.AccessibleName = Nothing
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Font = Nothing
        Me.HelpProvider1.SetHelpKeyword(Me.Label7, resources.GetString("Label7.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.Label7, CType(resources.GetObject("Label7.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.Label7, Nothing)
        Me.Label7.Name = "Label7"
        Me.HelpProvider1.SetShowHelp(Me.Label7, CType(resources.GetObject("Label7.ShowHelp"), Boolean))
        '
        'Label6
        '
        Me.Label6.AccessibleDescription = Nothing
        Me.Label6.AccessibleName = Nothing
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Font = Nothing
        Me.HelpProvider1.SetHelpKeyword(Me.Label6, resources.GetString("Label6.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.Label6, CType(resources.GetObject("Label6.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.Label6, Nothing)
        Me.Label6.Name = "Label6"
        Me.HelpProvider1.SetShowHelp(Me.Label6, CType(resources.GetObject("Label6.ShowHelp"), Boolean))
        '
        'Label5
        '
        Me.Label5.AccessibleDescription = Nothing
        Me.Label5.AccessibleName = Nothing
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Font = Nothing
        Me.HelpProvider1.SetHelpKeyword(Me.Label5, resources.GetString("Label5.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.Label5, CType(resources.GetObject("Label5.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.Label5, Nothing)
        Me.Label5.Name = "Label5"
        Me.HelpProvider1.SetShowHelp(Me.Label5, CType(resources.GetObject("Label5.ShowHelp"), Boolean))
        '
        'Label4
        '
        Me.Label4.AccessibleDescription = Nothing
        Me.Label4.AccessibleName = Nothing
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Font = Nothing
        Me.HelpProvider1.SetHelpKeyword(Me.Label4, resources.GetString("Label4.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.Label4, CType(resources.GetObject("Label4.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.Label4, Nothing)
        Me.Label4.Name = "Label4"
        Me.HelpProvider1.SetShowHelp(Me.Label4, CType(resources.GetObject("Label4.ShowHelp"), Boolean))
        '
        'imgGeneral
        '
        Me.imgGeneral.AccessibleDescription = Nothing
        Me.imgGeneral.AccessibleName = Nothing
        resources.ApplyResources(Me.imgGeneral, "imgGeneral")
        Me.imgGeneral.BackgroundImage = Nothing
        Me.imgGeneral.Cursor = System.Windows.Forms.Cursors.Default
        Me.imgGeneral.Font = Nothing
        Me.HelpProvider1.SetHelpKeyword(Me.imgGeneral, resources.GetString("imgGeneral.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.imgGeneral, CType(resources.GetObject("imgGeneral.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.imgGeneral, Nothing)
        Me.imgGeneral.ImageLocation = Nothing
        Me.imgGeneral.Name = "imgGeneral"
        Me.HelpProvider1.SetShowHelp(Me.imgGeneral, CType(resources.GetObject("imgGeneral.ShowHelp"), Boolean))
        Me.imgGeneral.TabStop = False
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = Nothing
        Me.Label2.AccessibleName = Nothing
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpKeyword(Me.Label2, resources.GetString("Label2.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.Label2, CType(resources.GetObject("Label2.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.Label2, Nothing)
        Me.Label2.Name = "Label2"
        Me.HelpProvider1.SetShowHelp(Me.Label2, CType(resources.GetObject("Label2.ShowHelp"), Boolean))
        Me.Label2.UseMnemonic = False
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = Nothing
        Me.Label3.AccessibleName = Nothing
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpKeyword(Me.Label3, resources.GetString("Label3.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.Label3, CType(resources.GetObject("Label3.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.Label3, Nothing)
        Me.Label3.Name = "Label3"
        Me.HelpProvider1.SetShowHelp(Me.Label3, CType(resources.GetObject("Label3.ShowHelp"), Boolean))
        '
        'cmbPreSelectedCFManufacterer
        '
        Me.cmbPreSelectedCFManufacterer.AccessibleDescription = Nothing
        Me.cmbPreSelectedCFManufacterer.AccessibleName = Nothing
        resources.ApplyResources(Me.cmbPreSelectedCFManufacterer, "cmbPreSelectedCFManufacterer")
        Me.cmbPreSelectedCFManufacterer.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPreSelectedCFManufacterer.BackgroundImage = Nothing
        Me.cmbPreSelectedCFManufacterer.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbPreSelectedCFManufacterer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPreSelectedCFManufacterer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpKeyword(Me.cmbPreSelectedCFManufacterer, resources.GetString("cmbPreSelectedCFManufacterer.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.cmbPreSelectedCFManufacterer, CType(resources.GetObject("cmbPreSelectedCFManufacterer.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.cmbPreSelectedCFManufacterer, Nothing)
        Me.cmbPreSelectedCFManufacterer.Name = "cmbPreSelectedCFManufacterer"
        Me.HelpProvider1.SetShowHelp(Me.cmbPreSelectedCFManufacterer, CType(resources.GetObject("cmbPreSelectedCFManufacterer.ShowHelp"), Boolean))
        '
        'TabPageDriveListBox
        '
        Me.TabPageDriveListBox.AccessibleDescription = Nothing
        Me.TabPageDriveListBox.AccessibleName = Nothing
        resources.ApplyResources(Me.TabPageDriveListBox, "TabPageDriveListBox")
        Me.TabPageDriveListBox.BackgroundImage = Nothing
        Me.TabPageDriveListBox.Controls.Add(Me.GroupBoxAutomaticRefresh)
        Me.TabPageDriveListBox.Controls.Add(Me.DisplayHardDrives)
        Me.TabPageDriveListBox.Controls.Add(Me.Label1)
        Me.TabPageDriveListBox.Controls.Add(Me.imgDrives)
        Me.TabPageDriveListBox.Font = Nothing
        Me.HelpProvider1.SetHelpKeyword(Me.TabPageDriveListBox, Nothing)
        Me.HelpProvider1.SetHelpNavigator(Me.TabPageDriveListBox, CType(resources.GetObject("TabPageDriveListBox.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.TabPageDriveListBox, Nothing)
        Me.TabPageDriveListBox.Name = "TabPageDriveListBox"
        Me.HelpProvider1.SetShowHelp(Me.TabPageDriveListBox, CType(resources.GetObject("TabPageDriveListBox.ShowHelp"), Boolean))
        Me.TabPageDriveListBox.UseVisualStyleBackColor = True
        '
        'GroupBoxAutomaticRefresh
        '
        Me.GroupBoxAutomaticRefresh.AccessibleDescription = Nothing
        Me.GroupBoxAutomaticRefresh.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBoxAutomaticRefresh, "GroupBoxAutomaticRefresh")
        Me.GroupBoxAutomaticRefresh.BackgroundImage = Nothing
        Me.GroupBoxAutomaticRefresh.Controls.Add(Me.Label8)
        Me.GroupBoxAutomaticRefresh.Controls.Add(Me.CheckBoxAutoRefresh)
        Me.GroupBoxAutomaticRefresh.Font = Nothing
        Me.HelpProvider1.SetHelpKeyword(Me.GroupBoxAutomaticRefresh, resources.GetString("GroupBoxAutomaticRefresh.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.GroupBoxAutomaticRefresh, CType(resources.GetObject("GroupBoxAutomaticRefresh.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.GroupBoxAutomaticRefresh, Nothing)
        Me.GroupBoxAutomaticRefresh.Name = "GroupBoxAutomaticRefresh"
        Me.HelpProvider1.SetShowHelp(Me.GroupBoxAutomaticRefresh, CType(resources.GetObject("GroupBoxAutomaticRefresh.ShowHelp"), Boolean))
        Me.GroupBoxAutomaticRefresh.TabStop = False
        '
        'Label8
        '
        Me.Label8.AccessibleDescription = Nothing
        Me.Label8.AccessibleName = Nothing
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Font = Nothing
        Me.HelpProvider1.SetHelpKeyword(Me.Label8, resources.GetString("Label8.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.Label8, CType(resources.GetObject("Label8.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.Label8, Nothing)
        Me.Label8.Name = "Label8"
        Me.HelpProvider1.SetShowHelp(Me.Label8, CType(resources.GetObject("Label8.ShowHelp"), Boolean))
        Me.Label8.UseMnemonic = False
        '
        'DisplayHardDrives
        '
        Me.DisplayHardDrives.AccessibleDescription = Nothing
        Me.DisplayHardDrives.AccessibleName = Nothing
        resources.ApplyResources(Me.DisplayHardDrives, "DisplayHardDrives")
        Me.DisplayHardDrives.BackgroundImage = Nothing
        Me.DisplayHardDrives.Controls.Add(Me.RadioButtonFixedDrivesAlwaysShow)
        Me.DisplayHardDrives.Controls.Add(Me.RadioButtonFixedDrivesShowOnlyIfUSBorPCMCIA)
        Me.DisplayHardDrives.Controls.Add(Me.RadioButtonFixedDrivesNeverShow)
        Me.DisplayHardDrives.Font = Nothing
        Me.HelpProvider1.SetHelpKeyword(Me.DisplayHardDrives, resources.GetString("DisplayHardDrives.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.DisplayHardDrives, CType(resources.GetObject("DisplayHardDrives.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.DisplayHardDrives, Nothing)
        Me.DisplayHardDrives.Name = "DisplayHardDrives"
        Me.HelpProvider1.SetShowHelp(Me.DisplayHardDrives, CType(resources.GetObject("DisplayHardDrives.ShowHelp"), Boolean))
        Me.DisplayHardDrives.TabStop = False
        '
        'RadioButtonFixedDrivesAlwaysShow
        '
        Me.RadioButtonFixedDrivesAlwaysShow.AccessibleDescription = Nothing
        Me.RadioButtonFixedDrivesAlwaysShow.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioButtonFixedDrivesAlwaysShow, "RadioButtonFixedDrivesAlwaysShow")
        Me.RadioButtonFixedDrivesAlwaysShow.BackColor = System.Drawing.Color.Transparent
        Me.RadioButtonFixedDrivesAlwaysShow.BackgroundImage = Nothing
        Me.RadioButtonFixedDrivesAlwaysShow.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioButtonFixedDrivesAlwaysShow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpKeyword(Me.RadioButtonFixedDrivesAlwaysShow, resources.GetString("RadioButtonFixedDrivesAlwaysShow.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.RadioButtonFixedDrivesAlwaysShow, CType(resources.GetObject("RadioButtonFixedDrivesAlwaysShow.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.RadioButtonFixedDrivesAlwaysShow, Nothing)
        Me.RadioButtonFixedDrivesAlwaysShow.Name = "RadioButtonFixedDrivesAlwaysShow"
        Me.HelpProvider1.SetShowHelp(Me.RadioButtonFixedDrivesAlwaysShow, CType(resources.GetObject("RadioButtonFixedDrivesAlwaysShow.ShowHelp"), Boolean))
        Me.RadioButtonFixedDrivesAlwaysShow.UseVisualStyleBackColor = False
        '
        'RadioButtonFixedDrivesShowOnlyIfUSBorPCMCIA
        '
        Me.RadioButtonFixedDrivesShowOnlyIfUSBorPCMCIA.AccessibleDescription = Nothing
        Me.RadioButtonFixedDrivesShowOnlyIfUSBorPCMCIA.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioButtonFixedDrivesShowOnlyIfUSBorPCMCIA, "RadioButtonFixedDrivesShowOnlyIfUSBorPCMCIA")
        Me.RadioButtonFixedDrivesShowOnlyIfUSBorPCMCIA.BackColor = System.Drawing.Color.Transparent
        Me.RadioButtonFixedDrivesShowOnlyIfUSBorPCMCIA.BackgroundImage = Nothing
        Me.RadioButtonFixedDrivesShowOnlyIfUSBorPCMCIA.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioButtonFixedDrivesShowOnlyIfUSBorPCMCIA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpKeyword(Me.RadioButtonFixedDrivesShowOnlyIfUSBorPCMCIA, resources.GetString("RadioButtonFixedDrivesShowOnlyIfUSBorPCMCIA.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.RadioButtonFixedDrivesShowOnlyIfUSBorPCMCIA, CType(resources.GetObject("RadioButtonFixedDrivesShowOnlyIfUSBorPCMCIA.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.RadioButtonFixedDrivesShowOnlyIfUSBorPCMCIA, Nothing)
        Me.RadioButtonFixedDrivesShowOnlyIfUSBorPCMCIA.Name = "RadioButtonFixedDrivesShowOnlyIfUSBorPCMCIA"
        Me.HelpProvider1.SetShowHelp(Me.RadioButtonFixedDrivesShowOnlyIfUSBorPCMCIA, CType(resources.GetObject("RadioButtonFixedDrivesShowOnlyIfUSBorPCMCIA.ShowHelp"), Boolean))
        Me.RadioButtonFixedDrivesShowOnlyIfUSBorPCMCIA.UseVisualStyleBackColor = False
        '
        'RadioButtonFixedDrivesNeverShow
        '
        Me.RadioButtonFixedDrivesNeverShow.AccessibleDescription = Nothing
        Me.RadioButtonFixedDrivesNeverShow.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioButtonFixedDrivesNeverShow, "RadioButtonFixedDrivesNeverShow")
        Me.RadioButtonFixedDrivesNeverShow.BackColor = System.Drawing.Color.Transparent
        Me.RadioButtonFixedDrivesNeverShow.BackgroundImage = Nothing
        Me.RadioButtonFixedDrivesNeverShow.Checked = True
        Me.RadioButtonFixedDrivesNeverShow.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioButtonFixedDrivesNeverShow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpKeyword(Me.RadioButtonFixedDrivesNeverShow, resources.GetString("RadioButtonFixedDrivesNeverShow.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.RadioButtonFixedDrivesNeverShow, CType(resources.GetObject("RadioButtonFixedDrivesNeverShow.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.RadioButtonFixedDrivesNeverShow, Nothing)
        Me.RadioButtonFixedDrivesNeverShow.Name = "RadioButtonFixedDrivesNeverShow"
        Me.HelpProvider1.SetShowHelp(Me.RadioButtonFixedDrivesNeverShow, CType(resources.GetObject("RadioButtonFixedDrivesNeverShow.ShowHelp"), Boolean))
        Me.RadioButtonFixedDrivesNeverShow.TabStop = True
        Me.RadioButtonFixedDrivesNeverShow.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpKeyword(Me.Label1, resources.GetString("Label1.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.Label1, CType(resources.GetObject("Label1.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.Label1, Nothing)
        Me.Label1.Name = "Label1"
        Me.HelpProvider1.SetShowHelp(Me.Label1, CType(resources.GetObject("Label1.ShowHelp"), Boolean))
        '
        'imgDrives
        '
        Me.imgDrives.AccessibleDescription = Nothing
        Me.imgDrives.AccessibleName = Nothing
        resources.ApplyResources(Me.imgDrives, "imgDrives")
        Me.imgDrives.BackgroundImage = Nothing
        Me.imgDrives.Cursor = System.Windows.Forms.Cursors.Default
        Me.imgDrives.Font = Nothing
        Me.HelpProvider1.SetHelpKeyword(Me.imgDrives, resources.GetString("imgDrives.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.imgDrives, CType(resources.GetObject("imgDrives.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.imgDrives, Nothing)
        Me.imgDrives.ImageLocation = Nothing
        Me.imgDrives.Name = "imgDrives"
        Me.HelpProvider1.SetShowHelp(Me.imgDrives, CType(resources.GetObject("imgDrives.ShowHelp"), Boolean))
        Me.imgDrives.TabStop = False
        '
        'ButtonOk
        '
        Me.ButtonOk.AccessibleDescription = Nothing
        Me.ButtonOk.AccessibleName = Nothing
        resources.ApplyResources(Me.ButtonOk, "ButtonOk")
        Me.ButtonOk.BackgroundImage = Nothing
        Me.ButtonOk.Font = Nothing
        Me.HelpProvider1.SetHelpKeyword(Me.ButtonOk, resources.GetString("ButtonOk.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.ButtonOk, CType(resources.GetObject("ButtonOk.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.ButtonOk, Nothing)
        Me.ButtonOk.Name = "ButtonOk"
        Me.HelpProvider1.SetShowHelp(Me.ButtonOk, CType(resources.GetObject("ButtonOk.ShowHelp"), Boolean))
        Me.ButtonOk.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.AccessibleDescription = Nothing
        Me.ButtonCancel.AccessibleName = Nothing
        resources.ApplyResources(Me.ButtonCancel, "ButtonCancel")
        Me.ButtonCancel.BackgroundImage = Nothing
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Font = Nothing
        Me.HelpProvider1.SetHelpKeyword(Me.ButtonCancel, resources.GetString("ButtonCancel.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.ButtonCancel, CType(resources.GetObject("ButtonCancel.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.ButtonCancel, Nothing)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.HelpProvider1.SetShowHelp(Me.ButtonCancel, CType(resources.GetObject("ButtonCancel.ShowHelp"), Boolean))
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = Nothing
        '
        'CheckBoxShowExtendedAction
        '
        Me.CheckBoxShowExtendedAction.AccessibleDescription = Nothing
        Me.CheckBoxShowExtendedAction.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckBoxShowExtendedAction, "CheckBoxShowExtendedAction")
        Me.CheckBoxShowExtendedAction.BackgroundImage = Nothing
        Me.CheckBoxShowExtendedAction.Checked = My.MySettings.Default.ShowExtendedAction
        Me.CheckBoxShowExtendedAction.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxShowExtendedAction.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "ShowExtendedAction", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxShowExtendedAction.Font = Nothing
        Me.HelpProvider1.SetHelpKeyword(Me.CheckBoxShowExtendedAction, Nothing)
        Me.HelpProvider1.SetHelpNavigator(Me.CheckBoxShowExtendedAction, CType(resources.GetObject("CheckBoxShowExtendedAction.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.CheckBoxShowExtendedAction, Nothing)
        Me.CheckBoxShowExtendedAction.Name = "CheckBoxShowExtendedAction"
        Me.HelpProvider1.SetShowHelp(Me.CheckBoxShowExtendedAction, CType(resources.GetObject("CheckBoxShowExtendedAction.ShowHelp"), Boolean))
        Me.CheckBoxShowExtendedAction.UseVisualStyleBackColor = True
        '
        'CheckBoxWinCEDefaultCompression
        '
        Me.CheckBoxWinCEDefaultCompression.AccessibleDescription = Nothing
        Me.CheckBoxWinCEDefaultCompression.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckBoxWinCEDefaultCompression, "CheckBoxWinCEDefaultCompression")
        Me.CheckBoxWinCEDefaultCompression.BackgroundImage = Nothing
        Me.CheckBoxWinCEDefaultCompression.Checked = My.MySettings.Default.WinCeDefaultCompression
        Me.CheckBoxWinCEDefaultCompression.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxWinCEDefaultCompression.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "WinCeDefaultCompression", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxWinCEDefaultCompression.Font = Nothing
        Me.HelpProvider1.SetHelpKeyword(Me.CheckBoxWinCEDefaultCompression, Nothing)
        Me.HelpProvider1.SetHelpNavigator(Me.CheckBoxWinCEDefaultCompression, CType(resources.GetObject("CheckBoxWinCEDefaultCompression.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.CheckBoxWinCEDefaultCompression, Nothing)
        Me.CheckBoxWinCEDefaultCompression.Name = "CheckBoxWinCEDefaultCompression"
        Me.HelpProvider1.SetShowHelp(Me.CheckBoxWinCEDefaultCompression, CType(resources.GetObject("CheckBoxWinCEDefaultCompression.ShowHelp"), Boolean))
        Me.CheckBoxWinCEDefaultCompression.UseVisualStyleBackColor = True
        '
        'CheckBoxSetImageClean
        '
        Me.CheckBoxSetImageClean.AccessibleDescription = Nothing
        Me.CheckBoxSetImageClean.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckBoxSetImageClean, "CheckBoxSetImageClean")
        Me.CheckBoxSetImageClean.BackgroundImage = Nothing
        Me.CheckBoxSetImageClean.Checked = My.MySettings.Default.SetImageClean
        Me.CheckBoxSetImageClean.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxSetImageClean.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "SetImageClean", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxSetImageClean.Font = Nothing
        Me.HelpProvider1.SetHelpKeyword(Me.CheckBoxSetImageClean, Nothing)
        Me.HelpProvider1.SetHelpNavigator(Me.CheckBoxSetImageClean, CType(resources.GetObject("CheckBoxSetImageClean.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.CheckBoxSetImageClean, Nothing)
        Me.CheckBoxSetImageClean.Name = "CheckBoxSetImageClean"
        Me.HelpProvider1.SetShowHelp(Me.CheckBoxSetImageClean, CType(resources.GetObject("CheckBoxSetImageClean.ShowHelp"), Boolean))
        Me.CheckBoxSetImageClean.UseVisualStyleBackColor = True
        '
        'CheckBoxMSDOSPartNames
        '
        Me.CheckBoxMSDOSPartNames.AccessibleDescription = Nothing
        Me.CheckBoxMSDOSPartNames.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckBoxMSDOSPartNames, "CheckBoxMSDOSPartNames")
        Me.CheckBoxMSDOSPartNames.BackgroundImage = Nothing
        Me.CheckBoxMSDOSPartNames.Checked = My.MySettings.Default.MSDOSVolumeNames
        Me.CheckBoxMSDOSPartNames.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxMSDOSPartNames.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "MSDOSVolumeNames", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxMSDOSPartNames.Font = Nothing
        Me.HelpProvider1.SetHelpKeyword(Me.CheckBoxMSDOSPartNames, Nothing)
        Me.HelpProvider1.SetHelpNavigator(Me.CheckBoxMSDOSPartNames, CType(resources.GetObject("CheckBoxMSDOSPartNames.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.CheckBoxMSDOSPartNames, Nothing)
        Me.CheckBoxMSDOSPartNames.Name = "CheckBoxMSDOSPartNames"
        Me.HelpProvider1.SetShowHelp(Me.CheckBoxMSDOSPartNames, CType(resources.GetObject("CheckBoxMSDOSPartNames.ShowHelp"), Boolean))
        Me.CheckBoxMSDOSPartNames.UseVisualStyleBackColor = True
        '
        'CheckBoxMSDOSPatch
        '
        Me.CheckBoxMSDOSPatch.AccessibleDescription = Nothing
        Me.CheckBoxMSDOSPatch.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckBoxMSDOSPatch, "CheckBoxMSDOSPatch")
        Me.CheckBoxMSDOSPatch.BackgroundImage = Nothing
        Me.CheckBoxMSDOSPatch.Checked = My.MySettings.Default.PatchMSDOS
        Me.CheckBoxMSDOSPatch.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxMSDOSPatch.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "PatchMSDOS", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxMSDOSPatch.Font = Nothing
        Me.HelpProvider1.SetHelpKeyword(Me.CheckBoxMSDOSPatch, resources.GetString("CheckBoxMSDOSPatch.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.CheckBoxMSDOSPatch, CType(resources.GetObject("CheckBoxMSDOSPatch.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.CheckBoxMSDOSPatch, Nothing)
        Me.CheckBoxMSDOSPatch.Name = "CheckBoxMSDOSPatch"
        Me.HelpProvider1.SetShowHelp(Me.CheckBoxMSDOSPatch, CType(resources.GetObject("CheckBoxMSDOSPatch.ShowHelp"), Boolean))
        Me.CheckBoxMSDOSPatch.UseVisualStyleBackColor = True
        '
        'TrackBar
        '
        Me.TrackBar.AccessibleDescription = Nothing
        Me.TrackBar.AccessibleName = Nothing
        resources.ApplyResources(Me.TrackBar, "TrackBar")
        Me.TrackBar.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.TrackBar.BackgroundImage = Nothing
        Me.TrackBar.DataBindings.Add(New System.Windows.Forms.Binding("Value", My.MySettings.Default, "Compression", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TrackBar.Font = Nothing
        Me.HelpProvider1.SetHelpKeyword(Me.TrackBar, resources.GetString("TrackBar.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.TrackBar, CType(resources.GetObject("TrackBar.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.TrackBar, Nothing)
        Me.TrackBar.Maximum = 3
        Me.TrackBar.Name = "TrackBar"
        Me.HelpProvider1.SetShowHelp(Me.TrackBar, CType(resources.GetObject("TrackBar.ShowHelp"), Boolean))
        Me.TrackBar.Value = My.MySettings.Default.Compression
        '
        'CheckBoxAutoRefresh
        '
        Me.CheckBoxAutoRefresh.AccessibleDescription = Nothing
        Me.CheckBoxAutoRefresh.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckBoxAutoRefresh, "CheckBoxAutoRefresh")
        Me.CheckBoxAutoRefresh.BackgroundImage = Nothing
        Me.CheckBoxAutoRefresh.Checked = My.MySettings.Default.RefreshDriveListAutomatically
        Me.CheckBoxAutoRefresh.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxAutoRefresh.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "RefreshDriveListAutomatically", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxAutoRefresh.Font = Nothing
        Me.HelpProvider1.SetHelpKeyword(Me.CheckBoxAutoRefresh, resources.GetString("CheckBoxAutoRefresh.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.CheckBoxAutoRefresh, CType(resources.GetObject("CheckBoxAutoRefresh.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.CheckBoxAutoRefresh, Nothing)
        Me.CheckBoxAutoRefresh.Name = "CheckBoxAutoRefresh"
        Me.HelpProvider1.SetShowHelp(Me.CheckBoxAutoRefresh, CType(resources.GetObject("CheckBoxAutoRefresh.ShowHelp"), Boolean))
        Me.CheckBoxAutoRefresh.UseVisualStyleBackColor = True
        '
        'FormOptions
        '
        Me.AcceptButton = Me.ButtonOk
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundImage = Nothing
        Me.CancelButton = Me.ButtonCancel
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOk)
        Me.Controls.Add(Me.TabControl)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpProvider1.SetHelpKeyword(Me, resources.GetString("$this.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me, CType(resources.GetObject("$this.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me, Nothing)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormOptions"
        Me.HelpProvider1.SetShowHelp(Me, CType(resources.GetObject("$this.ShowHelp"), Boolean))
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.TabControl.ResumeLayout(False)
        Me.TabPageGeneral.ResumeLayout(False)
        Me.GroupBoxCompatibility.ResumeLayout(False)
        Me.GroupBoxCompatibility.PerformLayout()
        Me.GroupBoxResetConfig.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.imgGeneral, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageDriveListBox.ResumeLayout(False)
        Me.GroupBoxAutomaticRefresh.ResumeLayout(False)
        Me.GroupBoxAutomaticRefresh.PerformLayout()
        Me.DisplayHardDrives.ResumeLayout(False)
        CType(Me.imgDrives, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DisplayHardDrives As System.Windows.Forms.GroupBox
    Public WithEvents RadioButtonFixedDrivesAlwaysShow As System.Windows.Forms.RadioButton
    Public WithEvents RadioButtonFixedDrivesShowOnlyIfUSBorPCMCIA As System.Windows.Forms.RadioButton
    Public WithEvents RadioButtonFixedDrivesNeverShow As System.Windows.Forms.RadioButton
    Friend WithEvents ButtonOk As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TrackBar As System.Windows.Forms.TrackBar
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxAutoRefresh As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBoxAutomaticRefresh As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxMSDOSPatch As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBoxResetConfig As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ButtonResetConfiguration As System.Windows.Forms.Button
    Friend WithEvents GroupBoxCompatibility As System.Windows.Forms.GroupBox
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents CheckBoxMSDOSPartNames As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxSetImageClean As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxWinCEDefaultCompression As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxShowExtendedAction As System.Windows.Forms.CheckBox
End Class
