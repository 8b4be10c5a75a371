' Part of the main form: structures that bundle the inputs for restoring an image and installing
' an OS and the input and output names of an extracted image, Windows device-change constants, and
' handlers for worker completion, menu and toolbar clicks and a drive-list refresh timer. The
' create and restore completion handlers follow one sequence: stop the progress watch, force the
' bar to full, close the disk image on cancel or error, report through a localized message box,
' then close the progress dialog. The timer refreshes the drive list only when the form is idle
' and no worker is busy.
Imports System.Management
Imports System.Threading
Imports ICSharpCode.SharpZipLib
Imports System.ComponentModel
Imports System.IO
Imports ICSharpCode.SharpZipLib.GZip

Partial Class FormMain

    Inherits System.Windows.Forms.Form

    Private Structure restoreImageThreadParams
        Public diskImageFileName As String
        Public restoreMethode As FormRestoreImage.RestoreMethodEnum
        Public forcedGeometry As eoiForcedUsedDiskGeometry
    End Structure

    Private Structure installOSThreadParams
        Public baseProgressOffset As Integer
        Public fixedAction As eoiAction
        Public useFixedAction As Boolean
    End Structure

    'The extract image thread returns the uncompressed file name. This is required for deleting the file afterwards
    Private Structure extractImageThreadResult
        Public InputFile As String
        Public OutputFile As String
    End Structure

    ''' <summary>
    ''' Fields follow the order of the Win32 DEV_BROADCAST_HDR header, so the header that a
    ''' WM_DEVICECHANGE message points to can be read into this structure.
    ''' </summary>
    Private Structure DEV_BROADCAST_HDR
        Public dbch_size As Integer
        Public dbch_devicetype As Integer
        Public dbch_reserved As Integer
    End Structure
    ''' <summary>
    ''' Win32 device-change message and event codes; DBT_DEVTYP_VOLUME marks a header whose device
    ''' is a logical volume.
    ''' </summary>
    Private Const WM_DEVICECHANGE As Integer = &H219
    Private Const DBT_DEVNODES_CHANGED As Integer = &H7
    Private Const DBT_DEVICEARRIVAL As Integer = &H8000
    Private Const DBT_DEVICEREMOVECOMPLETE As Integer = &H8004
    Private Const DBT_DEVTYP_VOLUME As Integer = &H2

    Private Sub BackgroundWorkerCreateImage_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorkerCreateImage.RunWorkerCompleted

        FormProgressDeviceAccess.SingleProgressWatchStop()
        '+++ Make sure the 100% value is shown
        FormProgressDeviceAccess.ProgressBarCompleteProgress.Value = FormProgressDeviceAccess.ProgressBarCompleteProgress.Maximum

        ' Cancellation and failure both close the disk image, but only failure shows a message; on
        ' success the image is not closed here.
        If e.Cancelled Then
            DI_CloseDiskImage()

        ElseIf e.Error IsNot Nothing Then
            DI_CloseDiskImage()
            MsgBox(gLocalize.GetString("CanNotCreateDiskImage"), MsgBoxStyle.Critical, gLocalize.GetString("AppName"))

        Else
            MsgBox(gLocalize.GetString("ImageCreatedSuccessfully"), MsgBoxStyle.Information, gLocalize.GetString("AppName"))
        End If

        ' MsgBox is modal, so the progress dialog stays on screen until the user dismisses the
        ' result message.
        FormProgressDeviceAccess.Close()

    End Sub

    ''' <summary>
    ''' Mirrors the create-image handler, with restore-specific messages.
    ''' </summary>
    Private Sub BackgroundWorkerRestoreImage_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorkerRestoreImage.RunWorkerCompleted

        FormProgressDeviceAccess.SingleProgressWatchStop()
        '+++ Make sure the 100% value is shown
        FormProgressDeviceAccess.ProgressBarCompleteProgress.Value = FormProgressDeviceAccess.ProgressBarCompleteProgress.Maximum

        If e.Cancelled Then
            DI_CloseDiskImage()

        ElseIf Not e.Error Is Nothing Then
            DI_CloseDiskImage()
            MsgBox(gLocalize.GetString("RestoreImageError"), MsgBoxStyle.Critical, gLocalize.GetString("AppName"))
        Else
            MsgBox(gLocalize.GetString("RestoreImageSuccessFull"), MsgBoxStyle.Information, gLocalize.GetString("AppName"))
        End If

        FormProgressDeviceAccess.Close()

    End Sub

    Private Sub PropertiesToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PropertiesToolStripMenuItem1.Click
        ' NO_DRIVE_SELECTED is the sentinel meaning no drive row is chosen, so properties are
        ' opened only for a real drive.
        If GlobalSelectedDriveNumber <> NO_DRIVE_SELECTED Then
            OpenDriveProperties()
        Else
            MsgBox(gLocalize.GetString("NoDriveSelected"), MsgBoxStyle.Information, gLocalize.GetString("AppName"))
        End If
    End Sub

    Private Sub ToolStripButtonOpenDiskImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonOpenDiskImage.Click
        EOI_OpenDiskImage("")
    End Sub

    Private Sub CheckBoxIdentificationFile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxIdentificationFile.CheckedChanged
        ' The ID text box and its label are usable only while the check box is ticked.
        TextBoxUserSpecificIDText.Enabled = CheckBoxIdentificationFile.Checked
        LabelUserSpecificIDText.Enabled = CheckBoxIdentificationFile.Checked
    End Sub

    Private Sub TimerStartDriveListRefresh_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerStartDriveListRefresh.Tick

        ' Stopping first keeps the timer from ticking again while the DoEvents loop below pumps
        ' messages.
        TimerStartDriveListRefresh.Stop()

        If My.Settings.RefreshDriveListAutomatically Then

            If BackgroundWorkerRefreshDriveList.IsBusy Then
                BackgroundWorkerRefreshDriveList.CancelAsync()

                ' RunWorkerCompleted runs on the UI thread, so pumping messages lets the cancelled
                ' worker finish; without DoEvents this loop would keep spinning.
                While BackgroundWorkerRefreshDriveList.IsBusy
                    My.Application.DoEvents()
                End While

                ' The cancelled refresh has emptied the list, and its dialog stays open until this
                ' tick returns: the next tick refreshes anew.
                TimerStartDriveListRefresh.Start()
                Exit Sub
            End If

            'do not refresh list, if form is disabled, or if form is not visible, or if another background worker runs
            If My.Application.OpenForms.Count > 1 Then Exit Sub
            ' A hidden or disabled form means a dialog or a long operation owns the screen.
            If Not Me.Visible Then Exit Sub
            If Not Me.Enabled Then Exit Sub

            ' A refresh is skipped while any worker runs, so it never overlaps other device
            ' access.
            If BackgroundWorkerCreateImage.IsBusy Then Exit Sub
            If BackgroundWorkerInstallOS.IsBusy Then Exit Sub
            If BackgroundWorkerRefreshDriveList.IsBusy Then Exit Sub
            If BackgroundWorkerRestoreImage.IsBusy Then Exit Sub

            ' Reached only after every check above has passed.
            EOI_RefreshDriveList()

        End If
    End Sub

#Region "Operating System Files"

    Private Sub ComboBoxOperatingSystemFiles_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ComboBoxOperatingSystemFiles.KeyDown

        ' On Enter, the typed path joins the recent list only if AllOSFilesExist accepts it;
        ' otherwise nothing happens.
        If e.KeyCode = Keys.Enter Then

            If AllOSFilesExist(ComboBoxOperatingSystemFiles.Text, True) Then
                AddRecentlyUsedOSPath(ComboBoxOperatingSystemFiles.Text)
            End If

        End If

    End Sub

#End Region

End Class
