<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormRestoreImage
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing Then
                If Not components Is Nothing Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(Disposing)
        End Try
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormRestoreImage))
        Me.LabelDescription = New System.Windows.Forms.Label()
        Me.RadioButtonBitByBit = New System.Windows.Forms.RadioButton()
        Me.RadioButtonAdaptSize = New System.Windows.Forms.RadioButton()
        Me.GroupBoxDiskGeometry = New System.Windows.Forms.GroupBox()
        Me.RadioButtonGeometryEOI = New System.Windows.Forms.RadioButton()
        Me.RadioButtonGeometryWindows = New System.Windows.Forms.RadioButton()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.GroupBoxDiskGeometry.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabelDescription
        '
        resources.ApplyResources(Me.LabelDescription, "LabelDescription")
        Me.LabelDescription.Name = "LabelDescription"
        '
        'RadioButtonBitByBit
        '
        resources.ApplyResources(Me.RadioButtonBitByBit, "RadioButtonBitByBit")
        Me.RadioButtonBitByBit.Checked = True
        Me.RadioButtonBitByBit.Name = "RadioButtonBitByBit"
        Me.RadioButtonBitByBit.TabStop = True
        Me.RadioButtonBitByBit.UseVisualStyleBackColor = True
        '
        'RadioButtonAdaptSize
        '
        resources.ApplyResources(Me.RadioButtonAdaptSize, "RadioButtonAdaptSize")
        Me.RadioButtonAdaptSize.Name = "RadioButtonAdaptSize"
        Me.RadioButtonAdaptSize.UseVisualStyleBackColor = True
        '
        'GroupBoxDiskGeometry
        '
        Me.GroupBoxDiskGeometry.Controls.Add(Me.RadioButtonGeometryEOI)
        Me.GroupBoxDiskGeometry.Controls.Add(Me.RadioButtonGeometryWindows)
        Me.GroupBoxDiskGeometry.Enabled = False
        resources.ApplyResources(Me.GroupBoxDiskGeometry, "GroupBoxDiskGeometry")
        Me.GroupBoxDiskGeometry.Name = "GroupBoxDiskGeometry"
        Me.GroupBoxDiskGeometry.TabStop = False
        '
        'RadioButtonGeometryEOI
        '
        resources.ApplyResources(Me.RadioButtonGeometryEOI, "RadioButtonGeometryEOI")
        Me.RadioButtonGeometryEOI.Checked = True
        Me.RadioButtonGeometryEOI.Name = "RadioButtonGeometryEOI"
        Me.RadioButtonGeometryEOI.TabStop = True
        Me.RadioButtonGeometryEOI.UseVisualStyleBackColor = True
        '
        'RadioButtonGeometryWindows
        '
        resources.ApplyResources(Me.RadioButtonGeometryWindows, "RadioButtonGeometryWindows")
        Me.RadioButtonGeometryWindows.Name = "RadioButtonGeometryWindows"
        Me.RadioButtonGeometryWindows.UseVisualStyleBackColor = True
        '
        'ButtonOK
        '
        resources.ApplyResources(Me.ButtonOK, "ButtonOK")
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.ButtonCancel, "ButtonCancel")
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'FormRestoreImage
        '
        Me.AcceptButton = Me.ButtonOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.GroupBoxDiskGeometry)
        Me.Controls.Add(Me.RadioButtonAdaptSize)
        Me.Controls.Add(Me.RadioButtonBitByBit)
        Me.Controls.Add(Me.LabelDescription)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormRestoreImage"
        Me.ShowInTaskbar = False
        Me.GroupBoxDiskGeometry.ResumeLayout(False)
        Me.GroupBoxDiskGeometry.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelDescription As System.Windows.Forms.Label
    Friend WithEvents RadioButtonBitByBit As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonAdaptSize As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBoxDiskGeometry As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonGeometryEOI As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonGeometryWindows As System.Windows.Forms.RadioButton
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
#End Region
End Class
