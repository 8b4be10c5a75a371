<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormDriveProperties
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer


    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormDriveProperties))
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me._SSTab1_TabPage0 = New System.Windows.Forms.TabPage()
        Me.LabelVendorID = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.LabelSerialNumber = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.LabelProductRevision = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.LabelProductID = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.LabelBusType = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.LabelPartitionen = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.LabelDriveNumber = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.LabelDiskSize = New System.Windows.Forms.Label()
        Me.labGesperrt = New System.Windows.Forms.Label()
        Me.labTyp = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Image1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me._SSTab1_TabPage1 = New System.Windows.Forms.TabPage()
        Me.PanelManualDiskGeometry = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ButtonSetGeometry = New System.Windows.Forms.Button()
        Me.ComboBoxManualGeometrie = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.TextboxSectorsPerTrack = New System.Windows.Forms.TextBox()
        Me.TextboxTracksPerCylinder = New System.Windows.Forms.TextBox()
        Me.TextboxBytesPerSector = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.RadioButtonManualDiskGeometry = New System.Windows.Forms.RadioButton()
        Me.PanelAutomaticDiskGeometry = New System.Windows.Forms.Panel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.LabelDeviceDescription = New System.Windows.Forms.Label()
        Me.LabelDetectionMethod = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.LabelCFSize = New System.Windows.Forms.Label()
        Me.LabelBytesPerSector = New System.Windows.Forms.Label()
        Me.LabelTracksPerCylinder = New System.Windows.Forms.Label()
        Me.LabelSectorsPerTrack = New System.Windows.Forms.Label()
        Me.RadioButtonAutomaticDiskGeometry = New System.Windows.Forms.RadioButton()
        Me.Image2 = New System.Windows.Forms.PictureBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.MyTabControl = New System.Windows.Forms.TabControl()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me._SSTab1_TabPage0.SuspendLayout()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._SSTab1_TabPage1.SuspendLayout()
        Me.PanelManualDiskGeometry.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.PanelAutomaticDiskGeometry.SuspendLayout()
        CType(Me.Image2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MyTabControl.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonOK
        '
        Me.ButtonOK.AccessibleDescription = Nothing
        Me.ButtonOK.AccessibleName = Nothing
        resources.ApplyResources(Me.ButtonOK, "ButtonOK")
        Me.ButtonOK.BackgroundImage = Nothing
        Me.HelpProvider1.SetHelpKeyword(Me.ButtonOK, resources.GetString("ButtonOK.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.ButtonOK, CType(resources.GetObject("ButtonOK.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.ButtonOK, Nothing)
        Me.ButtonOK.Name = "ButtonOK"
        Me.HelpProvider1.SetShowHelp(Me.ButtonOK, CType(resources.GetObject("ButtonOK.ShowHelp"), Boolean))
        Me.ButtonOK.UseVisualStyleBackColor = True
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
        '_SSTab1_TabPage0
        '
        Me._SSTab1_TabPage0.AccessibleDescription = Nothing
        Me._SSTab1_TabPage0.AccessibleName = Nothing
        resources.ApplyResources(Me._SSTab1_TabPage0, "_SSTab1_TabPage0")
        Me._SSTab1_TabPage0.BackgroundImage = Nothing
        Me._SSTab1_TabPage0.Controls.Add(Me.LabelVendorID)
        Me._SSTab1_TabPage0.Controls.Add(Me.Label14)
        Me._SSTab1_TabPage0.Controls.Add(Me.LabelSerialNumber)
        Me._SSTab1_TabPage0.Controls.Add(Me.Label13)
        Me._SSTab1_TabPage0.Controls.Add(Me.LabelProductRevision)
        Me._SSTab1_TabPage0.Controls.Add(Me.Label12)
        Me._SSTab1_TabPage0.Controls.Add(Me.LabelProductID)
        Me._SSTab1_TabPage0.Controls.Add(Me.Label11)
        Me._SSTab1_TabPage0.Controls.Add(Me.LabelBusType)
        Me._SSTab1_TabPage0.Controls.Add(Me.Label7)
        Me._SSTab1_TabPage0.Controls.Add(Me.LabelPartitionen)
        Me._SSTab1_TabPage0.Controls.Add(Me.Label6)
        Me._SSTab1_TabPage0.Controls.Add(Me.LabelDriveNumber)
        Me._SSTab1_TabPage0.Controls.Add(Me.Label5)
        Me._SSTab1_TabPage0.Controls.Add(Me.LabelDiskSize)
        Me._SSTab1_TabPage0.Controls.Add(Me.labGesperrt)
        Me._SSTab1_TabPage0.Controls.Add(Me.labTyp)
        Me._SSTab1_TabPage0.Controls.Add(Me.Label4)
        Me._SSTab1_TabPage0.Controls.Add(Me.Label3)
        Me._SSTab1_TabPage0.Controls.Add(Me.Label2)
        Me._SSTab1_TabPage0.Controls.Add(Me.Image1)
        Me._SSTab1_TabPage0.Controls.Add(Me.Label1)
        Me._SSTab1_TabPage0.Font = Nothing
        Me.HelpProvider1.SetHelpKeyword(Me._SSTab1_TabPage0, resources.GetString("_SSTab1_TabPage0.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me._SSTab1_TabPage0, CType(resources.GetObject("_SSTab1_TabPage0.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me._SSTab1_TabPage0, Nothing)
        Me._SSTab1_TabPage0.Name = "_SSTab1_TabPage0"
        Me.HelpProvider1.SetShowHelp(Me._SSTab1_TabPage0, CType(resources.GetObject("_SSTab1_TabPage0.ShowHelp"), Boolean))
        Me._SSTab1_TabPage0.UseVisualStyleBackColor = True
        '
        'LabelVendorID
        '
        Me.LabelVendorID.AccessibleDescription = Nothing
        Me.LabelVendorID.AccessibleName = Nothing
        resources.ApplyResources(Me.LabelVendorID, "LabelVendorID")
        Me.LabelVendorID.BackColor = System.Drawing.Color.Transparent
        Me.LabelVendorID.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelVendorID.Font = Nothing
        Me.LabelVendorID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpKeyword(Me.LabelVendorID, resources.GetString("LabelVendorID.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.LabelVendorID, CType(resources.GetObject("LabelVendorID.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.LabelVendorID, Nothing)
        Me.LabelVendorID.Name = "LabelVendorID"
        Me.HelpProvider1.SetShowHelp(Me.LabelVendorID, CType(resources.GetObject("LabelVendorID.ShowHelp"), Boolean))
        '
        'Label14
        '
        Me.Label14.AccessibleDescription = Nothing
        Me.Label14.AccessibleName = Nothing
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpKeyword(Me.Label14, resources.GetString("Label14.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.Label14, CType(resources.GetObject("Label14.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.Label14, Nothing)
        Me.Label14.Name = "Label14"
        Me.HelpProvider1.SetShowHelp(Me.Label14, CType(resources.GetObject("Label14.ShowHelp"), Boolean))
        '
        'LabelSerialNumber
        '
        Me.LabelSerialNumber.AccessibleDescription = Nothing
        Me.LabelSerialNumber.AccessibleName = Nothing
        resources.ApplyResources(Me.LabelSerialNumber, "LabelSerialNumber")
        Me.LabelSerialNumber.BackColor = System.Drawing.Color.Transparent
        Me.LabelSerialNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelSerialNumber.Font = Nothing
        Me.LabelSerialNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpKeyword(Me.LabelSerialNumber, resources.GetString("LabelSerialNumber.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.LabelSerialNumber, CType(resources.GetObject("LabelSerialNumber.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.LabelSerialNumber, Nothing)
        Me.LabelSerialNumber.Name = "LabelSerialNumber"
        Me.HelpProvider1.SetShowHelp(Me.LabelSerialNumber, CType(resources.GetObject("LabelSerialNumber.ShowHelp"), Boolean))
        '
        'Label13
        '
        Me.Label13.AccessibleDescription = Nothing
        Me.Label13.AccessibleName = Nothing
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpKeyword(Me.Label13, resources.GetString("Label13.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.Label13, CType(resources.GetObject("Label13.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.Label13, Nothing)
        Me.Label13.Name = "Label13"
        Me.HelpProvider1.SetShowHelp(Me.Label13, CType(resources.GetObject("Label13.ShowHelp"), Boolean))
        '
        'LabelProductRevision
        '
        Me.LabelProductRevision.AccessibleDescription = Nothing
        Me.LabelProductRevision.AccessibleName = Nothing
        resources.ApplyResources(Me.LabelProductRevision, "LabelProductRevision")
        Me.LabelProductRevision.BackColor = System.Drawing.Color.Transparent
        Me.LabelProductRevision.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelProductRevision.Font = Nothing
        Me.LabelProductRevision.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpKeyword(Me.LabelProductRevision, resources.GetString("LabelProductRevision.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.LabelProductRevision, CType(resources.GetObject("LabelProductRevision.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.LabelProductRevision, Nothing)
        Me.LabelProductRevision.Name = "LabelProductRevision"
        Me.HelpProvider1.SetShowHelp(Me.LabelProductRevision, CType(resources.GetObject("LabelProductRevision.ShowHelp"), Boolean))
        '
        'Label12
        '
        Me.Label12.AccessibleDescription = Nothing
        Me.Label12.AccessibleName = Nothing
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpKeyword(Me.Label12, resources.GetString("Label12.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.Label12, CType(resources.GetObject("Label12.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.Label12, Nothing)
        Me.Label12.Name = "Label12"
        Me.HelpProvider1.SetShowHelp(Me.Label12, CType(resources.GetObject("Label12.ShowHelp"), Boolean))
        '
        'LabelProductID
        '
        Me.LabelProductID.AccessibleDescription = Nothing
        Me.LabelProductID.AccessibleName = Nothing
        resources.ApplyResources(Me.LabelProductID, "LabelProductID")
        Me.LabelProductID.BackColor = System.Drawing.Color.Transparent
        Me.LabelProductID.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelProductID.Font = Nothing
        Me.LabelProductID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpKeyword(Me.LabelProductID, resources.GetString("LabelProductID.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.LabelProductID, CType(resources.GetObject("LabelProductID.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.LabelProductID, Nothing)
        Me.LabelProductID.Name = "LabelProductID"
        Me.HelpProvider1.SetShowHelp(Me.LabelProductID, CType(resources.GetObject("LabelProductID.ShowHelp"), Boolean))
        '
        'Label11
        '
        Me.Label11.AccessibleDescription = Nothing
        Me.Label11.AccessibleName = Nothing
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpKeyword(Me.Label11, resources.GetString("Label11.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.Label11, CType(resources.GetObject("Label11.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.Label11, Nothing)
        Me.Label11.Name = "Label11"
        Me.HelpProvider1.SetShowHelp(Me.Label11, CType(resources.GetObject("Label11.ShowHelp"), Boolean))
        '
        'LabelBusType
        '
        Me.LabelBusType.AccessibleDescription = Nothing
        Me.LabelBusType.AccessibleName = Nothing
        resources.ApplyResources(Me.LabelBusType, "LabelBusType")
        Me.LabelBusType.BackColor = System.Drawing.Color.Transparent
        Me.LabelBusType.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelBusType.Font = Nothing
        Me.LabelBusType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpKeyword(Me.LabelBusType, resources.GetString("LabelBusType.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.LabelBusType, CType(resources.GetObject("LabelBusType.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.LabelBusType, Nothing)
        Me.LabelBusType.Name = "LabelBusType"
        Me.HelpProvider1.SetShowHelp(Me.LabelBusType, CType(resources.GetObject("LabelBusType.ShowHelp"), Boolean))
        '
        'Label7
        '
        Me.Label7.AccessibleDescription = Nothing
        Me.Label7.AccessibleName = Nothing
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpKeyword(Me.Label7, resources.GetString("Label7.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.Label7, CType(resources.GetObject("Label7.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.Label7, Nothing)
        Me.Label7.Name = "Label7"
        Me.HelpProvider1.SetShowHelp(Me.Label7, CType(resources.GetObject("Label7.ShowHelp"), Boolean))
        '
        'LabelPartitionen
        '
        Me.LabelPartitionen.AccessibleDescription = Nothing
        Me.LabelPartitionen.AccessibleName = Nothing
        resources.ApplyResources(Me.LabelPartitionen, "LabelPartitionen")
        Me.LabelPartitionen.BackColor = System.Drawing.Color.Transparent
        Me.LabelPartitionen.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelPartitionen.Font = Nothing
        Me.LabelPartitionen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpKeyword(Me.LabelPartitionen, resources.GetString("LabelPartitionen.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.LabelPartitionen, CType(resources.GetObject("LabelPartitionen.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.LabelPartitionen, Nothing)
        Me.LabelPartitionen.Name = "LabelPartitionen"
        Me.HelpProvider1.SetShowHelp(Me.LabelPartitionen, CType(resources.GetObject("LabelPartitionen.ShowHelp"), Boolean))
        '
        'Label6
        '
        Me.Label6.AccessibleDescription = Nothing
        Me.Label6.AccessibleName = Nothing
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpKeyword(Me.Label6, resources.GetString("Label6.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.Label6, CType(resources.GetObject("Label6.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.Label6, Nothing)
        Me.Label6.Name = "Label6"
        Me.HelpProvider1.SetShowHelp(Me.Label6, CType(resources.GetObject("Label6.ShowHelp"), Boolean))
        '
        'LabelDriveNumber
        '
        Me.LabelDriveNumber.AccessibleDescription = Nothing
        Me.LabelDriveNumber.AccessibleName = Nothing
        resources.ApplyResources(Me.LabelDriveNumber, "LabelDriveNumber")
        Me.LabelDriveNumber.BackColor = System.Drawing.Color.Transparent
        Me.LabelDriveNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelDriveNumber.Font = Nothing
        Me.LabelDriveNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpKeyword(Me.LabelDriveNumber, resources.GetString("LabelDriveNumber.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.LabelDriveNumber, CType(resources.GetObject("LabelDriveNumber.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.LabelDriveNumber, Nothing)
        Me.LabelDriveNumber.Name = "LabelDriveNumber"
        Me.HelpProvider1.SetShowHelp(Me.LabelDriveNumber, CType(resources.GetObject("LabelDriveNumber.ShowHelp"), Boolean))
        '
        'Label5
        '
        Me.Label5.AccessibleDescription = Nothing
        Me.Label5.AccessibleName = Nothing
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpKeyword(Me.Label5, resources.GetString("Label5.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.Label5, CType(resources.GetObject("Label5.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.Label5, Nothing)
        Me.Label5.Name = "Label5"
        Me.HelpProvider1.SetShowHelp(Me.Label5, CType(resources.GetObject("Label5.ShowHelp"), Boolean))
        '
        'LabelDiskSize
        '
        Me.LabelDiskSize.AccessibleDescription = Nothing
        Me.LabelDiskSize.AccessibleName = Nothing
        resources.ApplyResources(Me.LabelDiskSize, "LabelDiskSize")
        Me.LabelDiskSize.BackColor = System.Drawing.Color.Transparent
        Me.LabelDiskSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelDiskSize.Font = Nothing
        Me.LabelDiskSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpKeyword(Me.LabelDiskSize, resources.GetString("LabelDiskSize.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.LabelDiskSize, CType(resources.GetObject("LabelDiskSize.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.LabelDiskSize, Nothing)
        Me.LabelDiskSize.Name = "LabelDiskSize"
        Me.HelpProvider1.SetShowHelp(Me.LabelDiskSize, CType(resources.GetObject("LabelDiskSize.ShowHelp"), Boolean))
        '
        'labGesperrt
        '
        Me.labGesperrt.AccessibleDescription = Nothing
        Me.labGesperrt.AccessibleName = Nothing
        resources.ApplyResources(Me.labGesperrt, "labGesperrt")
        Me.labGesperrt.BackColor = System.Drawing.Color.Transparent
        Me.labGesperrt.Cursor = System.Windows.Forms.Cursors.Default
        Me.labGesperrt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpKeyword(Me.labGesperrt, resources.GetString("labGesperrt.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.labGesperrt, CType(resources.GetObject("labGesperrt.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.labGesperrt, Nothing)
        Me.labGesperrt.Name = "labGesperrt"
        Me.HelpProvider1.SetShowHelp(Me.labGesperrt, CType(resources.GetObject("labGesperrt.ShowHelp"), Boolean))
        '
        'labTyp
        '
        Me.labTyp.AccessibleDescription = Nothing
        Me.labTyp.AccessibleName = Nothing
        resources.ApplyResources(Me.labTyp, "labTyp")
        Me.labTyp.BackColor = System.Drawing.Color.Transparent
        Me.labTyp.Cursor = System.Windows.Forms.Cursors.Default
        Me.labTyp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpKeyword(Me.labTyp, resources.GetString("labTyp.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.labTyp, CType(resources.GetObject("labTyp.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.labTyp, Nothing)
        Me.labTyp.Name = "labTyp"
        Me.HelpProvider1.SetShowHelp(Me.labTyp, CType(resources.GetObject("labTyp.ShowHelp"), Boolean))
        '
        'Label4
        '
        Me.Label4.AccessibleDescription = Nothing
        Me.Label4.AccessibleName = Nothing
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpKeyword(Me.Label4, resources.GetString("Label4.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.Label4, CType(resources.GetObject("Label4.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.Label4, Nothing)
        Me.Label4.Name = "Label4"
        Me.HelpProvider1.SetShowHelp(Me.Label4, CType(resources.GetObject("Label4.ShowHelp"), Boolean))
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
        '
        'Image1
        '
        Me.Image1.AccessibleDescription = Nothing
        Me.Image1.AccessibleName = Nothing
        resources.ApplyResources(Me.Image1, "Image1")
        Me.Image1.BackgroundImage = Nothing
        Me.Image1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image1.Font = Nothing
        Me.HelpProvider1.SetHelpKeyword(Me.Image1, resources.GetString("Image1.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.Image1, CType(resources.GetObject("Image1.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.Image1, Nothing)
        Me.Image1.ImageLocation = Nothing
        Me.Image1.Name = "Image1"
        Me.HelpProvider1.SetShowHelp(Me.Image1, CType(resources.GetObject("Image1.ShowHelp"), Boolean))
        Me.Image1.TabStop = False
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
        '_SSTab1_TabPage1
        '
        Me._SSTab1_TabPage1.AccessibleDescription = Nothing
        Me._SSTab1_TabPage1.AccessibleName = Nothing
        resources.ApplyResources(Me._SSTab1_TabPage1, "_SSTab1_TabPage1")
        Me._SSTab1_TabPage1.BackgroundImage = Nothing
        Me._SSTab1_TabPage1.Controls.Add(Me.PanelManualDiskGeometry)
        Me._SSTab1_TabPage1.Controls.Add(Me.RadioButtonManualDiskGeometry)
        Me._SSTab1_TabPage1.Controls.Add(Me.PanelAutomaticDiskGeometry)
        Me._SSTab1_TabPage1.Controls.Add(Me.RadioButtonAutomaticDiskGeometry)
        Me._SSTab1_TabPage1.Controls.Add(Me.Image2)
        Me._SSTab1_TabPage1.Controls.Add(Me.Label15)
        Me._SSTab1_TabPage1.Font = Nothing
        Me.HelpProvider1.SetHelpKeyword(Me._SSTab1_TabPage1, resources.GetString("_SSTab1_TabPage1.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me._SSTab1_TabPage1, CType(resources.GetObject("_SSTab1_TabPage1.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me._SSTab1_TabPage1, Nothing)
        Me._SSTab1_TabPage1.Name = "_SSTab1_TabPage1"
        Me.HelpProvider1.SetShowHelp(Me._SSTab1_TabPage1, CType(resources.GetObject("_SSTab1_TabPage1.ShowHelp"), Boolean))
        Me._SSTab1_TabPage1.UseVisualStyleBackColor = True
        '
        'PanelManualDiskGeometry
        '
        Me.PanelManualDiskGeometry.AccessibleDescription = Nothing
        Me.PanelManualDiskGeometry.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelManualDiskGeometry, "PanelManualDiskGeometry")
        Me.PanelManualDiskGeometry.BackgroundImage = Nothing
        Me.PanelManualDiskGeometry.Controls.Add(Me.GroupBox1)
        Me.PanelManualDiskGeometry.Controls.Add(Me.TextboxSectorsPerTrack)
        Me.PanelManualDiskGeometry.Controls.Add(Me.TextboxTracksPerCylinder)
        Me.PanelManualDiskGeometry.Controls.Add(Me.TextboxBytesPerSector)
        Me.PanelManualDiskGeometry.Controls.Add(Me.Label10)
        Me.PanelManualDiskGeometry.Controls.Add(Me.Label9)
        Me.PanelManualDiskGeometry.Controls.Add(Me.Label8)
        Me.PanelManualDiskGeometry.Font = Nothing
        Me.HelpProvider1.SetHelpKeyword(Me.PanelManualDiskGeometry, Nothing)
        Me.HelpProvider1.SetHelpNavigator(Me.PanelManualDiskGeometry, CType(resources.GetObject("PanelManualDiskGeometry.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.PanelManualDiskGeometry, Nothing)
        Me.PanelManualDiskGeometry.Name = "PanelManualDiskGeometry"
        Me.HelpProvider1.SetShowHelp(Me.PanelManualDiskGeometry, CType(resources.GetObject("PanelManualDiskGeometry.ShowHelp"), Boolean))
        '
        'GroupBox1
        '
        Me.GroupBox1.AccessibleDescription = Nothing
        Me.GroupBox1.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.BackgroundImage = Nothing
        Me.GroupBox1.Controls.Add(Me.ButtonSetGeometry)
        Me.GroupBox1.Controls.Add(Me.ComboBoxManualGeometrie)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Font = Nothing
        Me.HelpProvider1.SetHelpKeyword(Me.GroupBox1, resources.GetString("GroupBox1.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.GroupBox1, CType(resources.GetObject("GroupBox1.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.GroupBox1, Nothing)
        Me.GroupBox1.Name = "GroupBox1"
        Me.HelpProvider1.SetShowHelp(Me.GroupBox1, CType(resources.GetObject("GroupBox1.ShowHelp"), Boolean))
        Me.GroupBox1.TabStop = False
        '
        'ButtonSetGeometry
        '
        Me.ButtonSetGeometry.AccessibleDescription = Nothing
        Me.ButtonSetGeometry.AccessibleName = Nothing
        resources.ApplyResources(Me.ButtonSetGeometry, "ButtonSetGeometry")
        Me.ButtonSetGeometry.BackgroundImage = Nothing
        Me.HelpProvider1.SetHelpKeyword(Me.ButtonSetGeometry, resources.GetString("ButtonSetGeometry.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.ButtonSetGeometry, CType(resources.GetObject("ButtonSetGeometry.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.ButtonSetGeometry, Nothing)
        Me.ButtonSetGeometry.Name = "ButtonSetGeometry"
        Me.HelpProvider1.SetShowHelp(Me.ButtonSetGeometry, CType(resources.GetObject("ButtonSetGeometry.ShowHelp"), Boolean))
        Me.ButtonSetGeometry.UseVisualStyleBackColor = True
        '
        'ComboBoxManualGeometrie
        '
        Me.ComboBoxManualGeometrie.AccessibleDescription = Nothing
        Me.ComboBoxManualGeometrie.AccessibleName = Nothing
        resources.ApplyResources(Me.ComboBoxManualGeometrie, "ComboBoxManualGeometrie")
        Me.ComboBoxManualGeometrie.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBoxManualGeometrie.BackgroundImage = Nothing
        Me.ComboBoxManualGeometrie.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboBoxManualGeometrie.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxManualGeometrie.Font = Nothing
        Me.ComboBoxManualGeometrie.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpKeyword(Me.ComboBoxManualGeometrie, resources.GetString("ComboBoxManualGeometrie.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.ComboBoxManualGeometrie, CType(resources.GetObject("ComboBoxManualGeometrie.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.ComboBoxManualGeometrie, Nothing)
        Me.ComboBoxManualGeometrie.Name = "ComboBoxManualGeometrie"
        Me.HelpProvider1.SetShowHelp(Me.ComboBoxManualGeometrie, CType(resources.GetObject("ComboBoxManualGeometrie.ShowHelp"), Boolean))
        '
        'Label22
        '
        Me.Label22.AccessibleDescription = Nothing
        Me.Label22.AccessibleName = Nothing
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpKeyword(Me.Label22, resources.GetString("Label22.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.Label22, CType(resources.GetObject("Label22.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.Label22, Nothing)
        Me.Label22.Name = "Label22"
        Me.HelpProvider1.SetShowHelp(Me.Label22, CType(resources.GetObject("Label22.ShowHelp"), Boolean))
        Me.Label22.UseMnemonic = False
        '
        'TextboxSectorsPerTrack
        '
        Me.TextboxSectorsPerTrack.AcceptsReturn = True
        Me.TextboxSectorsPerTrack.AccessibleDescription = Nothing
        Me.TextboxSectorsPerTrack.AccessibleName = Nothing
        resources.ApplyResources(Me.TextboxSectorsPerTrack, "TextboxSectorsPerTrack")
        Me.TextboxSectorsPerTrack.BackColor = System.Drawing.SystemColors.Window
        Me.TextboxSectorsPerTrack.BackgroundImage = Nothing
        Me.TextboxSectorsPerTrack.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextboxSectorsPerTrack.Font = Nothing
        Me.TextboxSectorsPerTrack.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpKeyword(Me.TextboxSectorsPerTrack, resources.GetString("TextboxSectorsPerTrack.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.TextboxSectorsPerTrack, CType(resources.GetObject("TextboxSectorsPerTrack.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.TextboxSectorsPerTrack, Nothing)
        Me.TextboxSectorsPerTrack.Name = "TextboxSectorsPerTrack"
        Me.HelpProvider1.SetShowHelp(Me.TextboxSectorsPerTrack, CType(resources.GetObject("TextboxSectorsPerTrack.ShowHelp"), Boolean))
        '
        'TextboxTracksPerCylinder
        '
        Me.TextboxTracksPerCylinder.AcceptsReturn = True
        Me.TextboxTracksPerCylinder.AccessibleDescription = Nothing
        Me.TextboxTracksPerCylinder.AccessibleName = Nothing
        resources.ApplyResources(Me.TextboxTracksPerCylinder, "TextboxTracksPerCylinder")
        Me.TextboxTracksPerCylinder.BackColor = System.Drawing.SystemColors.Window
        Me.TextboxTracksPerCylinder.BackgroundImage = Nothing
        Me.TextboxTracksPerCylinder.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextboxTracksPerCylinder.Font = Nothing
        Me.TextboxTracksPerCylinder.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpKeyword(Me.TextboxTracksPerCylinder, resources.GetString("TextboxTracksPerCylinder.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.TextboxTracksPerCylinder, CType(resources.GetObject("TextboxTracksPerCylinder.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.TextboxTracksPerCylinder, Nothing)
        Me.TextboxTracksPerCylinder.Name = "TextboxTracksPerCylinder"
        Me.HelpProvider1.SetShowHelp(Me.TextboxTracksPerCylinder, CType(resources.GetObject("TextboxTracksPerCylinder.ShowHelp"), Boolean))
        '
        'TextboxBytesPerSector
        '
        Me.TextboxBytesPerSector.AcceptsReturn = True
        Me.TextboxBytesPerSector.AccessibleDescription = Nothing
        Me.TextboxBytesPerSector.AccessibleName = Nothing
        resources.ApplyResources(Me.TextboxBytesPerSector, "TextboxBytesPerSector")
        Me.TextboxBytesPerSector.BackColor = System.Drawing.SystemColors.Window
        Me.TextboxBytesPerSector.BackgroundImage = Nothing
        Me.TextboxBytesPerSector.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextboxBytesPerSector.Font = Nothing
        Me.TextboxBytesPerSector.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpKeyword(Me.TextboxBytesPerSector, resources.GetString("TextboxBytesPerSector.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.TextboxBytesPerSector, CType(resources.GetObject("TextboxBytesPerSector.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.TextboxBytesPerSector, Nothing)
        Me.TextboxBytesPerSector.Name = "TextboxBytesPerSector"
        Me.HelpProvider1.SetShowHelp(Me.TextboxBytesPerSector, CType(resources.GetObject("TextboxBytesPerSector.ShowHelp"), Boolean))
        '
        'Label10
        '
        Me.Label10.AccessibleDescription = Nothing
        Me.Label10.AccessibleName = Nothing
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpKeyword(Me.Label10, resources.GetString("Label10.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.Label10, CType(resources.GetObject("Label10.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.Label10, Nothing)
        Me.Label10.Name = "Label10"
        Me.HelpProvider1.SetShowHelp(Me.Label10, CType(resources.GetObject("Label10.ShowHelp"), Boolean))
        '
        'Label9
        '
        Me.Label9.AccessibleDescription = Nothing
        Me.Label9.AccessibleName = Nothing
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpKeyword(Me.Label9, resources.GetString("Label9.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.Label9, CType(resources.GetObject("Label9.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.Label9, Nothing)
        Me.Label9.Name = "Label9"
        Me.HelpProvider1.SetShowHelp(Me.Label9, CType(resources.GetObject("Label9.ShowHelp"), Boolean))
        '
        'Label8
        '
        Me.Label8.AccessibleDescription = Nothing
        Me.Label8.AccessibleName = Nothing
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpKeyword(Me.Label8, resources.GetString("Label8.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.Label8, CType(resources.GetObject("Label8.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.Label8, Nothing)
        Me.Label8.Name = "Label8"
        Me.HelpProvider1.SetShowHelp(Me.Label8, CType(resources.GetObject("Label8.ShowHelp"), Boolean))
        '
        'RadioButtonManualDiskGeometry
        '
        Me.RadioButtonManualDiskGeometry.AccessibleDescription = Nothing
        Me.RadioButtonManualDiskGeometry.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioButtonManualDiskGeometry, "RadioButtonManualDiskGeometry")
        Me.RadioButtonManualDiskGeometry.BackgroundImage = Nothing
        Me.HelpProvider1.SetHelpKeyword(Me.RadioButtonManualDiskGeometry, resources.GetString("RadioButtonManualDiskGeometry.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.RadioButtonManualDiskGeometry, CType(resources.GetObject("RadioButtonManualDiskGeometry.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.RadioButtonManualDiskGeometry, Nothing)
        Me.RadioButtonManualDiskGeometry.Name = "RadioButtonManualDiskGeometry"
        Me.HelpProvider1.SetShowHelp(Me.RadioButtonManualDiskGeometry, CType(resources.GetObject("RadioButtonManualDiskGeometry.ShowHelp"), Boolean))
        Me.RadioButtonManualDiskGeometry.UseVisualStyleBackColor = True
        '
        'PanelAutomaticDiskGeometry
        '
        Me.PanelAutomaticDiskGeometry.AccessibleDescription = Nothing
        Me.PanelAutomaticDiskGeometry.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelAutomaticDiskGeometry, "PanelAutomaticDiskGeometry")
        Me.PanelAutomaticDiskGeometry.BackgroundImage = Nothing
        Me.PanelAutomaticDiskGeometry.Controls.Add(Me.Label16)
        Me.PanelAutomaticDiskGeometry.Controls.Add(Me.LabelDeviceDescription)
        Me.PanelAutomaticDiskGeometry.Controls.Add(Me.LabelDetectionMethod)
        Me.PanelAutomaticDiskGeometry.Controls.Add(Me.Label23)
        Me.PanelAutomaticDiskGeometry.Controls.Add(Me.Label20)
        Me.PanelAutomaticDiskGeometry.Controls.Add(Me.Label17)
        Me.PanelAutomaticDiskGeometry.Controls.Add(Me.Label18)
        Me.PanelAutomaticDiskGeometry.Controls.Add(Me.Label19)
        Me.PanelAutomaticDiskGeometry.Controls.Add(Me.LabelCFSize)
        Me.PanelAutomaticDiskGeometry.Controls.Add(Me.LabelBytesPerSector)
        Me.PanelAutomaticDiskGeometry.Controls.Add(Me.LabelTracksPerCylinder)
        Me.PanelAutomaticDiskGeometry.Controls.Add(Me.LabelSectorsPerTrack)
        Me.PanelAutomaticDiskGeometry.Font = Nothing
        Me.HelpProvider1.SetHelpKeyword(Me.PanelAutomaticDiskGeometry, Nothing)
        Me.HelpProvider1.SetHelpNavigator(Me.PanelAutomaticDiskGeometry, CType(resources.GetObject("PanelAutomaticDiskGeometry.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.PanelAutomaticDiskGeometry, Nothing)
        Me.PanelAutomaticDiskGeometry.Name = "PanelAutomaticDiskGeometry"
        Me.HelpProvider1.SetShowHelp(Me.PanelAutomaticDiskGeometry, CType(resources.GetObject("PanelAutomaticDiskGeometry.ShowHelp"), Boolean))
        '
        'Label16
        '
        Me.Label16.AccessibleDescription = Nothing
        Me.Label16.AccessibleName = Nothing
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpKeyword(Me.Label16, resources.GetString("Label16.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.Label16, CType(resources.GetObject("Label16.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.Label16, Nothing)
        Me.Label16.Name = "Label16"
        Me.HelpProvider1.SetShowHelp(Me.Label16, CType(resources.GetObject("Label16.ShowHelp"), Boolean))
        '
        'LabelDeviceDescription
        '
        Me.LabelDeviceDescription.AccessibleDescription = Nothing
        Me.LabelDeviceDescription.AccessibleName = Nothing
        resources.ApplyResources(Me.LabelDeviceDescription, "LabelDeviceDescription")
        Me.LabelDeviceDescription.BackColor = System.Drawing.Color.Transparent
        Me.LabelDeviceDescription.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelDeviceDescription.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpKeyword(Me.LabelDeviceDescription, resources.GetString("LabelDeviceDescription.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.LabelDeviceDescription, CType(resources.GetObject("LabelDeviceDescription.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.LabelDeviceDescription, Nothing)
        Me.LabelDeviceDescription.Name = "LabelDeviceDescription"
        Me.HelpProvider1.SetShowHelp(Me.LabelDeviceDescription, CType(resources.GetObject("LabelDeviceDescription.ShowHelp"), Boolean))
        Me.LabelDeviceDescription.UseMnemonic = False
        '
        'LabelDetectionMethod
        '
        Me.LabelDetectionMethod.AccessibleDescription = Nothing
        Me.LabelDetectionMethod.AccessibleName = Nothing
        resources.ApplyResources(Me.LabelDetectionMethod, "LabelDetectionMethod")
        Me.LabelDetectionMethod.BackColor = System.Drawing.Color.Transparent
        Me.LabelDetectionMethod.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelDetectionMethod.Font = Nothing
        Me.LabelDetectionMethod.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpKeyword(Me.LabelDetectionMethod, Nothing)
        Me.HelpProvider1.SetHelpNavigator(Me.LabelDetectionMethod, CType(resources.GetObject("LabelDetectionMethod.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.LabelDetectionMethod, Nothing)
        Me.LabelDetectionMethod.Name = "LabelDetectionMethod"
        Me.HelpProvider1.SetShowHelp(Me.LabelDetectionMethod, CType(resources.GetObject("LabelDetectionMethod.ShowHelp"), Boolean))
        '
        'Label23
        '
        Me.Label23.AccessibleDescription = Nothing
        Me.Label23.AccessibleName = Nothing
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpKeyword(Me.Label23, resources.GetString("Label23.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.Label23, CType(resources.GetObject("Label23.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.Label23, Nothing)
        Me.Label23.Name = "Label23"
        Me.HelpProvider1.SetShowHelp(Me.Label23, CType(resources.GetObject("Label23.ShowHelp"), Boolean))
        '
        'Label20
        '
        Me.Label20.AccessibleDescription = Nothing
        Me.Label20.AccessibleName = Nothing
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpKeyword(Me.Label20, resources.GetString("Label20.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.Label20, CType(resources.GetObject("Label20.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.Label20, Nothing)
        Me.Label20.Name = "Label20"
        Me.HelpProvider1.SetShowHelp(Me.Label20, CType(resources.GetObject("Label20.ShowHelp"), Boolean))
        '
        'Label17
        '
        Me.Label17.AccessibleDescription = Nothing
        Me.Label17.AccessibleName = Nothing
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpKeyword(Me.Label17, resources.GetString("Label17.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.Label17, CType(resources.GetObject("Label17.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.Label17, Nothing)
        Me.Label17.Name = "Label17"
        Me.HelpProvider1.SetShowHelp(Me.Label17, CType(resources.GetObject("Label17.ShowHelp"), Boolean))
        '
        'Label18
        '
        Me.Label18.AccessibleDescription = Nothing
        Me.Label18.AccessibleName = Nothing
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpKeyword(Me.Label18, resources.GetString("Label18.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.Label18, CType(resources.GetObject("Label18.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.Label18, Nothing)
        Me.Label18.Name = "Label18"
        Me.HelpProvider1.SetShowHelp(Me.Label18, CType(resources.GetObject("Label18.ShowHelp"), Boolean))
        '
        'Label19
        '
        Me.Label19.AccessibleDescription = Nothing
        Me.Label19.AccessibleName = Nothing
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpKeyword(Me.Label19, resources.GetString("Label19.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.Label19, CType(resources.GetObject("Label19.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.Label19, Nothing)
        Me.Label19.Name = "Label19"
        Me.HelpProvider1.SetShowHelp(Me.Label19, CType(resources.GetObject("Label19.ShowHelp"), Boolean))
        '
        'LabelCFSize
        '
        Me.LabelCFSize.AccessibleDescription = Nothing
        Me.LabelCFSize.AccessibleName = Nothing
        resources.ApplyResources(Me.LabelCFSize, "LabelCFSize")
        Me.LabelCFSize.BackColor = System.Drawing.Color.Transparent
        Me.LabelCFSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelCFSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpKeyword(Me.LabelCFSize, resources.GetString("LabelCFSize.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.LabelCFSize, CType(resources.GetObject("LabelCFSize.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.LabelCFSize, Nothing)
        Me.LabelCFSize.Name = "LabelCFSize"
        Me.HelpProvider1.SetShowHelp(Me.LabelCFSize, CType(resources.GetObject("LabelCFSize.ShowHelp"), Boolean))
        '
        'LabelBytesPerSector
        '
        Me.LabelBytesPerSector.AccessibleDescription = Nothing
        Me.LabelBytesPerSector.AccessibleName = Nothing
        resources.ApplyResources(Me.LabelBytesPerSector, "LabelBytesPerSector")
        Me.LabelBytesPerSector.BackColor = System.Drawing.Color.Transparent
        Me.LabelBytesPerSector.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelBytesPerSector.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpKeyword(Me.LabelBytesPerSector, resources.GetString("LabelBytesPerSector.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.LabelBytesPerSector, CType(resources.GetObject("LabelBytesPerSector.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.LabelBytesPerSector, Nothing)
        Me.LabelBytesPerSector.Name = "LabelBytesPerSector"
        Me.HelpProvider1.SetShowHelp(Me.LabelBytesPerSector, CType(resources.GetObject("LabelBytesPerSector.ShowHelp"), Boolean))
        '
        'LabelTracksPerCylinder
        '
        Me.LabelTracksPerCylinder.AccessibleDescription = Nothing
        Me.LabelTracksPerCylinder.AccessibleName = Nothing
        resources.ApplyResources(Me.LabelTracksPerCylinder, "LabelTracksPerCylinder")
        Me.LabelTracksPerCylinder.BackColor = System.Drawing.Color.Transparent
        Me.LabelTracksPerCylinder.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelTracksPerCylinder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpKeyword(Me.LabelTracksPerCylinder, resources.GetString("LabelTracksPerCylinder.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.LabelTracksPerCylinder, CType(resources.GetObject("LabelTracksPerCylinder.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.LabelTracksPerCylinder, Nothing)
        Me.LabelTracksPerCylinder.Name = "LabelTracksPerCylinder"
        Me.HelpProvider1.SetShowHelp(Me.LabelTracksPerCylinder, CType(resources.GetObject("LabelTracksPerCylinder.ShowHelp"), Boolean))
        '
        'LabelSectorsPerTrack
        '
        Me.LabelSectorsPerTrack.AccessibleDescription = Nothing
        Me.LabelSectorsPerTrack.AccessibleName = Nothing
        resources.ApplyResources(Me.LabelSectorsPerTrack, "LabelSectorsPerTrack")
        Me.LabelSectorsPerTrack.BackColor = System.Drawing.Color.Transparent
        Me.LabelSectorsPerTrack.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelSectorsPerTrack.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpKeyword(Me.LabelSectorsPerTrack, resources.GetString("LabelSectorsPerTrack.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.LabelSectorsPerTrack, CType(resources.GetObject("LabelSectorsPerTrack.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.LabelSectorsPerTrack, Nothing)
        Me.LabelSectorsPerTrack.Name = "LabelSectorsPerTrack"
        Me.HelpProvider1.SetShowHelp(Me.LabelSectorsPerTrack, CType(resources.GetObject("LabelSectorsPerTrack.ShowHelp"), Boolean))
        '
        'RadioButtonAutomaticDiskGeometry
        '
        Me.RadioButtonAutomaticDiskGeometry.AccessibleDescription = Nothing
        Me.RadioButtonAutomaticDiskGeometry.AccessibleName = Nothing
        resources.ApplyResources(Me.RadioButtonAutomaticDiskGeometry, "RadioButtonAutomaticDiskGeometry")
        Me.RadioButtonAutomaticDiskGeometry.BackgroundImage = Nothing
        Me.RadioButtonAutomaticDiskGeometry.Checked = True
        Me.HelpProvider1.SetHelpKeyword(Me.RadioButtonAutomaticDiskGeometry, resources.GetString("RadioButtonAutomaticDiskGeometry.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.RadioButtonAutomaticDiskGeometry, CType(resources.GetObject("RadioButtonAutomaticDiskGeometry.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.RadioButtonAutomaticDiskGeometry, Nothing)
        Me.RadioButtonAutomaticDiskGeometry.Name = "RadioButtonAutomaticDiskGeometry"
        Me.HelpProvider1.SetShowHelp(Me.RadioButtonAutomaticDiskGeometry, CType(resources.GetObject("RadioButtonAutomaticDiskGeometry.ShowHelp"), Boolean))
        Me.RadioButtonAutomaticDiskGeometry.TabStop = True
        Me.RadioButtonAutomaticDiskGeometry.UseVisualStyleBackColor = True
        '
        'Image2
        '
        Me.Image2.AccessibleDescription = Nothing
        Me.Image2.AccessibleName = Nothing
        resources.ApplyResources(Me.Image2, "Image2")
        Me.Image2.BackgroundImage = Nothing
        Me.Image2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image2.Font = Nothing
        Me.HelpProvider1.SetHelpKeyword(Me.Image2, resources.GetString("Image2.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.Image2, CType(resources.GetObject("Image2.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.Image2, Nothing)
        Me.Image2.ImageLocation = Nothing
        Me.Image2.Name = "Image2"
        Me.HelpProvider1.SetShowHelp(Me.Image2, CType(resources.GetObject("Image2.ShowHelp"), Boolean))
        Me.Image2.TabStop = False
        '
        'Label15
        '
        Me.Label15.AccessibleDescription = Nothing
        Me.Label15.AccessibleName = Nothing
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpKeyword(Me.Label15, resources.GetString("Label15.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.Label15, CType(resources.GetObject("Label15.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.Label15, Nothing)
        Me.Label15.Name = "Label15"
        Me.HelpProvider1.SetShowHelp(Me.Label15, CType(resources.GetObject("Label15.ShowHelp"), Boolean))
        '
        'MyTabControl
        '
        Me.MyTabControl.AccessibleDescription = Nothing
        Me.MyTabControl.AccessibleName = Nothing
        resources.ApplyResources(Me.MyTabControl, "MyTabControl")
        Me.MyTabControl.BackgroundImage = Nothing
        Me.MyTabControl.Controls.Add(Me._SSTab1_TabPage1)
        Me.MyTabControl.Controls.Add(Me._SSTab1_TabPage0)
        Me.HelpProvider1.SetHelpKeyword(Me.MyTabControl, resources.GetString("MyTabControl.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.MyTabControl, CType(resources.GetObject("MyTabControl.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me.MyTabControl, Nothing)
        Me.MyTabControl.Name = "MyTabControl"
        Me.MyTabControl.SelectedIndex = 1
        Me.HelpProvider1.SetShowHelp(Me.MyTabControl, CType(resources.GetObject("MyTabControl.ShowHelp"), Boolean))
        Me.MyTabControl.TabStop = False
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = Nothing
        '
        'FormDriveProperties
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundImage = Nothing
        Me.CancelButton = Me.ButtonCancel
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.MyTabControl)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpProvider1.SetHelpKeyword(Me, resources.GetString("$this.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me, CType(resources.GetObject("$this.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.HelpProvider1.SetHelpString(Me, Nothing)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormDriveProperties"
        Me.HelpProvider1.SetShowHelp(Me, CType(resources.GetObject("$this.ShowHelp"), Boolean))
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me._SSTab1_TabPage0.ResumeLayout(False)
        Me._SSTab1_TabPage0.PerformLayout()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
        Me._SSTab1_TabPage1.ResumeLayout(False)
        Me._SSTab1_TabPage1.PerformLayout()
        Me.PanelManualDiskGeometry.ResumeLayout(False)
        Me.PanelManualDiskGeometry.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.PanelAutomaticDiskGeometry.ResumeLayout(False)
        Me.PanelAutomaticDiskGeometry.PerformLayout()
        CType(Me.Image2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MyTabControl.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Public WithEvents _SSTab1_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents LabelVendorID As System.Windows.Forms.Label
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents LabelSerialNumber As System.Windows.Forms.Label
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents LabelProductRevision As System.Windows.Forms.Label
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents LabelProductID As System.Windows.Forms.Label
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents LabelBusType As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents LabelPartitionen As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents LabelDriveNumber As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents LabelDiskSize As System.Windows.Forms.Label
    Public WithEvents labGesperrt As System.Windows.Forms.Label
    Public WithEvents labTyp As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Image1 As System.Windows.Forms.PictureBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents _SSTab1_TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents PanelManualDiskGeometry As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonSetGeometry As System.Windows.Forms.Button
    Public WithEvents ComboBoxManualGeometrie As System.Windows.Forms.ComboBox
    Public WithEvents Label22 As System.Windows.Forms.Label
    Public WithEvents TextboxSectorsPerTrack As System.Windows.Forms.TextBox
    Public WithEvents TextboxTracksPerCylinder As System.Windows.Forms.TextBox
    Public WithEvents TextboxBytesPerSector As System.Windows.Forms.TextBox
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents RadioButtonManualDiskGeometry As System.Windows.Forms.RadioButton
    Friend WithEvents PanelAutomaticDiskGeometry As System.Windows.Forms.Panel
    Public WithEvents Label16 As System.Windows.Forms.Label
    Public WithEvents LabelDeviceDescription As System.Windows.Forms.Label
    Public WithEvents LabelDetectionMethod As System.Windows.Forms.Label
    Public WithEvents Label23 As System.Windows.Forms.Label
    Public WithEvents Label20 As System.Windows.Forms.Label
    Public WithEvents Label17 As System.Windows.Forms.Label
    Public WithEvents Label18 As System.Windows.Forms.Label
    Public WithEvents Label19 As System.Windows.Forms.Label
    Public WithEvents LabelCFSize As System.Windows.Forms.Label
    Public WithEvents LabelBytesPerSector As System.Windows.Forms.Label
    Public WithEvents LabelTracksPerCylinder As System.Windows.Forms.Label
    Public WithEvents LabelSectorsPerTrack As System.Windows.Forms.Label
    Friend WithEvents RadioButtonAutomaticDiskGeometry As System.Windows.Forms.RadioButton
    Public WithEvents Image2 As System.Windows.Forms.PictureBox
    Public WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents MyTabControl As System.Windows.Forms.TabControl
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
End Class
