<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormProgressDeviceAccess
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormProgressDeviceAccess))
        Me.Timer = New System.Windows.Forms.Timer(Me.components)
        Me.ProgressBarCompleteProgress = New System.Windows.Forms.ProgressBar()
        Me.PictureBox = New System.Windows.Forms.PictureBox()
        Me.LabelProgressPartialDescription = New System.Windows.Forms.Label()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.LabelTitel = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        CType(Me.PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Timer
        '
        Me.Timer.Enabled = True
        Me.Timer.Interval = 1000
        '
        'ProgressBarCompleteProgress
        '
        resources.ApplyResources(Me.ProgressBarCompleteProgress, "ProgressBarCompleteProgress")
        Me.ProgressBarCompleteProgress.Maximum = 400
        Me.ProgressBarCompleteProgress.Name = "ProgressBarCompleteProgress"
        '
        'PictureBox
        '
        resources.ApplyResources(Me.PictureBox, "PictureBox")
        Me.PictureBox.Name = "PictureBox"
        Me.PictureBox.TabStop = False
        '
        'LabelProgressPartialDescription
        '
        resources.ApplyResources(Me.LabelProgressPartialDescription, "LabelProgressPartialDescription")
        Me.LabelProgressPartialDescription.Name = "LabelProgressPartialDescription"
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.ButtonCancel, "ButtonCancel")
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'LabelTitel
        '
        resources.ApplyResources(Me.LabelTitel, "LabelTitel")
        Me.LabelTitel.Name = "LabelTitel"
        Me.LabelTitel.UseMnemonic = False
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "Extract")
        Me.ImageList.Images.SetKeyName(1, "FromDisk")
        Me.ImageList.Images.SetKeyName(2, "ToDisk")
        Me.ImageList.Images.SetKeyName(3, "RunAction")
        '
        'FormProgressDeviceAccess
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.ButtonCancel
        Me.ControlBox = False
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.LabelTitel)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.LabelProgressPartialDescription)
        Me.Controls.Add(Me.PictureBox)
        Me.Controls.Add(Me.ProgressBarCompleteProgress)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "FormProgressDeviceAccess"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        CType(Me.PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Timer As System.Windows.Forms.Timer
    Friend WithEvents ProgressBarCompleteProgress As System.Windows.Forms.ProgressBar
    Friend WithEvents PictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents LabelProgressPartialDescription As System.Windows.Forms.Label
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents LabelTitel As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
End Class
