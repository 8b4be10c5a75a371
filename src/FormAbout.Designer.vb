<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormAbout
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
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents labCopyright As System.Windows.Forms.Label
    Public WithEvents labVersion As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Image1 As System.Windows.Forms.PictureBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormAbout))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.labCopyright = New System.Windows.Forms.Label()
        Me.labVersion = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Image1 = New System.Windows.Forms.PictureBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LabelUsingService = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.LabelBuild = New System.Windows.Forms.Label()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'labCopyright
        '
        Me.labCopyright.AccessibleDescription = Nothing
        Me.labCopyright.AccessibleName = Nothing
        resources.ApplyResources(Me.labCopyright, "labCopyright")
        Me.labCopyright.BackColor = System.Drawing.SystemColors.Control
        Me.labCopyright.Cursor = System.Windows.Forms.Cursors.Default
        Me.labCopyright.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labCopyright.Name = "labCopyright"
        Me.ToolTip1.SetToolTip(Me.labCopyright, resources.GetString("labCopyright.ToolTip"))
        '
        'labVersion
        '
        Me.labVersion.AccessibleDescription = Nothing
        Me.labVersion.AccessibleName = Nothing
        resources.ApplyResources(Me.labVersion, "labVersion")
        Me.labVersion.BackColor = System.Drawing.SystemColors.Control
        Me.labVersion.Cursor = System.Windows.Forms.Cursors.Default
        Me.labVersion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labVersion.Name = "labVersion"
        Me.ToolTip1.SetToolTip(Me.labVersion, resources.GetString("labVersion.ToolTip"))
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = Nothing
        Me.Label2.AccessibleName = Nothing
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Name = "Label2"
        Me.ToolTip1.SetToolTip(Me.Label2, resources.GetString("Label2.ToolTip"))
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Name = "Label1"
        Me.ToolTip1.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
        Me.Label1.UseMnemonic = False
        '
        'Image1
        '
        Me.Image1.AccessibleDescription = Nothing
        Me.Image1.AccessibleName = Nothing
        resources.ApplyResources(Me.Image1, "Image1")
        Me.Image1.BackgroundImage = Nothing
        Me.Image1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image1.Font = Nothing
        Me.Image1.ImageLocation = Nothing
        Me.Image1.Name = "Image1"
        Me.Image1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.Image1, resources.GetString("Image1.ToolTip"))
        '
        'cmdOK
        '
        Me.cmdOK.AccessibleDescription = Nothing
        Me.cmdOK.AccessibleName = Nothing
        resources.ApplyResources(Me.cmdOK, "cmdOK")
        Me.cmdOK.BackgroundImage = Nothing
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdOK.Name = "cmdOK"
        Me.ToolTip1.SetToolTip(Me.cmdOK, resources.GetString("cmdOK.ToolTip"))
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = Nothing
        Me.Label3.AccessibleName = Nothing
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Font = Nothing
        Me.Label3.Name = "Label3"
        Me.ToolTip1.SetToolTip(Me.Label3, resources.GetString("Label3.ToolTip"))
        '
        'LabelUsingService
        '
        Me.LabelUsingService.AccessibleDescription = Nothing
        Me.LabelUsingService.AccessibleName = Nothing
        resources.ApplyResources(Me.LabelUsingService, "LabelUsingService")
        Me.LabelUsingService.Font = Nothing
        Me.LabelUsingService.Name = "LabelUsingService"
        Me.ToolTip1.SetToolTip(Me.LabelUsingService, resources.GetString("LabelUsingService.ToolTip"))
        '
        'Label4
        '
        Me.Label4.AccessibleDescription = Nothing
        Me.Label4.AccessibleName = Nothing
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Font = Nothing
        Me.Label4.Name = "Label4"
        Me.ToolTip1.SetToolTip(Me.Label4, resources.GetString("Label4.ToolTip"))
        '
        'LabelBuild
        '
        Me.LabelBuild.AccessibleDescription = Nothing
        Me.LabelBuild.AccessibleName = Nothing
        resources.ApplyResources(Me.LabelBuild, "LabelBuild")
        Me.LabelBuild.Font = Nothing
        Me.LabelBuild.Name = "LabelBuild"
        Me.ToolTip1.SetToolTip(Me.LabelBuild, resources.GetString("LabelBuild.ToolTip"))
        '
        'FormAbout
        '
        Me.AcceptButton = Me.cmdOK
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundImage = Nothing
        Me.CancelButton = Me.cmdOK
        Me.Controls.Add(Me.LabelBuild)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.LabelUsingService)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.labCopyright)
        Me.Controls.Add(Me.labVersion)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Image1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormAbout"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LabelUsingService As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LabelBuild As System.Windows.Forms.Label
#End Region
End Class
