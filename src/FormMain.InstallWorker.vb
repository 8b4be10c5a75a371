' Runs three long disk jobs on BackgroundWorker threads: installing an operating system onto the
' selected drive by building a new disk image, backing a drive up to an image file, and restoring
' an image onto a drive. Each DoWork body calls the DI_ functions in a fixed order (prepare,
' create or open, write, flush, close). Between steps it returns early when a cancel is found, and
' it raises failures through ThreadHelperThrowSaveException. The ProgressChanged handlers pass a
' base progress value and a localization key in UserState to FormProgressDeviceAccess. All jobs
' share GlobalSelectedDriveNumber, gDriveInformationTable and the image state behind the DI_
' calls, which is why images are closed before reopening and again on cancel or error.
Imports System.IO
Imports System.ComponentModel
Imports Microsoft.WindowsAPICodePack.Dialogs
Imports ICSharpCode
Imports System.ServiceProcess

Partial Class FormMain
    Inherits System.Windows.Forms.Form

#Region "Controls"

#End Region '/Controls

#Region "Private Members"


    'Vars for restoring ImageFile

#End Region '/Private Members

#Region "Form Events"

    ''' <summary>
    ''' Disables the START.DAT configure button, path box, path picker and automatic-description
    ''' label together, so none of the START.DAT inputs can be used while this option is chosen.
    ''' </summary>
    Private Sub RadioButtonDoNotUSESTARTDAT_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButtonDoNotUSESTARTDAT.CheckedChanged
        Me.ButtonConfigureSTARTDAT.Enabled = False
        Me.TextBoxStartDatPath.Enabled = False
        Me.ButtonSelectSTARTDATPath.Enabled = False
        Me.LabelSTARTDATAutomaticDescription.Enabled = False
    End Sub

#End Region '/Form Events


#Region "Install OS"


    ''' <summary>
    ''' The argument given to RunWorkerAsync must be an installOSThreadParams. The DoWorkEventArgs
    ''' are passed on so the install can check for cancellation and return early.
    ''' </summary>
    Private Sub BackgroundWorkerInstallOS_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerInstallOS.DoWork
        Dim installOSThreadParams = CType(e.Argument, installOSThreadParams)

        EOI_InstallOperatingSystemToDisk(sender, e, installOSThreadParams.baseProgressOffset, installOSThreadParams.useFixedAction, installOSThreadParams.fixedAction)

    End Sub

    ''' <summary>
    ''' Presets the partition and volume layout of the selected drive, sets its geometry and creates
    ''' a new disk image with boot code. It then fills the image with the OS files, Image.ID, the
    ''' optional WinCE files, application data and a BIOS update, checks free space, and flushes and
    ''' closes the image. Steps run strictly in this order because every later step writes into the
    ''' image created here.
    ''' </summary>
    Private Sub EOI_InstallOperatingSystemToDisk(sender As Object, e As System.ComponentModel.DoWorkEventArgs, baseProgressOffset As Integer, useFixedAction As Boolean, fixedAction As eoiAction)
        Dim objThreadHelper As New ThreadHelper
        Dim OSImageFileName As String = ""
        ' Starts at the caller's base offset and grows by 100 for each optional step that runs.
        ' For example, a base of 200 becomes 300 after application data and 400 after a BIOS
        ' update.
        Dim progressOffset As Integer = baseProgressOffset
        Dim osImageFilePath As String
        Dim masterBootRecordFilePath, bootsectorFAT16FilePath, bootsectorFAT32FilePath, bootsectorFAT32ExtFilePath As String
        Dim returnCode As Integer

        Dim bw As BackgroundWorker = CType(sender, BackgroundWorker)

        ' A fixed action lets the caller skip the current user selection. Otherwise
        ' GetSelectedAction supplies the action whose OS drives the boot sector and copy choices
        ' below.
        Dim selectedAction As New eoiAction
        If useFixedAction Then
            selectedAction = fixedAction
        Else
            selectedAction = GetSelectedAction()
        End If


        ' Clears any image file name set earlier (EOI_GetUsedSpaceInDiskImage sets one) before the
        ' drive's layout is preset.
        DI_SetImageFilename("")


        Dim selectedDriveIndex As Integer
        selectedDriveIndex = GlobalSelectedDriveNumber


        'Reassigning the Partition Size
        Dim partitionIndex As Int16
        ' Each partition's size, volume mode and volume settings are preset here, before
        ' DI_CreateDiskImage consumes them further down. The slot index is the partition index.
        For partitionIndex = 0 To gDriveInformationTable(selectedDriveIndex).PartitionCnt - 1
            DI_PresetPartitionSize(partitionIndex, gDriveInformationTable(selectedDriveIndex).Partitions(partitionIndex).PartitionSize)

            ' CHS addressing reaches 1024 cylinders x 255 heads x 63 sectors x 512 bytes =
            ' 8422686720 bytes (about 8 GB). Disks up to and including that size get volume
            ' modes 0/1 (CHS). Larger disks get modes 2/3 (LBA). The hidden flag adds 1 in both
            ' cases.
            If gDriveInformationTable(selectedDriveIndex).DiskSize <= 8422686720L Then
                ' A hidden partition on a 4 GB disk gets mode 1. The same partition on a 16 GB
                ' disk falls into the LBA branch and gets mode 3.
                If (gDriveInformationTable(selectedDriveIndex).Partitions(partitionIndex).Hidden) Then
                    'CHS, HIDDEN
                    DI_PresetVolumePartition(partitionIndex, 1)
                Else
                    'CHS, NOT HIDDEN
                    DI_PresetVolumePartition(partitionIndex, 0)
                End If
            Else
                If (gDriveInformationTable(selectedDriveIndex).Partitions(partitionIndex).Hidden) Then
                    'LBA, Hidden
                    DI_PresetVolumePartition(partitionIndex, 3)
                Else
                    'LBA, NOT Hidden
                    DI_PresetVolumePartition(partitionIndex, 2)
                End If
            End If


            ' Volumes is read at the same index as Partitions, so a partition that creates a
            ' volume needs a matching Volumes entry. Partitions without a volume are marked
            ' undefined instead of getting the FAT settings.
            If gDriveInformationTable(selectedDriveIndex).Partitions(partitionIndex).CreateVolume Then
                DI_PresetVolumeName(partitionIndex,
                              gDriveInformationTable(selectedDriveIndex).Volumes(partitionIndex).VolumeName)
                DI_PresetVolumeFatConf(partitionIndex, True, False, False, 0, 0, 0)
            Else
                DI_PresetVolumeUndefinedConf(partitionIndex)
            End If


        Next

        'No more partitions on disk
        DI_PresetPartitionSize(gDriveInformationTable(selectedDriveIndex).PartitionCnt, 0L)
        ' The slot right after the last partition gets size 0 and the name "END". With three
        ' partitions, slots 0 to 2 hold data and slot 3 holds this terminator.
        DI_PresetVolumeName(gDriveInformationTable(selectedDriveIndex).PartitionCnt, "END")


        ' A cancel at this point returns before any image is created, so nothing has been written
        ' yet.
        If objThreadHelper.ThreadHelperCheckForCancel(sender, e) Then Return


        'Choose user defined or automatic geometrie
        If Not gDriveInformationTable(GlobalSelectedDriveNumber).DiskGeometry.bManualGeometrie Then
            ' A manual geometry always wins. Without one, ForceUsedGeometry EOI selects the values
            ' found by EOI, and any other value selects the values Windows reported.
            If selectedAction.ForceUsedGeometry = eoiForcedUsedDiskGeometry.EOI Then
                returnCode = DI_SetDiskGeometry(gDriveInformationTable(GlobalSelectedDriveNumber).DiskGeometry.DetectedByEOI.TracksPerCylinder, gDriveInformationTable(GlobalSelectedDriveNumber).DiskGeometry.DetectedByEOI.SectorsPerTracks, gDriveInformationTable(GlobalSelectedDriveNumber).DiskGeometry.DetectedByEOI.BytesPerSector)
            Else
                returnCode = DI_SetDiskGeometry(gDriveInformationTable(GlobalSelectedDriveNumber).DiskGeometry.ReportedByWindows.TracksPerCylinder, gDriveInformationTable(GlobalSelectedDriveNumber).DiskGeometry.ReportedByWindows.SectorsPerTracks, gDriveInformationTable(GlobalSelectedDriveNumber).DiskGeometry.ReportedByWindows.BytesPerSector)
            End If
        Else
            returnCode = DI_SetDiskGeometry(gDriveInformationTable(GlobalSelectedDriveNumber).DiskGeometry.ManuallySet.TracksPerCylinder, gDriveInformationTable(GlobalSelectedDriveNumber).DiskGeometry.ManuallySet.SectorsPerTracks, gDriveInformationTable(GlobalSelectedDriveNumber).DiskGeometry.ManuallySet.BytesPerSector)
        End If


        ' The string is a localization key, not display text; the ProgressChanged handler looks it
        ' up. DI_ProgressFuncReset restarts the progress count for this step.
        bw.ReportProgress(progressOffset, "FormatingTheDisk")
        DI_ProgressFuncReset()

        ' FromFile loads up to four boot files (slots 0 to 3) before creating the image. A boot file
        ' whose name is empty is skipped. Fixed loads none and passes its own boot sector
        ' type instead of 256.
        Select Case GetBootsectorType(selectedAction.OS)
            Case eoiBootSectorType.FromFile
                If GetMasterBootRecord(selectedAction.OS) <> "" Then
                    ' Boot files are looked up in the Bootsectors folder next to the executable. A
                    ' missing file raises an error that ends the install before anything is
                    ' created.
                    masterBootRecordFilePath = My.Application.Info.DirectoryPath + "\Bootsectors\" + GetMasterBootRecord(selectedAction.OS)
                    If Not File.Exists(masterBootRecordFilePath) Then
                        objThreadHelper.ThreadHelperThrowSaveException(sender, gLocalize.GetString("CanNotLoadMasterBootRecordFile") & "File:" & masterBootRecordFilePath)
                    End If

                    ' A True result from DI_AdjustLoaderCode means failure. Slot 0 holds the
                    ' master boot record and gets no loader names, while slots 1 and 2 also pass
                    ' the bootloader name for FAT16 and FAT32.
                    If DI_AdjustLoaderCode(0, masterBootRecordFilePath, "", "") Then
                        objThreadHelper.ThreadHelperThrowSaveException(sender, gLocalize.GetString("CanNotAddBootloader"))
                    End If
                End If

                If GetBootsektorFAT16(selectedAction.OS) <> "" Then
                    bootsectorFAT16FilePath = My.Application.Info.DirectoryPath + "\Bootsectors\" + GetBootsektorFAT16(selectedAction.OS)

                    If Not File.Exists(bootsectorFAT16FilePath) Then
                        objThreadHelper.ThreadHelperThrowSaveException(sender, gLocalize.GetString("BootsectorNotFound") & bootsectorFAT16FilePath)
                    End If


                    If DI_AdjustLoaderCode(1, bootsectorFAT16FilePath, "", GetBootloaderFAT16(selectedAction.OS)) Then
                        objThreadHelper.ThreadHelperThrowSaveException(sender, gLocalize.GetString("CanNotAddBootloader"))
                    End If
                End If

                If GetBootsektorFAT32(selectedAction.OS) <> "" Then
                    bootsectorFAT32FilePath = My.Application.Info.DirectoryPath + "\Bootsectors\" + GetBootsektorFAT32(selectedAction.OS)

                    If Not File.Exists(bootsectorFAT32FilePath) Then
                        objThreadHelper.ThreadHelperThrowSaveException(sender, gLocalize.GetString("BootsectorNotFound") & bootsectorFAT32FilePath)
                    End If


                    If DI_AdjustLoaderCode(2, bootsectorFAT32FilePath, "", GetBootloaderFAT32(selectedAction.OS)) Then
                        objThreadHelper.ThreadHelperThrowSaveException(sender, gLocalize.GetString("CanNotAddBootloader"))
                    End If
                End If


                If GetExtBootsektorFAT32(selectedAction.OS) <> "" Then
                    bootsectorFAT32ExtFilePath = My.Application.Info.DirectoryPath + "\Bootsectors\" + GetExtBootsektorFAT32(selectedAction.OS)

                    If Not File.Exists(bootsectorFAT32ExtFilePath) Then
                        objThreadHelper.ThreadHelperThrowSaveException(sender, gLocalize.GetString("BootsectorNotFound") & bootsectorFAT32ExtFilePath)
                    End If

                    If DI_AdjustLoaderCode(3, bootsectorFAT32ExtFilePath, 1, 1) Then
                        objThreadHelper.ThreadHelperThrowSaveException(sender, gLocalize.GetString("CanNotAddBootloader"))
                    End If
                End If

                ' The progress watch covers only the image creation and is stopped again after the
                ' Select block.
                FormProgressDeviceAccess.SingleProgressWatchStart()

                ' The clean-image setting must be applied before DI_CreateDiskImage so that it
                ' affects the new image.
                DI_SetImageClean(My.Settings.SetImageClean)

                ' The image spans the whole DiskSize of the selected drive. A nonzero result is
                ' appended to the message, for example "Error:5.".
                returnCode = DI_CreateDiskImage(GlobalSelectedDriveNumber, True, gDriveInformationTable(GlobalSelectedDriveNumber).DiskSize, 256)

                If returnCode <> 0 Then
                    objThreadHelper.ThreadHelperThrowSaveException(sender, gLocalize.GetString("CanNotCreateDiskImage") & "Error:" & returnCode & ".")
                End If

            ' No boot files are loaded here. The OS's fixed boot sector type goes straight into
            ' DI_CreateDiskImage.
            Case eoiBootSectorType.Fixed
                FormProgressDeviceAccess.SingleProgressWatchStart()
                'Open an empty Image
                DI_SetImageClean(My.Settings.SetImageClean)

                returnCode = DI_CreateDiskImage(GlobalSelectedDriveNumber, True, gDriveInformationTable(GlobalSelectedDriveNumber).DiskSize, GetFixedBootSectorType(selectedAction.OS))

                If returnCode <> 0 Then
                    objThreadHelper.ThreadHelperThrowSaveException(sender, gLocalize.GetString("CanNotCreateDiskImage") & "Error:" & returnCode & ".")
                End If
        End Select


        ' If the boot sector type matches neither case, neither branch runs and no image is
        ' created here.
        FormProgressDeviceAccess.SingleProgressWatchStop()

        If objThreadHelper.ThreadHelperCheckForCancel(sender, e) Then Return


        ' The root of volume 0 becomes the current directory, and the OS copy and the later file
        ' copies target volume 0.
        If Not DI_SetCurrentVolumeDir(0, "\") = 0 Then
            objThreadHelper.ThreadHelperThrowSaveException(sender, gLocalize.GetString("CanNotSetTheVolumeDir"))
        End If

        If objThreadHelper.ThreadHelperCheckForCancel(sender, e) Then Return

        'Copy Operating System
        If selectedAction.InstallOS Then

            ' CopyOS2Image returns 0 on success. Two known codes get their own message, and every
            ' other nonzero code gets the generic copy error.
            returnCode = CopyOS2Image(bw, progressOffset, selectedAction)



            Select Case returnCode
                Case 0
                    'O.K.
                Case eoiReturnCode.NotEnoughSpaceOnDiskImage
                    objThreadHelper.ThreadHelperThrowSaveException(sender, gLocalize.GetString("NotEnoughStorageSpace"))
                Case eoiReturnCode.CanNotWriteToOSFolderOnLocalDevice
                    ' The message puts the configured OS folder or ZIP path between its two
                    ' localized parts.
                    objThreadHelper.ThreadHelperThrowSaveException(sender,
                         gLocalize.GetString("CanNotWriteToOSFolderAndPatchTheMSDOSFiles1") & _
                         " " & _
                         gUserDefinedOSConfig.OSDirectoryOrZIP & _
                         " " & _
                         gLocalize.GetString("CanNotWriteToOSFolderAndPatchTheMSDOSFiles2"))

                Case Else
                    objThreadHelper.ThreadHelperThrowSaveException(sender, gLocalize.GetString("CanNotCopyOS"))
            End Select

        End If

        ' The steps from here on run even when InstallOS is false: Image.ID, the WinCE files,
        ' application data, the BIOS update and the free-space check.
        If objThreadHelper.ThreadHelperCheckForCancel(sender, e) Then Return

        'Do not foreget to copy Image.ID file
        If CopyImageIDTxt(selectedAction) Then
            objThreadHelper.ThreadHelperThrowSaveException(sender, gLocalize.GetString("CanNotCreateImageID"))
        End If

        If objThreadHelper.ThreadHelperCheckForCancel(sender, e) Then Return


        ' The WinCE files are written only for an OS that supports the WinCE config tab. A
        ' SETTINGS.REG that is enabled but missing on disk is skipped without an error.
        If GetWindowsCEConfigTabSupport(selectedAction.OS) Then

            'Copy userdefined Setting.reg
            If gUserDefinedOSConfig.WinCE.SETTINGSREG.Enabled And File.Exists(gUserDefinedOSConfig.WinCE.SETTINGSREG.FilePath) Then
                If DI_CopyFileToVolume(0, gUserDefinedOSConfig.WinCE.SETTINGSREG.FilePath, "SETTINGS.REG", True) Then
                    objThreadHelper.ThreadHelperThrowSaveException(sender, gLocalize.GetString("CanNotCopySETTINGSREG"))
                End If
            End If

            ' Automatic generation of START.DAT takes precedence over a user file. A user-defined
            ' START.DAT that does not exist is skipped silently, like SETTINGS.REG.
            If gUserDefinedOSConfig.WinCE.STARTDAT.Enabled Then
                'Copy automatic Configured START.DAT
                If gUserDefinedOSConfig.WinCE.STARTDAT.Automatic Then


                    ' Path.GetTempFileName already creates an empty file. CreateStartDat fills it,
                    ' and it is deleted after the copy to the image, also when the copy fails.
                    Dim tempStartDatFilePath As String = Path.GetTempFileName
                    CreateStartDat(tempStartDatFilePath)

                    ' The temp file is deleted before the error is thrown, because the throw
                    ' leaves the method and the delete on the success path would not run.
                    If DI_CopyFileToVolume(0, tempStartDatFilePath, "\START.DAT", True) Then
                        If File.Exists(tempStartDatFilePath) Then Kill(tempStartDatFilePath)
                        objThreadHelper.ThreadHelperThrowSaveException(sender, gLocalize.GetString("CanNotCopySTARTDAT"))
                    End If

                    If File.Exists(tempStartDatFilePath) Then Kill(tempStartDatFilePath)

                ElseIf gUserDefinedOSConfig.WinCE.STARTDAT.UserDefined Then
                    'Copy user defined START.DAT
                    If File.Exists(gUserDefinedOSConfig.WinCE.STARTDAT.FilePath) Then
                        If DI_CopyFileToVolume(0, gUserDefinedOSConfig.WinCE.STARTDAT.FilePath, "\START.DAT", True) Then
                            objThreadHelper.ThreadHelperThrowSaveException(sender, gLocalize.GetString("CanNotCopySTARTDAT"))
                        End If
                    End If
                End If
            End If

        End If

        If objThreadHelper.ThreadHelperCheckForCancel(sender, e) Then Return


        ' Each optional step adds 100 to the progress offset, resets the progress count and runs
        ' inside its own progress watch.
        If IsApplicationDataAvailable() Then
            progressOffset += 100
            bw.ReportProgress(progressOffset, "CopyApplicationData")
            DI_ProgressFuncReset()
            FormProgressDeviceAccess.SingleProgressWatchStart()
            EOI_CopyApplicationData2Image(sender)
            FormProgressDeviceAccess.SingleProgressWatchStop()

            If objThreadHelper.ThreadHelperCheckForCancel(sender, e) Then Return
        End If

        If IsBIOSUpdateAvailable(selectedAction) Then
            progressOffset += 100
            bw.ReportProgress(progressOffset, "InstallBIOSUpdate")
            DI_ProgressFuncReset()
            FormProgressDeviceAccess.SingleProgressWatchStart()
            EOI_CopyBIOSUpdate()
            FormProgressDeviceAccess.SingleProgressWatchStop()

            If objThreadHelper.ThreadHelperCheckForCancel(sender, e) Then Return
        End If


        'Check free space on the first volume
        If CheckFreeSpaceOnFirstVolume() <> 0 Then
            ' A nonzero result aborts before the flush and close below. RunWorkerCompleted's error
            ' branch then closes the image.
            objThreadHelper.ThreadHelperThrowSaveException(sender,
                                    gLocalize.GetString("NotEnoughFreeSpaceOnPartOne"))
        End If

        If objThreadHelper.ThreadHelperCheckForCancel(sender, e) Then Return


        'Flush pending changes
        DI_FlushDiskImage()


        'Close Disk Image
        DI_CloseDiskImage()

        ' The image is already closed here, so returning on a cancel only skips nothing further.
        ' RunWorkerCompleted still calls DI_CloseDiskImage again for a cancelled run.
        If objThreadHelper.ThreadHelperCheckForCancel(sender, e) Then Return

    End Sub

    ''' <summary>
    ''' Runs on the UI thread. ProgressPercentage carries the step's base offset, such as 100 or
    ''' 200, rather than a percentage. UserState is the localization key for the step label, and the
    ''' watch is restarted for each step.
    ''' </summary>
    Private Sub BackgroundWorkerInstallOS_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorkerInstallOS.ProgressChanged
        FormProgressDeviceAccess.BaseProgressValue = e.ProgressPercentage
        FormProgressDeviceAccess.SingleProgressWatchStart()
        FormProgressDeviceAccess.LabelProgressPartialDescription.Text = gLocalize.GetString(CStr(e.UserState))
    End Sub

    ''' <summary>
    ''' Whether the run ended by cancel, by error or successfully, this stops the watch, fills the
    ''' overall bar and closes the progress form. Cancel and error also close the image, since
    ''' DoWork left before its own close.
    ''' </summary>
    Private Sub BackgroundWorkerInstallOS_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorkerInstallOS.RunWorkerCompleted
        FormProgressDeviceAccess.SingleProgressWatchStop()


        ' The bar is set to its maximum in every outcome, including cancel and error.
        FormProgressDeviceAccess.ProgressBarCompleteProgress.Value = FormProgressDeviceAccess.ProgressBarCompleteProgress.Maximum

        'Check if the user canceled the operation
        If e.Cancelled Then
            'When Canceled close Dialog
            DI_CloseDiskImage()

        ElseIf Not e.Error Is Nothing Then
            DI_CloseDiskImage()
            MsgBox(gLocalize.GetString("ActionError") & " " & e.Error.Message, MsgBoxStyle.Critical, gLocalize.GetString("AppName"))
        Else

            MsgBox(gLocalize.GetString("OSSuccessFullyInstalled"), MsgBoxStyle.Information, gLocalize.GetString("AppName"))
        End If

        FormProgressDeviceAccess.Close()

    End Sub
#End Region '/Install OS

#Region "Delete Some PArtitions"

    Private Sub ListViewPartitions_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ListViewPartitions.SelectedIndexChanged

    End Sub

#End Region '/Delete Some PArtitions

#Region "Create Disk Image - Backups"

    ''' <summary>
    ''' Backs up the selected drive to the file name passed as the worker argument. It opens the
    ''' drive, saves it with the configured compression, flushes, closes and then writes the image
    ''' info for that file.
    ''' </summary>
    Private Sub BackgroundWorkerCreateImage_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerCreateImage.DoWork
        Dim backupImageFileName As String = ""
        Dim objThreadHelper As New ThreadHelper
        Dim bw As BackgroundWorker = CType(sender, BackgroundWorker)

        'Get passed filename
        backupImageFileName = CType(e.Argument, String)

        bw.ReportProgress(0, "CreatingImage")

        ' Any image left open is closed, and the progress count reset, before the drive is opened.
        DI_CloseDiskImage()
        DI_ProgressFuncReset()

        ' A True or nonzero result means the drive could not be opened, which ends the backup
        ' before anything is saved.
        If DI_OpenDiskImage(GlobalSelectedDriveNumber, True, False) Then
            objThreadHelper.ThreadHelperThrowSaveException(sender, gLocalize.GetString("CanNotOpenDiskImage"))
        End If

        If objThreadHelper.ThreadHelperCheckForCancel(sender, e) Then Return


        'Backup done only fastest method can be used because disk changes are permanently added
        Dim selectedCompressionModeID As Integer = My.Settings.Compression
        ' Compression setting 1 is replaced by 2, and every other value passes through unchanged.
        ' For example, 1 becomes 2 while 0 stays 0.
        If selectedCompressionModeID = 1 Then
            selectedCompressionModeID = 2
        End If

        If DI_SaveDiskImage(backupImageFileName, selectedCompressionModeID, True) <> 0 Then
            objThreadHelper.ThreadHelperThrowSaveException(sender, gLocalize.GetString("CanNotSaveDiskImage"))
        End If

        If objThreadHelper.ThreadHelperCheckForCancel(sender, e) Then Return

        If DI_FlushDiskImage() <> 0 Then
            objThreadHelper.ThreadHelperThrowSaveException(sender, gLocalize.GetString("CanNotFlushDiskImage"))
        End If

        If objThreadHelper.ThreadHelperCheckForCancel(sender, e) Then Return

        If DI_CloseDiskImage() <> 0 Then
            objThreadHelper.ThreadHelperThrowSaveException(sender, gLocalize.GetString("CanNotCloseDiskImage"))
        End If

        If objThreadHelper.ThreadHelperCheckForCancel(sender, e) Then Return

        ' The image info is written only after the image is closed, from the same backup file
        ' name. A nonzero result aborts.
        If CreateImageInfo(backupImageFileName) <> 0 Then
            objThreadHelper.ThreadHelperThrowSaveException(sender, gLocalize.GetString("CanNotCreateDiskImage"))
        End If


        If objThreadHelper.ThreadHelperCheckForCancel(sender, e) Then Return
    End Sub

    ''' <summary>
    ''' Works the same way as the install progress handler: the base offset comes from
    ''' ProgressPercentage and the label key from UserState.
    ''' </summary>
    Private Sub BackgroundWorkerCreateImage_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorkerCreateImage.ProgressChanged
        FormProgressDeviceAccess.BaseProgressValue = e.ProgressPercentage
        FormProgressDeviceAccess.SingleProgressWatchStart()
        FormProgressDeviceAccess.LabelProgressPartialDescription.Text = gLocalize.GetString(CStr(e.UserState))
    End Sub

#End Region '/Create Disk Image - Backups

#Region "Restore Disk Image - Backups"


    ''' <summary>
    ''' A BitByBit restore writes the image file straight onto the selected drive. Any other method
    ''' goes through EOI_RestoreDiskImageAdaptSize with the forced geometry from the thread
    ''' parameters.
    ''' </summary>
    Private Sub BackgroundWorkerRestoreImage_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerRestoreImage.DoWork
        Dim objThreadHelper As New ThreadHelper
        Dim ReturnCode As Integer = 0

        Dim restoreImageThreadParams = CType(e.Argument, restoreImageThreadParams)

        Dim bw As BackgroundWorker = CType(sender, BackgroundWorker)

        If restoreImageThreadParams.restoreMethode = FormRestoreImage.RestoreMethodEnum.BitByBit Then


            bw.ReportProgress(0, "RestoringTheDiskImage")

            ' The clean-image flag here comes from the mSetImageClean field, while the install
            ' reads it from My.Settings.
            DI_SetImageClean(mSetImageClean)

            ' A nonzero result is appended to the message as "Error:" followed by the code.
            ReturnCode = DI_RestoreDiskImage(GlobalSelectedDriveNumber, True, restoreImageThreadParams.diskImageFileName)

            If ReturnCode <> 0 Then
                objThreadHelper.ThreadHelperThrowSaveException(sender, gLocalize.GetString("CanNotRestoreDiskImage") & "Error:" & CStr(ReturnCode))
            End If
        Else
            EOI_RestoreDiskImageAdaptSize(restoreImageThreadParams.diskImageFileName, restoreImageThreadParams.forcedGeometry, sender, e)
        End If

        ' The close is reached only when no error was thrown, because a thrown failure leaves
        ' DoWork before this line.
        DI_CloseDiskImage()

        If objThreadHelper.ThreadHelperCheckForCancel(sender, e) Then Return

    End Sub


    ''' <summary>
    ''' Opens an image file rather than a drive, by setting the file name and then passing -1. It
    ''' sums DataSize minus FreeSize over the volume indexes from 0 to PartitionCnt - 1. Any failure
    ''' is wrapped in an ApplicationException with the original as InnerException, and the Finally
    ''' block closes the image on return and on every exception.
    ''' </summary>
    Private Function EOI_GetUsedSpaceInDiskImage(diskImageFileName As String) As Int64
        Dim retVal As Int64 = 0
        Dim Drive As New DriveInformation
        Dim Volume As New VolumeInformation

        Dim DIReturnCode As Integer = 0

        Dim i As Integer = 0

        Try
            'Close open DiskImage
            DI_CloseDiskImage()

            DI_ProgressFuncReset()

            'Set ImageFileName
            DI_SetImageFilename(diskImageFileName)

            'Open DiskImage 
            DIReturnCode = DI_OpenDiskImage(-1, True, True)

            If Not DIReturnCode = 0 Then
                ' Exceptions thrown inside the Try, including these, are caught below and rethrown
                ' as the localized "CanNotGetUsedSpace" error.
                Throw New System.ApplicationException(gLocalize.GetString("CanNotOpenDiskImage"))
            End If


            'Get DiskImage Information about  Drive
            DIReturnCode = DI_GetDiskInfo(-1,
                        Drive.MediaType,
                        Drive.LogicalDrives,
                        Drive.DiskSize,
                        Drive.DiskGeometry.ReportedByWindows.TracksPerCylinder,
                        Drive.DiskGeometry.ReportedByWindows.SectorsPerTracks,
                        Drive.DiskGeometry.ReportedByWindows.BytesPerSector,
                        Drive.PartitionCnt)

            If Not DIReturnCode = 0 Then
                Throw New System.ApplicationException("CanNotGetDiskInfo")
            End If

            'Loop through all partitions and sum up the used space
            For i = 0 To Drive.PartitionCnt - 1


                ' The same Volume object is read into on each pass, so its values always belong to
                ' the current index.
                DIReturnCode = DI_GetVolumeInfo(i, Volume.Format, Volume.VolumeName, Volume.DataSize, Volume.FreeSize)

                If Not DIReturnCode = 0 Then
                    Throw New System.ApplicationException("CanNotGetVolumeInfo")
                End If

                ' Two volumes with DataSize and FreeSize of 1000/400 and 500/500 add 600 and 0,
                ' giving 600.
                retVal += (Volume.DataSize - Volume.FreeSize)

            Next

            Return retVal
        Catch ex As Exception
            Throw New System.ApplicationException(gLocalize.GetString("CanNotGetUsedSpace"), ex)
        Finally
            DI_CloseDiskImage()
        End Try

    End Function


#End Region

End Class
