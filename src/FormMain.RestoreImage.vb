' Restores, inspects and extracts disk images through DI_ functions that all act on one shared
' image: the image methods first close any open image, set the file name, open or restore it, read
' its data and close it again in a Finally. EOI_RestoreDiskImageAdaptSize runs under a
' BackgroundWorker. It expands a packed image to a temporary file and copies each partition's
' layout into the selected drive's entry of gDriveInformationTable. It grows the last partition to
' fill the card, copies the image contents to a temporary folder and hands an action to
' EOI_InstallOperatingSystemToDisk. EOI_GetContainingOS picks the OS config whose bootloader files
' lie in the image's first volume. The extract worker writes an expanded temporary image, and its
' completed handler passes both file names to FormDeviceExplorer.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Text
Imports System.IO.Path
Imports System.ComponentModel
Imports System.Environment
Imports Microsoft.Win32
Imports System.Diagnostics


Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core
Imports SelneDor.FileAndFolderHelper



Partial Friend Class FormMain
    Inherits System.Windows.Forms.Form

#Region "Restore Disk Image Functions"

    ''' <summary>
    ''' Returns the disk size that DI_GetDiskInfo reports for the image. Every failure, including a
    ''' nonzero return from the open or info call, is rethrown as an ApplicationException with the
    ''' localized "CanNotGetDiskSize" message and the first error as inner exception. The image is
    ''' closed on both the success and the failure path.
    ''' </summary>
    Private Function EOI_GetDiskSizeOfDiskImage(ByVal diskImageFileName As String) As Long
        Dim diskInfo As New DriveInformation
        Dim lRet As Integer

        Try
            ' Closes any image left open by an earlier call, because the DI_ functions work on the
            ' single image chosen by DI_SetImageFilename.
            DI_CloseDiskImage()
            DI_ProgressFuncReset()
            DI_SetImageFilename(diskImageFileName)

            lRet = DI_OpenDiskImage(-1, True, True)
            ' The DI_ calls return 0 on success; with Option Strict Off any nonzero Integer
            ' converts to True here, so every nonzero code counts as failure.
            If lRet Then
                Throw New ApplicationException(gLocalize.GetString("CanNotOpenDiskImage"))
            End If
            lRet = DI_GetDiskInfo(-1, diskInfo.MediaType, diskInfo.LogicalDrives, diskInfo.DiskSize, diskInfo.DiskGeometry.ReportedByWindows.TracksPerCylinder, _
                                  diskInfo.DiskGeometry.ReportedByWindows.SectorsPerTracks, diskInfo.DiskGeometry.ReportedByWindows.BytesPerSector, diskInfo.PartitionCnt)
            If lRet Then
                ' This message is the key text itself; callers only see it as the inner exception
                ' under the localized message from the Catch.
                Throw New ApplicationException("CanNotGetDiskInfo")
            End If
            Return diskInfo.DiskSize

        Catch ex As Exception
            Throw New ApplicationException(gLocalize.GetString("CanNotGetDiskSize"), ex)

        Finally
            DI_CloseDiskImage()
        End Try

    End Function

    ''' <summary>
    ''' Runs in a BackgroundWorker's DoWork, with sender being the worker and e its DoWork
    ''' arguments. It rewrites the partition layout of the table entry at GlobalSelectedDriveNumber
    ''' from the image, so that entry's Partitions and Volumes arrays need a slot for every
    ''' partition in the image.
    ''' </summary>
    Private Sub EOI_RestoreDiskImageAdaptSize(ByVal diskImageFileName As String, _
                                        ByVal forcedDiskGeometry As eoiForcedUsedDiskGeometry, _
                                        ByVal sender As Object, _
                                        ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim myThreadHelper As New ThreadHelper
        Dim myWorker As BackgroundWorker
        Dim myFileAndFolderHelper As New FileAndFolderHelper
        Dim cardDiskSize As Long
        Dim extractedDiskImageFileName As String
        Dim extractedImageFolder As String
        Dim imageDiskInfo As New DriveInformation
        Dim imagePartition As New PartitionInformation
        Dim cardVolumeInformation As New VolumeInformation
        Dim lRet As Integer
        Dim iPartition As Integer
        Dim action As eoiAction
        Dim selectedDriveNumber As Integer

        ' A random name under the temp path gives a fresh folder for the copied volume contents,
        ' while GetTempFileName gives the file that receives the expanded image.
        extractedImageFolder = GetTempPath & GetRandomFileName()
        extractedDiskImageFileName = GetTempFileName()
        ' The card size is read before the table entry is rewritten and is used later to enlarge
        ' the last partition.
        cardDiskSize = gDriveInformationTable(GlobalSelectedDriveNumber).DiskSize

        lRet = 0
        myWorker = CType(sender, BackgroundWorker)

        ' On cancel or error too, the image is closed and the temporary folder and file are
        ' removed.
        Try
            If Not Directory.Exists(extractedImageFolder) Then
                Directory.CreateDirectory(extractedImageFolder)
            End If

            DI_CloseDiskImage()
            DI_SetImageFilename(extractedDiskImageFileName)
            myWorker.ReportProgress(0, "ExtractImageFileCaption")

            DI_ProgressFuncReset()
            DI_SetImageClean(mSetImageClean)
            ' Expands the packed image named by diskImageFileName into the temporary file set just
            ' before, with mSetImageClean applied through DI_SetImageClean first.
            If DI_RestoreDiskImage(-1, True, diskImageFileName) Then
                myThreadHelper.ThreadHelperThrowSaveException(sender, gLocalize.GetString("CannotExtractDiskImage"))
            End If
            ' Cancel is checked between the long steps; leaving through Exit Sub still runs the
            ' Finally cleanup.
            If myThreadHelper.ThreadHelperCheckForCancel(sender, e) Then
                Exit Sub
            End If
            DI_SetImageFilename(extractedDiskImageFileName)
            If DI_OpenDiskImage(-1, True, False) Then
                myThreadHelper.ThreadHelperThrowSaveException(sender, gLocalize.GetString("CanNotOpenDiskImage"))
            End If
            If myThreadHelper.ThreadHelperCheckForCancel(sender, e) Then
                Exit Sub
            End If
            If DI_GetDiskInfo(-1, imageDiskInfo.MediaType, imageDiskInfo.LogicalDrives, imageDiskInfo.DiskSize, imageDiskInfo.DiskGeometry.ReportedByWindows.TracksPerCylinder, _
                                  imageDiskInfo.DiskGeometry.ReportedByWindows.SectorsPerTracks, imageDiskInfo.DiskGeometry.ReportedByWindows.BytesPerSector, _
                                  imageDiskInfo.PartitionCnt) Then
                myThreadHelper.ThreadHelperThrowSaveException(sender, gLocalize.GetString("CanNotGetDiskInfo"))
            End If
            action = New eoiAction

            selectedDriveNumber = GlobalSelectedDriveNumber
            ' For each partition in the image, its size, hidden state and volume name are copied
            ' into the card's entry. An image with zero partitions skips the loop.
            For iPartition = 0 To imageDiskInfo.PartitionCnt - 1
                lRet = DI_GetPartitionInfo(iPartition, imagePartition.PartitionType, imagePartition.PartitionSize, imagePartition.VolumeSize)
                If lRet Then
                    myThreadHelper.ThreadHelperThrowSaveException(sender, gLocalize.GetString("CanNotGetPartitionInfo"))
                End If
                lRet = DI_GetVolumeInfo(iPartition, cardVolumeInformation.Format, cardVolumeInformation.VolumeName, cardVolumeInformation.DataSize, cardVolumeInformation.FreeSize)
                ' An unnamed volume gets DEFAULT_VOLUME_NAME plus its index, so partition 1 gets
                ' DEFAULT_VOLUME_NAME & "1". This keeps the source folder paths built below
                ' distinct. The name is set before lRet is checked.
                If cardVolumeInformation.VolumeName = "" Then
                    cardVolumeInformation.VolumeName = DEFAULT_VOLUME_NAME & iPartition
                End If
                If lRet Then
                    myThreadHelper.ThreadHelperThrowSaveException(sender, gLocalize.GetString("CanNotGetVolumeInfo"))
                End If
                ' Any of the listed hidden partition types, &H1E among them, marks the card
                ' partition hidden. The flag is written through GlobalSelectedDriveNumber, which
                ' holds the same number as selectedDriveNumber, taken at the start of the loop.
                If imagePartition.PartitionType = PARTITION_FAT_32_HIDDEN Or imagePartition.PartitionType = PARTITION_FAT_16_HIDDEN_BIGGER32 Or imagePartition.PartitionType = PARTITION_FAT_16_HIDDEN_SMALLER32 Or imagePartition.PartitionType = PARTITION_FAT_32_XINT13_HIDDEN Or imagePartition.PartitionType = PARTITION_FAT_12_HIDDEN Or imagePartition.PartitionType = &H1E Then
                    gDriveInformationTable(GlobalSelectedDriveNumber).Partitions(iPartition).Hidden = True
                Else
                    gDriveInformationTable(GlobalSelectedDriveNumber).Partitions(iPartition).Hidden = False
                End If
                gDriveInformationTable(selectedDriveNumber).Volumes(iPartition).VolumeName = cardVolumeInformation.VolumeName
                ' Files for this partition are taken from a subfolder of extractedImageFolder
                ' named after the volume and are written to the root of the new volume.
                gDriveInformationTable(selectedDriveNumber).Partitions(iPartition).ApplicationDataSourceFolder = extractedImageFolder & "\" & cardVolumeInformation.VolumeName
                gDriveInformationTable(selectedDriveNumber).Partitions(iPartition).ApplicationDataTargetFolder = "\"
                gDriveInformationTable(selectedDriveNumber).Partitions(iPartition).CreateVolume = True
                ' Whatever the image's partition type, each partition is recreated as
                ' PARTITION_FAT_16; only the hidden flag carries over from the image type.
                gDriveInformationTable(selectedDriveNumber).Partitions(iPartition).PartitionType = PARTITION_FAT_16
                gDriveInformationTable(selectedDriveNumber).Partitions(iPartition).PartitionSize = imagePartition.PartitionSize
            Next

            gDriveInformationTable(selectedDriveNumber).PartitionCnt = imageDiskInfo.PartitionCnt

            ' imagePartition still holds the values from the last loop pass, so the last partition
            ' gets its image size plus the card space the image does not use. Example: card
            ' 4,000,000,000 bytes, image 1,000,000,000, last partition 700,000,000 gives
            ' 3,700,000,000.
            ' An image without partitions has no last partition.
            If imageDiskInfo.PartitionCnt > 0 Then
                gDriveInformationTable(selectedDriveNumber).Partitions(imageDiskInfo.PartitionCnt - 1).PartitionSize = imagePartition.PartitionSize + (cardDiskSize - imageDiskInfo.DiskSize)
            End If

            ' The first partition's source folder becomes the OS source for the install.
            gUserDefinedOSConfig.OSDirectoryOrZIP = gDriveInformationTable(selectedDriveNumber).Partitions(0).ApplicationDataSourceFolder

            Try
                ' EOI_GetContainingOS opens the extracted image itself and closes it in its
                ' Finally, so the image opened above is closed after this call. If no single OS
                ' can be identified, the exception is absorbed here and the install runs with OS
                ' "EMPTY" and InstallOS False.
                action.OS = EOI_GetContainingOS(extractedDiskImageFileName)
                action.InstallOS = True
            Catch ex As Exception
                action.OS = "EMPTY"
                action.InstallOS = False
            End Try

            ' Copies from the extracted image file into extractedImageFolder, the parent of each
            ' partition's source folder set in the loop.
            FormDeviceExplorer.CopyDeviceOrDiskImageToHardDisk(-1, extractedDiskImageFileName, extractedImageFolder, False)

            action.BIOSUpdateSupport = False
            action.Description = "Restores the disk image and adapts the size to the new CompactFlash card."
            action.ExtendedOSCopy = False
            action.ForceUsedGeometry = forcedDiskGeometry
            ' These fixed values describe this restore to EOI_InstallOperatingSystemToDisk;
            ' MaxSizeOfDeviceMB uses the 8 GB CompactFlash constant.
            action.MaxSizeOfDeviceMB = COMPACTFLASH_SIZE_8GB_MB
            action.Name = "Restore Disk Image and adpat size"
            action.OSFilesDescription = ""
            ' sender and e are passed on, so the install step gets the same worker and DoWork
            ' arguments as this method.
            EOI_InstallOperatingSystemToDisk(sender, e, 100, True, action)

        Finally
            DI_CloseDiskImage()
            If Directory.Exists(extractedImageFolder) Then
                myFileAndFolderHelper.KillFolder(extractedImageFolder, True) 'Remove Temp Folder incl. Files
            End If
            If File.Exists(extractedDiskImageFileName) Then
                File.Delete(extractedDiskImageFileName)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Names the application-defined OS stored in an image. The root of volume 0 is listed once for
    ''' each config, and a config is a candidate when either of its bootloader names appears there,
    ''' compared in upper case. A single candidate is returned. Otherwise the candidates whose
    ''' MinPartitionCount equals the image's partition count are kept, and exactly one such match is
    ''' returned. Any other outcome throws with the localized "CanNotGetContainingOS" message. The
    ''' image is closed in the Finally.
    ''' </summary>
    Private Function EOI_GetContainingOS(ByVal diskImageFileName As String) As String
        Dim availableOSConfig As New Collection 'key = Name, value = Name
        Dim matchRequiredNumOfPartitions As New Collection 'key = Name, value = Name
        Dim tmpDriveInfo As New DriveInformation
        Dim lRet As Integer
        Dim fileInfo As String
        Dim fileAttributes As Integer
        Dim diskImageContainsOS As String

        fileInfo = ""
        fileAttributes = 0

        Try
            DI_CloseDiskImage()
            DI_ProgressFuncReset()
            DI_SetImageFilename(diskImageFileName)

            lRet = DI_OpenDiskImage(-1, True, True)
            If lRet Then
                Throw New ApplicationException(gLocalize.GetString("CanNotOpenDiskImage"))
            End If

            ' Only the root directory of volume 0 is searched for bootloader files.
            lRet = DI_SetCurrentVolumeDir(0, "\")
            If lRet Then
                Throw New ApplicationException(gLocalize.GetString("CanNotSetTheVolumeDir"))
            End If

            Dim eoiOSConfig As eoiOSConfig
            For Each eoiOSConfig In gApplicationDefinedOSConfig
                ' An entry with a Nothing Name ends the list; entries after it are not checked.
                If IsNothing(eoiOSConfig.Name) Then Exit For
                Dim bootloaderFAT16, bootloaderFAT32 As String
                bootloaderFAT16 = eoiOSConfig.Bootloader.FAT16.ToUpper
                bootloaderFAT32 = eoiOSConfig.Bootloader.FAT32.ToUpper
                ' A config is tested only when both its FAT16 and FAT32 bootloader names are set;
                ' configs missing either name are skipped.
                If Not bootloaderFAT16 = "" And Not bootloaderFAT32 = "" Then
                    ' The first entry is read with True and each next entry with False. The loop
                    ' ends at the first nonzero return, and the directory is read again for every
                    ' config.
                    lRet = DI_FindNextVolumeDirEntry(0, True, FILE_ATTRIBUTE_NORMAL, fileInfo, fileAttributes)

                    Do Until lRet
                        fileInfo = fileInfo.ToUpper

                        ' If both bootloader names of one config exist, its key is added once.
                        If fileInfo = bootloaderFAT16 And Not availableOSConfig.Contains(eoiOSConfig.Name) Then
                            availableOSConfig.Add(eoiOSConfig.Name, eoiOSConfig.Name)
                        ElseIf fileInfo = bootloaderFAT32 And Not availableOSConfig.Contains(eoiOSConfig.Name) Then
                            availableOSConfig.Add(eoiOSConfig.Name, eoiOSConfig.Name)
                        End If

                        lRet = DI_FindNextVolumeDirEntry(0, False, FILE_ATTRIBUTE_NORMAL, fileInfo, fileAttributes)
                    Loop
                End If
            Next

            ' When both Windows XP Embedded and MS-DOS bootloaders are found, MS-DOS is dropped so
            ' that XP Embedded can be the only candidate.
            If availableOSConfig.Contains("Microsoft Windows XP Embedded") And availableOSConfig.Contains("MS-DOS") Then
                availableOSConfig.Remove("MS-DOS")
            End If

            ' Collection items are 1-based. Exit Try leaves through the Finally to the Return
            ' below.
            If availableOSConfig.Count = 1 Then
                diskImageContainsOS = availableOSConfig.Item(1).ToString
                Exit Try
            End If

            ' Several or zero candidates remain, so the image's partition count is read to decide
            ' between them.
            lRet = DI_GetDiskInfo(-1, tmpDriveInfo.MediaType, tmpDriveInfo.LogicalDrives, tmpDriveInfo.DiskSize, tmpDriveInfo.DiskGeometry.ReportedByWindows.TracksPerCylinder, _
                              tmpDriveInfo.DiskGeometry.ReportedByWindows.SectorsPerTracks, tmpDriveInfo.DiskGeometry.ReportedByWindows.BytesPerSector, tmpDriveInfo.PartitionCnt)


            If lRet Then
                Throw New ApplicationException(gLocalize.GetString("CanNotGetDiskInfo"))
            End If

            Dim osName As Object

            For Each osName In availableOSConfig
                For Each eoiOSConfig In gApplicationDefinedOSConfig
                    If IsNothing(eoiOSConfig.Name) Then Exit For
                    ' Each name from availableOSConfig appears there once. If two configs share
                    ' that name and the partition count, the second Add finds the key already
                    ' present and throws, and the Catch wraps that error.
                    If eoiOSConfig.Name = osName.ToString And eoiOSConfig.MinPartitionCount = tmpDriveInfo.PartitionCnt Then
                        matchRequiredNumOfPartitions.Add(osName.ToString, osName.ToString)
                    End If
                Next
            Next

            If matchRequiredNumOfPartitions.Count = 1 Then
                diskImageContainsOS = matchRequiredNumOfPartitions.Item(1).ToString
                Exit Try
            End If

            ' Zero or several matches end here. The Catch below wraps this exception too, so
            ' callers see the same message twice, outer and inner.
            Throw New ApplicationException(gLocalize.GetString("CanNotGetContainingOS"))

        Catch ex As Exception
            Throw New ApplicationException(gLocalize.GetString("CanNotGetContainingOS"), ex)

        Finally
            DI_CloseDiskImage()
        End Try
        ' Reached only through the two Exit Try paths; every other path throws.
        Return diskImageContainsOS
    End Function

#End Region

#Region "Class BackgroundWorkerRestoreImage Events"

    ''' <summary>
    ''' Runs on the UI thread. The percentage becomes the progress form's base value, and its step
    ''' watch restarts. UserState is a resource key, like the ones passed to ReportProgress in this
    ''' file, and it is looked up for the label text.
    ''' </summary>
    Private Sub BackgroundWorkerRestoreImage_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorkerRestoreImage.ProgressChanged
        FormProgressDeviceAccess.BaseProgressValue = e.ProgressPercentage
        FormProgressDeviceAccess.SingleProgressWatchStart()
        FormProgressDeviceAccess.LabelProgressPartialDescription.Text = gLocalize.GetString(e.UserState)
    End Sub

#End Region

#Region "Class BackgroundWorkerExtractDiskImage Events"
    ''' <summary>
    ''' e.Argument is the path of the packed image. It is expanded into a new temporary file, which
    ''' uses My.Settings.SetImageClean, not mSetImageClean. On success e.Result carries both paths
    ''' to the completed handler.
    ''' </summary>
    Private Sub BackgroundWorkerExtractDiskImage_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerExtractDiskImage.DoWork
        Dim sourceDiskImage As String = ""
        Dim targetDiskImage As String

        Dim myWorker As BackgroundWorker
        Dim myThreadHelper As New ThreadHelper

        Dim lRet As Integer

        myWorker = CType(sender, BackgroundWorker)
        sourceDiskImage = e.Argument
        targetDiskImage = GetTempFileName

        myWorker.ReportProgress(0, "ExtractImageProgress")

        DI_CloseDiskImage()
        DI_SetImageFilename(targetDiskImage)

        DI_ProgressFuncReset()
        DI_SetImageClean(My.Settings.SetImageClean)
        lRet = DI_RestoreDiskImage(-1, True, sourceDiskImage)
        If lRet Then
            myThreadHelper.ThreadHelperThrowSaveException(sender, gLocalize.GetString("CannotExtractDiskImage"))

        End If
        ' On cancel the image is closed before the temporary file is deleted, and no result is
        ' set.
        If myThreadHelper.ThreadHelperCheckForCancel(sender, e) Then
            DI_CloseDiskImage()
            File.Delete(targetDiskImage)
            Exit Sub
        End If

        ' The image is closed before its file is handed on to FormDeviceExplorer.
        DI_CloseDiskImage()
        Dim myResult As New extractImageThreadResult
        myResult.InputFile = sourceDiskImage
        myResult.OutputFile = targetDiskImage
        e.Result = myResult

        ' Once cancelled, the completed handler ignores e.Result and marks the file invalid, so
        ' the file is deleted here.
        If myThreadHelper.ThreadHelperCheckForCancel(sender, e) Then
            File.Delete(targetDiskImage)
            Exit Sub
        End If
    End Sub

    Private Sub BackgroundWorkerExtractDiskImage_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorkerExtractDiskImage.ProgressChanged
        FormProgressDeviceAccess.BaseProgressValue = e.ProgressPercentage
        FormProgressDeviceAccess.SingleProgressWatchStart()
        FormProgressDeviceAccess.LabelProgressPartialDescription.Text = gLocalize.GetString(e.UserState)
    End Sub

    ''' <summary>
    ''' Runs on the UI thread. It fills the overall progress bar, then marks FormDeviceExplorer's
    ''' extracted file valid and stores both paths only after a normal finish. Cancel just marks the
    ''' file invalid; an error also closes the image and shows a message. The progress form is
    ''' closed in all three cases.
    ''' </summary>
    Private Sub BackgroundWorkerExtractDiskImage_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorkerExtractDiskImage.RunWorkerCompleted
        FormProgressDeviceAccess.SingleProgressWatchStop()
        FormProgressDeviceAccess.ProgressBarCompleteProgress.Value = FormProgressDeviceAccess.ProgressBarCompleteProgress.Maximum
        Dim myResult As extractImageThreadResult
        Try

            If e.Cancelled Then

                FormDeviceExplorer.IsExtractedFileValid = False
            ElseIf Not e.Error Is Nothing Then

                DI_CloseDiskImage()
                FormDeviceExplorer.IsExtractedFileValid = False
                MsgBox(gLocalize.GetString("RestoreImageError"), MsgBoxStyle.Critical, gLocalize.GetString("AppName"))
            Else

                myResult = CType(e.Result, extractImageThreadResult)

                FormDeviceExplorer.OriginalDiskImageFileName = myResult.InputFile
                FormDeviceExplorer.ExtractedDiskImageFileName = myResult.OutputFile
                FormDeviceExplorer.IsExtractedFileValid = True

            End If

            FormProgressDeviceAccess.Close()

        Catch ex As Exception
            ' The message box title is the name of the method at frame 0 of a new stack trace.
            MsgBox(ex.Message, MsgBoxStyle.Critical, (New StackTrace).GetFrame(0).GetMethod.Name)

        End Try

    End Sub

#End Region

#Region "Event Functions"
    Private Sub ToolStripMenuItemOpenDiskImage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ToolStripMenuItemOpenDiskImage.Click
        EOI_OpenDiskImage("")
    End Sub

    Private Sub CheckBoxCompressImage_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckBoxCompressImage.CheckedChanged
        ' The warning appears only when compression is switched off, not when it is switched on.
        If CheckBoxCompressImage.CheckState = CheckState.Unchecked Then
            MsgBox(gLocalize.GetString("CompressionWarning"), MsgBoxStyle.Information, gLocalize.GetString("AppName"))
        End If
    End Sub

    ''' <summary>
    ''' Lets the user pick an OS ZIP archive. Only when AllOSFilesExist accepts the file, with True
    ''' as its second argument, is the path added to the recently used OS paths. Any exception is
    ''' shown in a critical message box.
    ''' </summary>
    Private Sub ButtonBrowseForOSFile_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles ButtonBrowseForOSFile.Click

        Try
            With CommonDialogOpen

                ' Set Filters
                .RestoreDirectory = True
                .AutoUpgradeEnabled = True
                .DefaultExt = "ZIP"
                .Filter = gLocalize.GetString("ZIPFilter") & "|*.zip"
                .CheckFileExists = True
                .CheckPathExists = True
                .Title = gLocalize.GetString("ZIPTitle")

                ' Cancelling the dialog leaves with nothing changed.
                If (.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK) Then Exit Sub


                If AllOSFilesExist(CommonDialogOpen.FileName, True) Then
                    'Save valid OS path to list of recently selected OS paths:
                    AddRecentlyUsedOSPath(CommonDialogOpen.FileName)
                End If

            End With
        Catch excep As Exception
            MsgBox(excep.Message, MsgBoxStyle.Critical, gLocalize.GetString("AppName"))

        End Try
    End Sub

    ''' <summary>
    ''' The chosen file path goes into TextBoxSETTINGSREG, and the dialog starts from that text
    ''' box's current content. On cancel the text stays as it was.
    ''' </summary>
    Private Sub ButtonSelectSETTINGSREGPath_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles ButtonSelectSETTINGSREGPath.Click
        Try
            With CommonDialogOpen
                .RestoreDirectory = True
                .AutoUpgradeEnabled = True
                .CheckPathExists = True
                .CheckFileExists = True
                .DefaultExt = "reg"
                .InitialDirectory = TextBoxSETTINGSREG.Text
                .Title = gLocalize.GetString("SelectSETTINGSREG")
                .Filter = "SETTINGS.REG (*.reg)|*.reg"
                If (.ShowDialog <> System.Windows.Forms.DialogResult.OK) Then
                    Exit Sub
                End If
                TextBoxSETTINGSREG.Text = .FileName
            End With
        Catch excep As Exception
            MsgBox(excep.Message, MsgBoxStyle.Information, gLocalize.GetString("AppName"))
        End Try

    End Sub

    Private Sub ContextMenuStripDrive_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStripDrive.Opening

    End Sub

    Private Sub PropertiesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PropertiesToolStripMenuItem.Click
        OpenDriveProperties()
    End Sub

    Private Sub MainMenu_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles MainMenu.ItemClicked

    End Sub

    Private Sub ToolStripButtonAdvancedOSConfig_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonAdvancedOSConfig.Click
        EnableDisableControls(True)
    End Sub


#End Region

End Class
