Imports System.IO
Imports System.ComponentModel
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Security.AccessControl

Partial Class FormMain
    Inherits System.Windows.Forms.Form


#Region "Control appearence"
    ''' <summary> Enable of disable buttons on dmain window </summary>
    Private Sub EnableDisableControls(ByRef bEnable As Boolean)
        Try
            Dim tSelAction As eoiAction
            tSelAction = GetSelectedAction()

            ' -1 means no drive is selected, and the tabs stay disabled even when bEnable is True.
            If bEnable = True And Not GlobalSelectedDriveNumber = NO_DRIVE_SELECTED Then
                TabControl.Enabled = True
            Else
                TabControl.Enabled = False
            End If

            ToolStripButtonInstall.Enabled = bEnable
            ToolStripButtonRestoreImage.Enabled = bEnable
            ToolStripButtonGetImage.Enabled = bEnable
            ToolStripButtonExplorer.Enabled = bEnable
            'At this point detailed support for Advanced configuration
            ToolStripButtonAdvancedOSConfig.Enabled = bEnable
            'End support
            ToolStripButtonOpenDiskImage.Enabled = True

            PropertiesToolStripMenuItem.Enabled = bEnable

            If tSelAction.BIOSUpdateSupport And bEnable = True Then
                GroupBoxBIOSUpdate.Visible = True
            Else
                GroupBoxBIOSUpdate.Visible = False
            End If

            ' This group follows only the selected action, not bEnable.
            If tSelAction.InstallOS = True Then
                GroupBoxOperatingSystemFiles.Visible = True
            Else
                GroupBoxOperatingSystemFiles.Visible = False
            End If

            If bEnable = True Then
                GroupBoxCompression.Enabled = GetBinCompressSupport(tSelAction.OS)
            Else
                GroupBoxCompression.Enabled = False
            End If

            If bEnable = True Then
                If ToolStripButtonAdvancedOSConfig.Checked = True Then
                    If GetWindowsCEConfigTabSupport(tSelAction.OS) = True Then
                        ' Tab pages cannot be hidden, so they are added and removed. The Contains
                        ' checks prevent duplicates and removing an absent page. Add appends at
                        ' the end, so the page order follows the add order.
                        If TabControl.TabPages.Contains(TabPageWinCEConfiguration) = False Then
                            TabControl.TabPages.Add(TabPageWinCEConfiguration)
                        End If
                    Else
                        If TabControl.TabPages.Contains(TabPageWinCEConfiguration) = True Then
                            TabControl.TabPages.Remove(TabPageWinCEConfiguration)
                        End If
                    End If

                    If TabControl.TabPages.Contains(TabPagePartitionsAndData) = False Then
                        TabControl.TabPages.Add(TabPagePartitionsAndData)
                    End If
                Else
                    'Show only tabs with basic settings
                    If TabControl.TabPages.Contains(TabPageWinCEConfiguration) = True Then TabControl.TabPages.Remove(TabPageWinCEConfiguration)
                    If TabControl.TabPages.Contains(TabPagePartitionsAndData) = True Then TabControl.TabPages.Remove(TabPagePartitionsAndData)
                End If
            Else
                If TabControl.TabPages.Contains(TabPageWinCEConfiguration) = True Then TabControl.TabPages.Remove(TabPageWinCEConfiguration)
                If TabControl.TabPages.Contains(TabPagePartitionsAndData) = True Then TabControl.TabPages.Remove(TabPagePartitionsAndData)
            End If
        Catch ex As Exception
            ' Frame 0 is this method, so its name becomes the box title.
            MsgBox(ex.Message, MsgBoxStyle.Critical, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name)
        End Try
    End Sub
#End Region

#Region "Validate Settings"
    Private Function ValidateAndCollectSettings() As Boolean
        Dim tDevCnt As Short
        Dim tSelectedAction As eoiAction
        Dim tOperatingSystem As eoiOSConfig

        If ComboBoxActions.Text = "" Then Throw New ApplicationException(gLocalize.GetString("NoOSDefined"))

        tOperatingSystem = GetOperatingSystemDefinition(GetSelectedAction())

        tSelectedAction = GetSelectedAction()
        If tSelectedAction.BIOSUpdateSupport And (Not File.Exists(TextBoxBIOSFiles.Text)) Then
            Throw New ApplicationException(gLocalize.GetString("CanNotFindBIOSUpdate"))
        Else
            'If BIOS Exists and there is no user defined BIOS path basic image settings should be BIOS Path saved
            gUserDefinedOSConfig.BIOSUpdateFile = TextBoxBIOSFiles.Text
        End If

        If ToolStripButtonAdvancedOSConfig.Checked = True Then
            If RadioButtonUseAUserDefinedSTARTDAT.Checked = True Then
                ' An empty path passes here; only a non-empty path to a missing file is rejected.
                If TextBoxStartDatPath.Text <> "" And File.Exists(TextBoxStartDatPath.Text) = False Then Throw New FileNotFoundException(gLocalize.GetString("CanNotFindSTARTDAT"), TextBoxStartDatPath.Text)
                gUserDefinedOSConfig.WinCE.STARTDAT.Enabled = True
                gUserDefinedOSConfig.WinCE.STARTDAT.Automatic = False
                gUserDefinedOSConfig.WinCE.STARTDAT.UserDefined = True
                gUserDefinedOSConfig.WinCE.STARTDAT.FilePath = TextBoxStartDatPath.Text
            ElseIf RadioButtonCreateSTARTDATAutomatically.Checked = True Then
                gUserDefinedOSConfig.WinCE.STARTDAT.Enabled = True
                gUserDefinedOSConfig.WinCE.STARTDAT.Automatic = True
                gUserDefinedOSConfig.WinCE.STARTDAT.UserDefined = False
                gUserDefinedOSConfig.WinCE.STARTDAT.AutoStartApplication = My.Settings.DefaultApplicationPath
                gUserDefinedOSConfig.WinCE.STARTDAT.TOUCHCAL = My.Settings.TOUCHCAL
            Else
                gUserDefinedOSConfig.WinCE.STARTDAT.Enabled = False
            End If
        Else
            ' Basic mode ignores the stored settings and always autostarts Explorer with TOUCHCAL
            ' 1.
            gUserDefinedOSConfig.WinCE.STARTDAT.Enabled = True
            gUserDefinedOSConfig.WinCE.STARTDAT.Automatic = True
            gUserDefinedOSConfig.WinCE.STARTDAT.UserDefined = False
            gUserDefinedOSConfig.WinCE.STARTDAT.AutoStartApplication = "\Windows\Explorer"
            gUserDefinedOSConfig.WinCE.STARTDAT.TOUCHCAL = 1
        End If

        If ToolStripButtonAdvancedOSConfig.Checked = True Then
            If CheckBoxSETTINGSREG.Checked = True Then
                ' Unlike STARTDAT, an empty SETTINGS.REG path is rejected when the option is
                ' checked.
                If TextBoxSETTINGSREG.Text <> "" And File.Exists(TextBoxSETTINGSREG.Text) = True Then
                    gUserDefinedOSConfig.WinCE.SETTINGSREG.Enabled = True
                    gUserDefinedOSConfig.WinCE.SETTINGSREG.FilePath = TextBoxSETTINGSREG.Text
                Else
                    Throw New FileNotFoundException(gLocalize.GetString("CanNotFindSETTINGSREG"), TextBoxSETTINGSREG.Text)
                End If
            Else
                gUserDefinedOSConfig.WinCE.SETTINGSREG.Enabled = False
            End If
        Else
            gUserDefinedOSConfig.WinCE.SETTINGSREG.Enabled = False
        End If

        If ToolStripButtonAdvancedOSConfig.Checked = True Then
            gUserDefinedOSConfig.WinCE.Compress = CheckBoxCompressImage.Checked
        Else
            gUserDefinedOSConfig.WinCE.Compress = My.Settings.WinCeDefaultCompression
        End If

        If tSelectedAction.InstallOS = True Then
            If ComboBoxOperatingSystemFiles.Text <> "" Then
                ' A directory path gets a trailing "\" so AllOSFilesExist receives a folder
                ' prefix. A ZIP file path is left unchanged.
                If File.Exists(ComboBoxOperatingSystemFiles.Text) = False AndAlso Directory.Exists(ComboBoxOperatingSystemFiles.Text) = True AndAlso Not Strings.Right(ComboBoxOperatingSystemFiles.Text, 1) = "\" Then ComboBoxOperatingSystemFiles.Text += "\"
                If AllOSFilesExist(ComboBoxOperatingSystemFiles.Text, False) = False Then Throw New FileNotFoundException(gLocalize.GetString("MissingOSFiles"))
                gUserDefinedOSConfig.OSDirectoryOrZIP = ComboBoxOperatingSystemFiles.Text
            End If
        End If

        'Do I have correct empty partitions count which fits for given OS and used defined selections
        'I have to have minimum number of partitions  -> this minimum is from given OS definitions

        If gDriveInformationTable(GlobalSelectedDriveNumber).PartitionCnt < tOperatingSystem.MinPartitionCount Then
            Throw New ApplicationException(gLocalize.GetString("MinimumPartitionsCount") & tOperatingSystem.MinPartitionCount & gLocalize.GetString("MinimumPartitionsCount1"))
        End If

        For tDevCnt = 0 To gDriveInformationTable(GlobalSelectedDriveNumber).PartitionCnt - 1
            ' Volumes is indexed in parallel with Partitions. Only partitions marked for volume
            ' creation need a name.
            If gDriveInformationTable(GlobalSelectedDriveNumber).Partitions(tDevCnt).CreateVolume AndAlso gDriveInformationTable(GlobalSelectedDriveNumber).Volumes(tDevCnt).VolumeName = "" Then
                Throw New ApplicationException(gLocalize.GetString("NoNameForPartition"))
            Else
            End If
        Next

        If tSelectedAction.HidePartitionOne = eoiHidePartition.Yes AndAlso gDriveInformationTable(GlobalSelectedDriveNumber).Partitions(0).Hidden = False Then
            'Change on GUI not saved (failure in user interface or threath)
            Throw New ApplicationException(gLocalize.GetString("NeedHiddenPartition"))
        ElseIf tSelectedAction.HidePartitionOne = eoiHidePartition.No AndAlso gDriveInformationTable(GlobalSelectedDriveNumber).Partitions(0).Hidden = True Then
            ' Answering No cancels without an error. Yes continues with the hidden partition.
            If MsgBox(gLocalize.GetString("NoSupportForHiddenPartition"), MsgBoxStyle.Question Or MsgBoxStyle.YesNo, gLocalize.GetString("AppName")) = MsgBoxResult.No Then
                Return False
            Else
            End If
        End If


        ' A limit of 0 means no size limit.
        If tSelectedAction.MaxSizeOfDeviceMB <> 0 Then
            If CDbl(FileSizeBytes2FileSizeMBytes(gDriveInformationTable(GlobalSelectedDriveNumber).DiskSize)) > tSelectedAction.MaxSizeOfDeviceMB Then
                MsgBox(gLocalize.GetString("CFToBig"), MsgBoxStyle.Information, gLocalize.GetString("AppName"))
                Return False
            End If
        End If

        'Valid Volume Types are
        '   1-DOS file systems all but bigger then 32 MB FAT16
        '   32-DOS file systems up to 511 MB FAT16
        '   14-DOS file systems Win95/98/NT4 > 32MB
        '   4-DOS file systems Win95/98/NT4 < 32MB
        '   11-DOS file systems for Win98
        '   27-DOS file systems for Win98
        '   12-DOS file systems for Win95 OSR2
        '   28-DOS file systems for Win95 OSR2
        'Win98 version uses another number for volume ID in partition table
        '   14-DOS file systems
        '   6-DOS file systems ?
        '   5-extendet partition

        'FAT16 32 01
        'FAT16 14 (LBA)
        'FAT32 0B
        'FAT32 0B (LBA)

        '=7 => HPFS (Win2000) - but it's not really support
        '=131 => ??? - Linux system

        Dim VolumeType As Integer
        For tDevCnt = 0 To gDriveInformationTable(GlobalSelectedDriveNumber).PartitionCnt - 1
            VolumeType = gDriveInformationTable(GlobalSelectedDriveNumber).Partitions(tDevCnt).PartitionType
            ' Any partition whose type ID is outside this set stops validation, and the ID is
            ' shown in decimal.
            If VolumeType <> PARTITION_FAT_12 And VolumeType <> PARTITION_FAT_16 And VolumeType <> PARTITION_FAT_16_HIDDEN_SMALLER32 And VolumeType <> PARTITION_FAT_16_HIDDEN_BIGGER32 And VolumeType <> PARTITION_FAT32 And VolumeType <> PARTITION_FAT_32_HIDDEN And VolumeType <> PARTITION_FAT32_XINT13 And VolumeType <> PARTITION_FAT_32_XINT13_HIDDEN And VolumeType <> PARTITION_FAT16_WIN95_LBA And VolumeType <> 30 And VolumeType <> PARTITION_BR_ANYFAT And VolumeType <> PARTITION_FAT16_HUGE Then
                Throw New ApplicationException(gLocalize.GetString("UnknownVolume") & " (ID=" & VolumeType & ").")
            End If
        Next

        ' Collected only after all checks passed. An earlier throw or Return False leaves
        ' gUserDefinedOSConfig partly updated with the values assigned before it.
        gUserDefinedOSConfig.ImageIDEnabled = CheckBoxIdentificationFile.Checked
        gUserDefinedOSConfig.ImageIDText = TextBoxUserSpecificIDText.Text

        Return True
    End Function
#End Region

#Region "MainForm"
    Public Sub OpenOnlineHelp(ByRef lngID As Integer)
        Try
            Const tHTMLHelpFileName As String = "CalneBex.chm"
            Dim tAppPathAndHelpFileName As String
            ' The help file is expected next to the executable.
            tAppPathAndHelpFileName = My.Application.Info.DirectoryPath & "\" & tHTMLHelpFileName
            If System.IO.File.Exists(tAppPathAndHelpFileName) = True Then
                Help.ShowHelp(Me, tAppPathAndHelpFileName)
            Else
                MsgBox(gLocalize.GetString("MissingHelpFile") & tAppPathAndHelpFileName & gLocalize.GetString("MissingHelpFile1"), MsgBoxStyle.Information, gLocalize.GetString("AppName"))
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name)
        End Try
    End Sub
#End Region

#Region "Prepare OS image ZIP Compress, Patchs,..."
    Private Function CompressOSImage(ByVal osFolder As String, ByVal backupFolder As String, ByVal selectedAction As eoiAction) As String
        Dim nkBINFile As String
        Dim tNKBINFileTemp As String

        Try
            If Not osFolder.EndsWith("\") Then osFolder += "\"
            If Not backupFolder.EndsWith("\") Then backupFolder += "\"
            nkBINFile = osFolder & "NK.BIN"
            tNKBINFileTemp = IO.Path.GetTempPath & IO.Path.GetRandomFileName
            If NeedToCompress(selectedAction) = True Then
                'Backup original - and take care about attributes
                CreateBackup(nkBINFile, backupFolder)

                'Compress NK.BIN to tNKBINFileTemp
                CompressFile(nkBINFile, tNKBINFileTemp)
                If File.Exists(tNKBINFileTemp) = False Then Throw New ApplicationException(gLocalize.GetString("CanNotCompressNKBIN"))

                ' File.Delete throws on a read-only file, so attributes are reset first. The
                ' backup was already taken with the original attributes.
                File.SetAttributes(nkBINFile, IO.FileAttributes.Normal)
                File.Delete(nkBINFile)

                File.Move(tNKBINFileTemp, nkBINFile)
                ' After the move this temp path no longer exists. Only an empty versus non-empty
                ' result tells whether compression ran.
                Return tNKBINFileTemp
            Else
                Return ""
            End If
        Catch ex As Exception
            ' Any failure, including a backup that already exists, is reported with this one
            ' message and the inner exception is dropped.
            Throw New ApplicationException(gLocalize.GetString("CanNotCompressNKBIN"))
        End Try

    End Function

    Public Sub ExtractZIPFile(ByVal zipFileName As String, ByVal outputFolder As String, ByVal restoreAttributesOnExtract As Boolean)
        'Call this function with zipFileName = ComboBoxOperatingSystemFiles.Text  -> whitout any risk of destroying ZIP file - if enybody use this incorectly

        Try
            Dim tZip As FastZip
            tZip = New FastZip
            ' Empty folders in the archive are recreated, so the folder layout matches the
            ' archive.
            tZip.CreateEmptyDirectories = True
            tZip.RestoreAttributesOnExtract = restoreAttributesOnExtract
            tZip.RestoreDateTimeOnExtract = True
            'Existing file with same name will be ovewritten automaticaly!
            tZip.ExtractZip(zipFileName, outputFolder, "")
        Catch ex As Exception
            Throw New ApplicationException(gLocalize.GetString("CanNotExtractZIPArchive") & "Error:" & ex.Message)
        End Try
    End Sub

    Public Sub AddDirectorySecurity(ByVal FileName As String, ByVal Account As String, _
                                  ByVal Rights As FileSystemRights, ByVal ControlType As AccessControlType)
        ' Create a new DirectoryInfo object. 
        Dim dInfo As DirectoryInfo = New DirectoryInfo(FileName)

        ' Get a DirectorySecurity object that represents the  
        ' current security settings. 
        Dim dSecurity As DirectorySecurity = dInfo.GetAccessControl()

        ' Add the FileSystemAccessRule to the security settings. 
        dSecurity.AddAccessRule(New FileSystemAccessRule(Account, Rights, ControlType))

        ' Set the new access settings. 
        dInfo.SetAccessControl(dSecurity)
    End Sub
#End Region

#Region "Copy files to Device"
    ''' <summary>
    ''' Returns the OS folder with a trailing "\". tempFolderUsed is True when that folder is an
    ''' extracted copy that the caller must delete.
    ''' </summary>
    Private Function CopyOS2Image_PrepareOSFolder(ByVal WorkerThread As BackgroundWorker, ByVal baseProgress As Integer, ByVal backupFolder As String, ByRef tempFolderUsed As Boolean, ByVal selectedAction As eoiAction) As String
        Dim osFolder As String

        WorkerThread.ReportProgress(baseProgress, "ExtractOS")

        osFolder = gUserDefinedOSConfig.OSDirectoryOrZIP

        'User can use ZIP file or directoy with OS files on HD/FD/...
        If osFolder.EndsWith("\") Then osFolder = osFolder.Remove(osFolder.Length - 1, 1)
        If File.Exists(osFolder) Then 'Prepare path for reference
            Dim tempFolder As String

            ' Extraction goes to a new random folder, so existing temp content is not overwritten.
            tempFolder = System.IO.Path.GetTempPath() & System.IO.Path.GetRandomFileName
            ExtractZIPFile(osFolder, tempFolder, True)
            'Prepare the correct tempFolder and use this for OS installation
            If mRelPathOSFiles <> Nothing Then
                Dim target As String
                Dim fafh As FileAndFolderHelper

                'mRelPathOSFiles -> containce relative path to OS files (only 1 folderlevel from root of ZIP archive
                ' If can occour if ZIP contain OS files in sub-folder not in ZIP root folder
                target = System.IO.Path.GetTempPath() & System.IO.Path.GetRandomFileName()

                If System.IO.Directory.Exists(target) = False Then System.IO.Directory.CreateDirectory(target)

                fafh = New FileAndFolderHelper
                ' mRelPathOSFiles ends with a separator, which Mid drops. For example, "OS\"
                ' becomes tempFolder & "\OS\".
                Dim source As String = tempFolder & "\" & Mid(mRelPathOSFiles, 1, Len(mRelPathOSFiles) - 1) & "\"
                target += "\"
                fafh.MoveFolder(source, target)
                ' Only the OS subfolder was moved out, so the rest of the extraction is discarded.
                fafh.KillFolder(tempFolder, True)
                osFolder = target
            Else
                osFolder = tempFolder
            End If
            tempFolderUsed = True
        ElseIf Directory.Exists(osFolder) = False Then
            Throw New ApplicationException(gLocalize.GetString("MissingOSFiles"))
        Else 'Do nothing! Not an PATH with files or ZIP archive file. 
            tempFolderUsed = False
        End If

        'Compress the OS image
        CompressOSImage(osFolder, backupFolder, selectedAction)

        'MS-DOS specific file patching
        If selectedAction.OS = "MS-DOS" Then
            'If for IO.SYS is MSDOS version lower then 5 then do not patch else...
            PatchMSDOSFiles(osFolder, backupFolder)
        End If

        If Not osFolder.EndsWith("\") Then osFolder += "\"
        Return osFolder
    End Function

    Private Sub CreateBackup(ByVal sourceFile As String, ByVal backupFolder As String)
        Dim tFileAttributes As FileAttributes

        If Not backupFolder.EndsWith("\") Then backupFolder += "\"

        tFileAttributes = File.GetAttributes(sourceFile)
        ' The source is left with Normal attributes so it can be patched or replaced afterwards.
        ' Only the backup gets the original attributes back.
        File.SetAttributes(sourceFile, IO.FileAttributes.Normal)
        File.Copy(sourceFile, backupFolder & Path.GetFileName(sourceFile))
        'Restore original attributes
        File.SetAttributes(backupFolder & Path.GetFileName(sourceFile), tFileAttributes)
    End Sub

    Private Sub PatchMSDOSFiles(ByVal osFolder As String, ByVal backupFolder As String)
        Dim myPatcher As MSDOSPatcher
        Dim fileName As String

        'Use general setting "Patch MS-DOS"
        If My.Settings.PatchMSDOS = False Then Exit Sub

        myPatcher = New MSDOSPatcher

        If Not osFolder.EndsWith("\") Then osFolder += "\"
        Try
            'For patching IO.SYS and COMMAND.COM I need to know the OS version and write access to for this 2 files!
            'On some virtual device are these files still ReadOnly, system and hidden -> ReadOnly no problem but Hidden and System atributes together with ReadOnly have to be cleared to write access.
            'We have for this reason clear attributes form this files only if we know the concrete OS source folder.
            fileName = osFolder & "IO.SYS"
            ' A missing IO.SYS or Command.com is skipped without an error.
            If File.Exists(fileName) Then
                'Backup original - and take care about ATTRIBUTES
                CreateBackup(fileName, backupFolder)
                'Patch Dos SYS file
                myPatcher.PatchIOSys(fileName)
            End If

            fileName = osFolder & "Command.com"
            If File.Exists(fileName) Then
                'Backup original - and take care about ATTRIBUTES
                CreateBackup(fileName, backupFolder)
                myPatcher.PatchIOCommandCom(fileName)
            End If
        Catch ex As System.IO.IOException
            Throw New System.IO.IOException(gLocalize.GetString("CanNotWriteToOSFolderAndPatchTheMSDOSFiles1") & " " & osFolder & " " & gLocalize.GetString("CanNotWriteToOSFolderAndPatchTheMSDOSFiles2"))
        Catch ex As Exception
            Throw New ApplicationException(gLocalize.GetString("CanNotPathMSDOSFiles"))
        End Try
    End Sub


    Private Function CopyOS2Image_CopyOSFileToDiskImage(ByVal osFilename As String, ByVal osFileNameAndPath As String, ByVal hidden As Boolean) As Boolean
        Dim tempFolder As String = ""
        Try
            'Win xp and Win 7 can not copy file directly ro Disk Image!
            tempFolder = IO.Path.GetTempPath() & System.IO.Path.GetRandomFileName() & "\"
            If IO.Directory.Exists(tempFolder) = False Then Directory.CreateDirectory(tempFolder)
            Dim tempFileName As String
            tempFileName = tempFolder & osFilename
            File.Copy(osFileNameAndPath, tempFileName)
            Dim tFileAttributes As FileAttributes
            ' These are distinct flag bits, so adding them equals Or. ReadOnly 1 + System 4 +
            ' Hidden 2 gives 7.
            tFileAttributes = FileAttributes.ReadOnly + FileAttributes.System
            If hidden = True Then tFileAttributes += FileAttributes.Hidden
            ' The attributes are set on the temp copy only; the file in the OS folder keeps its
            ' own.
            File.SetAttributes(tempFileName, tFileAttributes)
            If DI_CopyFileToVolume(0, tempFileName, osFilename, True) <> 0 Then Throw New ApplicationException(gLocalize.GetString("CanNotCopyFilesToDiskImage"))
            Return True

        Catch ex As Exception
            ' Every failure, including a non-zero DI_CopyFileToVolume result, is reported as
            ' False. The caller maps that to CanNotWriteToDiskImage.
            Return False
        Finally
            ' The temp folder is removed whether the copy succeeded or not.
            If Directory.Exists(tempFolder) Then
                Dim tFAFH As New FileAndFolderHelper
                Call tFAFH.EmptyFolder(tempFolder)
                Call tFAFH.KillFolder(tempFolder, False)
            End If
        End Try
    End Function

    Private Function CopyOS2Image_IsOSFile(ByVal fileName As String, ByVal operatingSystem As eoiOSConfig) As Boolean
        Dim tCnt As Integer
        Try
            ' The upper bound nOSFiles is inclusive. The first Nothing entry is taken as the end
            ' of the list.
            For tCnt = LBound(operatingSystem.OSFiles) To operatingSystem.nOSFiles
                If Not IsNothing(operatingSystem.OSFiles(tCnt)) Then
                    If Not operatingSystem.OSFiles(tCnt).ToUpper = fileName.ToUpper Then
                        'NO it not start OS File
                    Else
                        ' The comparison ignores case. A name not found, or an exception, leaves
                        ' the function at its default False.
                        Return True
                    End If
                Else
                    Return False
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name)
        End Try
    End Function

    Private Sub CopyOS2Image_CreateFileListExtendedOSCopy(ByRef fileList As String, ByVal folder As String, ByVal operatingSystem As eoiOSConfig)
        Dim directories() As IO.DirectoryInfo = Nothing
        Dim file As FileInfo
        Dim files() As IO.FileInfo
        Dim tCurrentDirectory, tSubdirectory As DirectoryInfo

        Try
            If IO.Directory.Exists(folder) = False Then Throw New DirectoryNotFoundException

            ' fileList is cleared only after the folder check. Errors are shown in a message box
            ' and passed on, so the caller does not copy an empty or partial list.
            fileList = ""
            tCurrentDirectory = New DirectoryInfo(folder)

            files = tCurrentDirectory.GetFiles()
            For Each file In files
                If CopyOS2Image_IsOSFile(file.Name, operatingSystem) = False Then
                    If fileList <> "" Then fileList += "|"
                    ' Entries are joined by "|", each as "target/source". For example, A.TXT in
                    ' C:\T gives "0:\A.TXT/C:\T\A.TXT". OS files are left out because they were
                    ' already copied one by one.
                    fileList += "0:\" & file.Name & "/" & file.DirectoryName & "\" & file.Name
                End If
            Next

            directories = tCurrentDirectory.GetDirectories()
            For Each tSubdirectory In directories
                'Do file system copy with subfolders (\*) not only the file in folder (\*.*)
                'Create First subfolder
                If fileList <> "" Then fileList += "|"

                ' The "\*" suffix on both sides copies the subfolder recursively.
                fileList += "0:\" & tSubdirectory.Name & "\*/" & tSubdirectory.FullName & "\*"
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name)
            Throw
        End Try
    End Sub

    Private Function CopyOS2Image(ByVal WorkerThread As BackgroundWorker, ByRef BaseProgressValue As Integer, ByVal selectedAction As eoiAction) As Integer
        Dim tOSPath As String = ""
        Dim tFilesForCopy As String = ""
        Dim tResult As Integer = 0
        Dim tempFolder As String
        Dim tempFolderUsed As Boolean
        Dim tOperatingSystem As eoiOSConfig
        Dim devCnt As Short = 0
        Dim cnt As Short = 0
        Dim tOSFileName As String = ""
        Dim tOSFileNameAndPath As String = ""
        Dim tFsSystemCopy As Boolean = False

        tOperatingSystem = GetOperatingSystemDefinition(selectedAction)
        ' This fresh random folder is passed to PrepareOSFolder as the backup folder. It must be
        ' empty, because CreateBackup uses File.Copy without overwrite and throws if a backup of
        ' the same name already exists.
        tempFolder = System.IO.Path.GetTempPath & System.IO.Path.GetRandomFileName & "\"

        Try
            If Not IO.Directory.Exists(tempFolder) Then IO.Directory.CreateDirectory(tempFolder)

            tOSPath = CopyOS2Image_PrepareOSFolder(WorkerThread, BaseProgressValue, tempFolder, tempFolderUsed, selectedAction)
            ' Each phase advances progress by 100. The value is ByRef, so the caller continues
            ' from the advanced value.
            BaseProgressValue += 100

            'Copy all files to Virtual Device
            'At first copy OS files
            WorkerThread.ReportProgress(BaseProgressValue, "CopyOperatingSystem")

            FormProgressDeviceAccess.SingleProgressWatchStart()
            DI_ProgressFuncReset()
            For cnt = LBound(tOperatingSystem.OSFiles) To tOperatingSystem.nOSFiles
                ' Nothing entries are skipped here and the loop continues, while IsOSFile stops at
                ' the first one.
                If Not IsNothing(tOperatingSystem.OSFiles(cnt)) Then
                    tOSFileName = tOperatingSystem.OSFiles(cnt)
                    tOSFileNameAndPath = tOSPath + tOSFileName
                    'I do not know, why I copy first 2 DOS files one by one other together, description said copy is need to be done whitout reordering
                    If CopyOS2Image_CopyOSFileToDiskImage(tOSFileName, tOSFileNameAndPath, tOperatingSystem.HideSystemFiles) = False Then 'Do not patch directly file form ROM Disk image with can be Read Olnly. Do other wise.
                        Return eoiReturnCode.CanNotWriteToDiskImage
                    End If
                End If
            Next

            FormProgressDeviceAccess.SingleProgressWatchStop()

            If selectedAction.ExtendedOSCopy = True Then
                CopyOS2Image_CreateFileListExtendedOSCopy(tFilesForCopy, tOSPath, tOperatingSystem)

                BaseProgressValue += 100
                WorkerThread.ReportProgress(BaseProgressValue, "CopyOperatingSystem")

                FormProgressDeviceAccess.SingleProgressWatchStart()
                DI_ProgressFuncReset()
                tResult = DI_CopyFilesToDiskImage(tFilesForCopy, tFsSystemCopy, False)
                FormProgressDeviceAccess.SingleProgressWatchStop()

                If tResult <> 0 Then
                    Select Case tResult
                        ' Only this result code from DI_CopyFilesToDiskImage is reported as lack
                        ' of space. Every other non-zero code counts as a write failure.
                        Case -2146959248
                            Return eoiReturnCode.NotEnoughSpaceOnDiskImage
                        Case Else
                            'Some error - return code
                            Return eoiReturnCode.CanNotWriteToDiskImage
                    End Select
                Else
                    'OK
                    Return tResult
                End If
            Else
                Return 0
            End If
        Catch ex As IO.IOException
            Return eoiReturnCode.CanNotWriteToOSFolderOnLocalDevice
        Catch ex As Exception
            Return eoiReturnCode.CanNotWriteToDiskImage
        Finally
            ' Runs on every exit, including the early returns. The backup folder holds the
            ' untouched NK.BIN, IO.SYS and Command.com saved before compression or patching.
            ' Moving it back into the OS folder restores the originals there, so a directory the
            ' user picked does not stay modified.
            Dim fh As New FileAndFolderHelper
            'Move files back in orgignal OS file folder
            fh.MoveFolder(tempFolder, tOSPath)

            ' Only an extracted ZIP copy is deleted, and only after the backups were moved into
            ' it. A user-supplied OS directory is never removed here.
            If tempFolderUsed = True Then
                If Directory.Exists(tOSPath) Then
                    fh.KillFolder(tOSPath, True)
                End If
            End If
        End Try
    End Function
#End Region

#Region "BIOS immage file"
    Private Function IsBIOSUpdateAvailable(ByVal selectedAction As eoiAction) As Boolean
        Try
            If selectedAction.BIOSUpdateSupport = True And File.Exists(gUserDefinedOSConfig.BIOSUpdateFile) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

End Class
