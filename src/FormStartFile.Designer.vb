<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormStartFile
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormStartFile))
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.LabelDescription = New System.Windows.Forms.Label()
        Me.PictureBoxWaiting = New System.Windows.Forms.PictureBox()
        Me.BackgroundWorkerStartFile = New System.ComponentModel.BackgroundWorker()
        CType(Me.PictureBoxWaiting, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.ButtonCancel, "ButtonCancel")
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'LabelDescription
        '
        resources.ApplyResources(Me.LabelDescription, "LabelDescription")
        Me.LabelDescription.Name = "LabelDescription"
        Me.LabelDescription.UseMnemonic = False
        '
        'PictureBoxWaiting
        '
        resources.ApplyResources(Me.PictureBoxWaiting, "PictureBoxWaiting")
        Me.PictureBoxWaiting.Name = "PictureBoxWaiting"
        Me.PictureBoxWaiting.TabStop = False
        '
        'BackgroundWorkerStartFile
        '
        Me.BackgroundWorkerStartFile.WorkerReportsProgress = True
        Me.BackgroundWorkerStartFile.WorkerSupportsCancellation = True
        '
        'FormStartFile
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.ControlBox = False
        Me.Controls.Add(Me.PictureBoxWaiting)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.LabelDescription)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "FormStartFile"
        Me.ShowInTaskbar = False
        CType(Me.PictureBoxWaiting, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents LabelDescription As System.Windows.Forms.Label
    Friend WithEvents PictureBoxWaiting As System.Windows.Forms.PictureBox
    Friend WithEvents BackgroundWorkerStartFile As System.ComponentModel.BackgroundWorker
#End Region
End Class
