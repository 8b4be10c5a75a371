<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormConfigureSTARTDAT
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormConfigureSTARTDAT))
        Me.LabelApplicationPath = New System.Windows.Forms.Label()
        Me.TextBoxApplicationPath = New System.Windows.Forms.TextBox()
        Me.CheckBoxTOUCHCAL = New System.Windows.Forms.CheckBox()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LabelApplicationPath
        '
        resources.ApplyResources(Me.LabelApplicationPath, "LabelApplicationPath")
        Me.LabelApplicationPath.Name = "LabelApplicationPath"
        '
        'TextBoxApplicationPath
        '
        Me.TextBoxApplicationPath.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "DefaultApplicationPath", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        resources.ApplyResources(Me.TextBoxApplicationPath, "TextBoxApplicationPath")
        Me.TextBoxApplicationPath.Name = "TextBoxApplicationPath"
        '
        'CheckBoxTOUCHCAL
        '
        Me.CheckBoxTOUCHCAL.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "TOUCHCAL", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        resources.ApplyResources(Me.CheckBoxTOUCHCAL, "CheckBoxTOUCHCAL")
        Me.CheckBoxTOUCHCAL.Name = "CheckBoxTOUCHCAL"
        Me.CheckBoxTOUCHCAL.UseVisualStyleBackColor = True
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
        'FormConfigureSTARTDAT
        '
        Me.AcceptButton = Me.ButtonOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.CheckBoxTOUCHCAL)
        Me.Controls.Add(Me.TextBoxApplicationPath)
        Me.Controls.Add(Me.LabelApplicationPath)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormConfigureSTARTDAT"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelApplicationPath As System.Windows.Forms.Label
    Friend WithEvents TextBoxApplicationPath As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxTOUCHCAL As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
#End Region
End Class
