' Declares the designer half of the main window: it holds the menu, toolbar, tree view, tab pages,
' image lists, file dialogs and a timer, plus three private state fields shared with the rest of
' the partial class. The constructor switches the UI culture before it builds the controls, so
' localized resources load in that language. Dispose releases the component container that owns
' the non-control components.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers elsewhere in the partial class attach to these controls through
    ''' Handles clauses. Every field stays Nothing until InitializeComponent runs in the
    ''' constructor.
    ''' </summary>
    Public WithEvents MNU_FILE_EXIT As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNU_FILE As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNU_DRIVES_REFRESH_TARGET_DRIVES As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNU_DRIVES As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNU_OPTIONS As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNU_EXTRAS As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNU_HELP_CONTENT As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNU_DUMMY As System.Windows.Forms.ToolStripSeparator
    Public WithEvents MNU_EXTRAS_ABOUT As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MNU_HELP As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu As System.Windows.Forms.MenuStrip
    Public WithEvents ilsTrayicon As System.Windows.Forms.ImageList
    Public WithEvents ToolStripButtonRefresh As System.Windows.Forms.ToolStripButton
    Public WithEvents ToolStripButtonInstall As System.Windows.Forms.ToolStripButton
    Public WithEvents _Toolbar_Button6 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents ToolStripButtonGetImage As System.Windows.Forms.ToolStripButton
    Public WithEvents ToolStripButtonRestoreImage As System.Windows.Forms.ToolStripButton
    Public WithEvents Toolbar As System.Windows.Forms.ToolStrip
    ''' <summary>
    ''' These two dialogs are declared without WithEvents, so Handles clauses cannot bind to their
    ''' events.
    ''' </summary>
    Public CommonDialogOpen As System.Windows.Forms.OpenFileDialog
    Public CommonDialogSave As System.Windows.Forms.SaveFileDialog
    Public WithEvents ImageListTreeView As System.Windows.Forms.ImageList
    Public WithEvents TreeView As System.Windows.Forms.TreeView
    Public WithEvents TabPageAction As System.Windows.Forms.TabPage
    Public WithEvents TabPageWinCEConfiguration As System.Windows.Forms.TabPage
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents ListViewPartitionsColumnHeaderNumber As System.Windows.Forms.ColumnHeader
    Public WithEvents ListViewPartitionsColumnHeaderName As System.Windows.Forms.ColumnHeader
    Public WithEvents ListViewPartitionsColumnHeaderSize As System.Windows.Forms.ColumnHeader
    Public WithEvents ListViewPartitionsColumnHeaderData As System.Windows.Forms.ColumnHeader
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents ComboBoxOperatingSystemFiles As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PropertiesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButtonOpenDiskImage As System.Windows.Forms.ToolStripButton
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TimerStartDriveListRefresh As System.Windows.Forms.Timer

    Private mUsingJaldeNo As Boolean
    Private mSetImageClean As Boolean
    Private mRelPathOSFiles As String

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        ' The culture is set before InitializeComponent because the controls read their localized
        ' text and images under the current UI culture while they are being built. Changing the
        ' culture afterwards would not relabel controls that already exist.
        Try
            My.Application.ChangeUICulture(GetInstalledLanguage())
        Catch ex As Exception
            ' If the culture change fails, the message is shown and construction continues under
            ' the culture that was already active.
            MsgBox(ex.Message, MsgBoxStyle.OkOnly)
        End Try
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' When Disposing is False, managed objects such as the container are left alone. The
        ' container can also be Nothing.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form is disposed on both paths, so its window handle and child controls are
        ' released.
        MyBase.Dispose(Disposing)
    End Sub
End Class
