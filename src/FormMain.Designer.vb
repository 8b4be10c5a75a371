Partial Class FormMain
    Inherits System.Windows.Forms.Form

    Public WithEvents ListViewPartitionsColumnHeaderDestination As System.Windows.Forms.ColumnHeader
    Public WithEvents ListViewPartitionsColumnHeaderHidden As System.Windows.Forms.ColumnHeader
    Public WithEvents ListViewPartitionsColumnHeaderFilesystem As System.Windows.Forms.ColumnHeader
    Public WithEvents ListViewPartitions As System.Windows.Forms.ListView
    Public WithEvents TabPagePartitionsAndData As System.Windows.Forms.TabPage
    Public WithEvents TabControl As System.Windows.Forms.TabControl

End Class
