''' <summary>
''' Shows progress for a drive-list refresh that runs on FormMain's
''' BackgroundWorkerRefreshDriveList. Showing the form starts that worker. Cancel calls
''' DI_ProgressFunc(True), asks the same worker to cancel and disables itself until the next Load.
''' </summary>
Friend Class FormProgressRefreshDriveList

    Private Sub FormProgressRefreshDriveList_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub FormProgressRefreshDriveList_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub FormProgressRefreshDriveList_Load(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Clears text and progress left from an earlier scan.
        Me.LabelStatus.Text = ""
        Me.ProgressBar.Value = 0
        Me.ButtonCancel.Enabled = True
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        DI_ProgressFunc(True)

        ' CancelAsync wird ausgeführt
        My.Forms.FormMain.BackgroundWorkerRefreshDriveList.CancelAsync()
        ButtonCancel.Enabled = False
    End Sub

    Private Sub FormProgressRefreshDriveList_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' RunWorkerAsync throws if the worker is still busy, so this form must not be shown again
        ' before the previous refresh has finished.
        My.Forms.FormMain.BackgroundWorkerRefreshDriveList.RunWorkerAsync()
    End Sub
End Class
