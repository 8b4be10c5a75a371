' Handles disk-image work for the main form. It opens an image file and extracts it on a
' background worker behind a modal progress dialog, checks whether a drive or image file holds
' only supported partitions with readable volumes, creates an image of the selected drive, writes
' a text report about that drive, and keeps the tree selection and partition list in step.
' GlobalSelectedDriveNumber is shared state: tree clicks set it, and image creation, the report
' and the partition list read it. The DI_ calls work on one open disk image, so each check closes
' any open image first and closes it again in Finally.
Option Strict Off
Option Explicit On

Imports System.IO
Imports Microsoft.WindowsAPICodePack.Dialogs
Imports System.ServiceProcess
Imports System.Text
Imports BrVersionPacking
Imports System.ComponentModel


Partial Friend Class FormMain
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' An empty fileName shows an open dialog, while a given name must exist.
    ''' BackgroundWorkerExtractDiskImage does the extraction and receives the path through
    ''' ThreadArgument. Every failure ends in a critical message box rather than reaching the
    ''' caller.
    ''' </summary>
    Private Sub EOI_OpenDiskImage(ByVal fileName As String)

        Try
            If fileName = "" Then
                With CommonDialogOpen
                    .RestoreDirectory = True
                    .AutoUpgradeEnabled = True
                    .CheckFileExists = True
                    .CheckPathExists = True
                    .DefaultExt = "eo2"
                    ' Offers two groups of files, eo2/eoi image files and zp/zp2 transfer images;
                    ' eo2 is the default extension.
                    .Filter = gLocalize.GetString("ImageFileType") & " (*.eo2;*.eoi)|*.eo2;*.eoi|" & gLocalize.GetString("PVITransferImageType") & " (*.zp2;*.zp) |*.zp;*.zp2"
                    .Title = gLocalize.GetString("SelectImageFile")
                    ' Cancelling the dialog leaves without touching the extraction flag or showing
                    ' any progress.
                    If .ShowDialog(Me) <> DialogResult.OK Then
                        Exit Sub
                    End If
                    fileName = .FileName
                End With
            ElseIf Not File.Exists(fileName) Then
                ' This throw lands in the Catch below, so a missing file ends as a message box
                ' that names the path.
                Throw New FileNotFoundException(gLocalize.GetString("DiskImageNotFound1") & " " & fileName & " " & gLocalize.GetString("DiskImageNotFound2"), fileName)
            End If
            ' Cancel closes the progress dialog before the worker ends: no result of an earlier
            ' extraction may count for this one.
            FormDeviceExplorer.IsExtractedFileValid = False
            ' ShowDialog is modal and returns only when the progress dialog closes, so the flag
            ' check that follows sees the worker's final result.
            With FormProgressDeviceAccess
                .Caption = gLocalize.GetString("ExtractImageFileCaption")
                .BackgroundWorker = Me.BackgroundWorkerExtractDiskImage
                .Titel = gLocalize.GetString("ExtractImageTitle")
                .DialogType = FormProgressDeviceAccess.ProgressDialogType.Extract
                .ThreadArgument = fileName
                .ProgressBarCompleteProgress.Maximum = 100
                .ShowDialog(Me)
            End With
            ' The device explorer opens only if the extraction set the flag; cancel or failure
            ' leaves it False from the reset above.
            If FormDeviceExplorer.IsExtractedFileValid Then
                FormDeviceExplorer.ShowDialog(Me)
            End If
        Catch te As Exception
            MsgBox(te.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try
    End Sub


    ''' <summary>
    ''' Checks a physical disk by number. It opens the disk, reads its partition count, and requires
    ''' every partition to have a supported type and readable volume info. The first partition that
    ''' fails makes it return False. Any exception is rethrown with the CanNotGetDiskSize message
    ''' and the original as inner exception.
    ''' </summary>
    Private Function EOI_IsDeviceOrDiskImageSupported(ByVal diskNum As Long) As Boolean
        Dim retValue As Integer
        Dim partitionIndex As Integer
        Dim diskinfo As DriveInformation = New DriveInformation
        Dim PartInfo As PartitionInformation = New PartitionInformation
        Dim VolInfo As VolumeInformation = New VolumeInformation
		
        Try
            ' Closes any image left open by an earlier call so the open below starts fresh.
            DI_CloseDiskImage()
            DI_ProgressFuncReset()
            retValue = DI_OpenDiskImage(CInt(diskNum), True, True)
            ' The integer result is used as a Boolean, so any nonzero code counts as failure.
            If retValue Then Throw New ApplicationException(gLocalize.GetString("CanNotOpenDiskImage"))

            ' The loop below takes its bound from diskinfo.PartitionCnt as passed in this call.
            retValue = DI_GetDiskInfo(diskNum, diskinfo.MediaType, diskinfo.LogicalDrives, diskinfo.DiskSize, diskinfo.DiskGeometry.ReportedByWindows.TracksPerCylinder, diskinfo.DiskGeometry.ReportedByWindows.SectorsPerTracks, diskinfo.DiskGeometry.ReportedByWindows.BytesPerSector, diskinfo.PartitionCnt)
            If retValue Then Throw New ApplicationException("CanNotGetDiskInfo")

            ' Check that all partitions inside the image or device are supported.
            For partitionIndex = 0 To diskinfo.PartitionCnt - 1
                ' With a PartitionCnt of 0 the loop runs no times and the function returns True.
                retValue = DI_GetPartitionInfo(partitionIndex, PartInfo.PartitionType, PartInfo.PartitionSize, PartInfo.VolumeSize)
                If retValue Then Throw New ApplicationException(gLocalize.GetString("CanNotGetPartitionInfo"))

                ' Check that the partition type is supported and that we find a format on this partition. If we load an
                ' EO1 or EO2 file we can not be sure that the file contains a compatible format, so detect it here.
                If Not EOI_IsPartitionTypeSupported(PartInfo.PartitionType) Then Return False
                retValue = DI_GetVolumeInfo(partitionIndex, VolInfo.Format, VolInfo.VolumeName, VolInfo.DataSize, VolInfo.FreeSize)
                ' A failed volume-info call is not an error here: the partition has no format that
                ' can be read, so the disk counts as unsupported.
                If retValue Then Return False
            Next

            Return True
        Catch et As Exception
            ' Every failure inside Try, including the open and partition errors thrown above,
            ' reaches the caller with this one message.
            Throw New ApplicationException(gLocalize.GetString("CanNotGetDiskSize"), et)
        Finally
            ' Finally also runs on the Return True and Return False paths, so the image is always
            ' closed after the check.
            DI_CloseDiskImage()
        End Try
    End Function
	
    ''' <summary>
    ''' Same check for an image file, selected by DI_SetImageFilename together with disk number -1.
    ''' Unlike the drive overload, it keeps the open and partition-info failures apart through
    ''' exception filters. It treats media without partitions as supported.
    ''' </summary>
    Private Function EOI_IsDeviceOrDiskImageSupported(ByVal diskImageFileName As String) As Boolean
        Dim retValue As Integer
        Dim partitionIndex As Integer
        Dim diskinfo As DriveInformation = New DriveInformation
        Dim PartInfo As PartitionInformation = New PartitionInformation
        Dim VolInfo As VolumeInformation = New VolumeInformation
		
        Try
            DI_CloseDiskImage()
            DI_ProgressFuncReset()
            ' Set the file before OpenDiskImage is called.
            DI_SetImageFilename(diskImageFileName)
            ' -1 is passed here and to DI_GetDiskInfo in place of a drive number.
            retValue = DI_OpenDiskImage(-1, True, True)
            If retValue Then Throw New ApplicationException(gLocalize.GetString("CanNotOpenDiskImage"))

            retValue = DI_GetDiskInfo(-1, diskinfo.MediaType, diskinfo.LogicalDrives, diskinfo.DiskSize, diskinfo.DiskGeometry.ReportedByWindows.TracksPerCylinder, diskinfo.DiskGeometry.ReportedByWindows.SectorsPerTracks, diskinfo.DiskGeometry.ReportedByWindows.BytesPerSector, diskinfo.PartitionCnt)
            If retValue Then Throw New ApplicationException("CanNotGetDiskInfo")

            ' Check that all partitions inside the image or device are supported.
            If diskinfo.PartitionCnt > 0 Then
                ' partitionIndex runs from 0 to PartitionCnt - 1, so there is one partition-info call
                ' and one volume-info call per partition.
                For partitionIndex = 0 To diskinfo.PartitionCnt - 1
                    ' The first partition whose info cannot be read aborts the whole check with an
                    ' exception, not with False.
                    retValue = DI_GetPartitionInfo(partitionIndex, PartInfo.PartitionType, PartInfo.PartitionSize, PartInfo.VolumeSize)
                    If retValue Then Throw New ApplicationException(gLocalize.GetString("CanNotGetPartitionInfo"))

                    ' Check that the partition type is supported and that we find a format on this partition. If we load an
                    ' EO1 or EO2 file we can not be sure that the file contains a compatible format, so detect it here.
                    If Not EOI_IsPartitionTypeSupported(PartInfo.PartitionType) Then Return False
                    retValue = DI_GetVolumeInfo(partitionIndex, VolInfo.Format, VolInfo.VolumeName, VolInfo.DataSize, VolInfo.FreeSize)
                    If retValue Then Return False
                Next

                Return True
            Else
                ' Unformatted media!
                Return True
            End If
        Catch et As Exception When String.Compare(et.Message, gLocalize.GetString("CanNotOpenDiskImage")) = 0
            ' The filter compares the caught message with the localized text, so only the
            ' exception thrown above for a failed open matches. A failed DI_GetDiskInfo throws the
            ' plain text "CanNotGetDiskInfo", which matches neither filter and reaches the last
            ' Catch.
            Throw New ApplicationException(gLocalize.GetString("CanNotOpenDiskImage"), et)
        Catch et As Exception When String.Compare(et.Message, gLocalize.GetString("CanNotGetPartitionInfo")) = 0
            Throw New ApplicationException(gLocalize.GetString("CanNotGetPartitionInfo"), et)
        Catch et As Exception
            ' Any other failure is reported with the CanNotGetDiskSize message and the original as
            ' inner exception.
            Throw New ApplicationException(gLocalize.GetString("CanNotGetDiskSize"), et)
        Finally
            DI_CloseDiskImage()
        End Try
    End Function

    ''' <summary>
    ''' Checks the selected drive and, if it is not supported, lets the user decide whether to go on
    ''' anyway. It then asks for a target eo2 file and runs BackgroundWorkerCreateImage with that
    ''' path behind the modal progress dialog.
    ''' </summary>
    Private Sub EOI_CreateImage()
        Dim fileName As String = ""

        Try
            ' Under Option Strict Off the selected drive number converts implicitly and picks the
            ' Long overload. An exception from the check goes to the Catch below, so no image is
            ' made.
            If Not EOI_IsDeviceOrDiskImageSupported(GlobalSelectedDriveNumber) Then
                ' DefaultButton2 makes No the default answer, so pressing Enter cancels image
                ' creation.
                If MsgBox(gLocalize.GetString("DeviceNotSupported") & ControlChars.CrLf & ControlChars.CrLf & gLocalize.GetString("ImageWarning"), MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, gLocalize.GetString("AppName")) = MsgBoxResult.No Then Exit Sub
            End If

            With CommonDialogSave
                .DefaultExt = "eo2"
                .Title = gLocalize.GetString("NameOfImageFile")
                ' OverwritePrompt asks before an existing file is replaced.
                .OverwritePrompt = True
                .Filter = gLocalize.GetString("ImageFileType") & " (*.eo2)|*.eo2"
                If .ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                fileName = .FileName
            End With

            With FormProgressDeviceAccess
                .Caption = gLocalize.GetString("CreateImageCaption")
                .BackgroundWorker = Me.BackgroundWorkerCreateImage
                .Titel = gLocalize.GetString("CreateImageTitle")
                ' Read marks this as a read from the device, unlike the Extract type used when
                ' opening an image.
                .DialogType = FormProgressDeviceAccess.ProgressDialogType.Read
                .ProgressBarCompleteProgress.Maximum = 100
                .ThreadArgument = fileName
                .ShowDialog(Me)
            End With
        Catch te As Exception
            MsgBox(te.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try
    End Sub

    ''' <summary>
    ''' Writes a plain-text report to the given name with ".TXT" appended. It holds a header, the
    ''' drive's identity, its geometry settings, its detected geometry and one block per partition,
    ''' all taken from gDriveInformationTable at GlobalSelectedDriveNumber. It returns 0 on success,
    ''' since the result is never set on that path, and 1 on any error.
    ''' </summary>
    Private Function CreateImageInfo(ByVal strFileName As String) As Integer

        ' Any error jumps to the handler, which closes the file, clears the error and returns 1.
        On Error GoTo CreateImageInfo_Error

        Dim iFileNumber As Integer
        Dim iCount As Integer

        'open the information file 
        strFileName = strFileName & ".TXT"
        ' FreeFile supplies a file number not in use, and this number ties FileOpen, every
        ' PrintLine and FileClose together.
        iFileNumber = FreeFile()
        ' Output mode creates the file or replaces its contents, so an earlier report of the same
        ' name is lost.
        FileOpen(iFileNumber, strFileName, OpenMode.Output)

        '----------------------------------------------------------------------- 

        PrintLine(iFileNumber, gLocalize.GetString("AppName") & " V" & CStr(My.Application.Info.Version.Major) & "." & Format(My.Application.Info.Version.Minor, "00"))
        PrintLine(iFileNumber, "Copyright (c) 2006 Example Controls")
        PrintLine(iFileNumber, "http://www.examplecontrols.example")
        ' CStr(Today) uses the current culture's date format, so this line differs by locale.
        PrintLine(iFileNumber, "Date of creation: " & CStr(Today))
        PrintLine(iFileNumber, "")

        '----------------------------------------------------------------------- 
        PrintLine(iFileNumber, "Compact flash type")
        PrintLine(iFileNumber, "---------------------------------------------------------------------")
        PrintLine(iFileNumber, "Description:                       " & gDriveInformationTable(GlobalSelectedDriveNumber).strDescription)
        PrintLine(iFileNumber, "Product ID:                        " & gDriveInformationTable(GlobalSelectedDriveNumber).strProductID)
        PrintLine(iFileNumber, "Product revision:                  " & gDriveInformationTable(GlobalSelectedDriveNumber).strProductRev)
        PrintLine(iFileNumber, "Serial number:                     " & gDriveInformationTable(GlobalSelectedDriveNumber).strSerialNumber)
        PrintLine(iFileNumber, "Vendor ID:                         " & gDriveInformationTable(GlobalSelectedDriveNumber).strVendorID)
        PrintLine(iFileNumber, "Size:                              " & CStr(gDriveInformationTable(GlobalSelectedDriveNumber).DiskSize) & " bytes")
        PrintLine(iFileNumber, "Bus type:                          " & gDriveInformationTable(GlobalSelectedDriveNumber).strBusType)
        '----------------------------------------------------------------------- 
        PrintLine(iFileNumber, "")
        PrintLine(iFileNumber, "User defined settings")
        PrintLine(iFileNumber, "---------------------------------------------------------------------")
        PrintLine(iFileNumber, "AutoDetectGeometryMethod:          " & CStr(gDriveInformationTable(GlobalSelectedDriveNumber).AutoDetectGeometryMethod))
        PrintLine(iFileNumber, "ManualGeometry:                    " & CStr(gDriveInformationTable(GlobalSelectedDriveNumber).DiskGeometry.bManualGeometrie))

        '----------------------------------------------------------------------- 
        PrintLine(iFileNumber, "")
        PrintLine(iFileNumber, "Compact flash geometrie")
        PrintLine(iFileNumber, "---------------------------------------------------------------------")
        ' The geometry section prints the DetectedByEOI values, not the ReportedByWindows values
        ' that the support check fills.
        PrintLine(iFileNumber, "Bytes per sector:                  " & CStr(gDriveInformationTable(GlobalSelectedDriveNumber).DiskGeometry.DetectedByEOI.BytesPerSector))
        PrintLine(iFileNumber, "Sectors per track:                 " & CStr(gDriveInformationTable(GlobalSelectedDriveNumber).DiskGeometry.DetectedByEOI.SectorsPerTracks))
        PrintLine(iFileNumber, "Tracks per cylinder:               " & CStr(gDriveInformationTable(GlobalSelectedDriveNumber).DiskGeometry.DetectedByEOI.TracksPerCylinder))

        '----------------------------------------------------------------------- 
        PrintLine(iFileNumber, "")
        ' One block per partition, numbered from 1. Partitions and Volumes share the index iCount,
        ' so both need PartitionCnt entries; a missing one raises an error that jumps to the
        ' handler.
        For iCount = 0 To gDriveInformationTable(GlobalSelectedDriveNumber).PartitionCnt - 1

            PrintLine(iFileNumber, "Partition:                         " & CStr(iCount + 1))
            PrintLine(iFileNumber, "---------------------------------------------------------------------")
            ' The "Partition size" line prints the partition's VolumeSize field, while the
            ' partition list below shows PartitionSize.
            PrintLine(iFileNumber, "Partition size:                    " & CStr(gDriveInformationTable(GlobalSelectedDriveNumber).Partitions(iCount).VolumeSize) & " bytes")
            PrintLine(iFileNumber, "Volume name:                       " & gDriveInformationTable(GlobalSelectedDriveNumber).Volumes(iCount).VolumeName)
            PrintLine(iFileNumber, "Volume size:                       " & CStr(gDriveInformationTable(GlobalSelectedDriveNumber).Volumes(iCount).DataSize) & " bytes")
            PrintLine(iFileNumber, "Free volume space:                 " & CStr(gDriveInformationTable(GlobalSelectedDriveNumber).Volumes(iCount).FreeSize) & " bytes")
            PrintLine(iFileNumber, "Volume format:                     " & CStr(gDriveInformationTable(GlobalSelectedDriveNumber).Volumes(iCount).Format))
            PrintLine(iFileNumber, "")
        Next iCount

        FileClose(iFileNumber)

        ' Leaves before the handler, so the result stays at its default of 0.
        Exit Function

CreateImageInfo_Error:

        ' The error path closes the file number too, so it is released and the next FreeFile can
        ' reuse it.
        FileClose(iFileNumber)
        Err.Clear()
        ' A result of 1 tells the caller that the report was not written completely.
        CreateImageInfo = 1


    End Function

    Private Sub TreeView_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeView.MouseDown
        ' Only the right button changes the selection here; left clicks are left to the TreeView
        ' itself.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' Select the nearest node to the mouse click.
            ' GetNodeAt returns Nothing over empty space, which clears the selection. This keeps
            ' right-click actions from acting on an earlier node.
            TreeView.SelectedNode = TreeView.GetNodeAt(e.X, e.Y)
        End If
    End Sub

    '--------------------------------------------------------------------------------------
    '   TreeView_NodeClick
    '
    '   description: Sub is called when the user clicks on the treeviw.
    '--------------------------------------------------------------------------------------
    Private Sub TreeView_NodeClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TreeView.NodeMouseClick
        ' Nodes named "DRIVE:<n>" select a drive. For example, "DRIVE:3" gives Mid from position
        ' 7, which is "3", and after Trim this converts implicitly to the drive number. Any other
        ' node disables the controls and sets NO_DRIVE_SELECTED.
        Dim tempTreeNode As TreeNode = eventArgs.Node
        ' Any error, such as a suffix that is not a number or a number outside the table, jumps to
        ' EventExitSub and is swallowed. Whatever was set before the error stays set.
        On Error GoTo EventExitSub

        If (Mid(tempTreeNode.Name, 1, Len("DRIVE:")) = "DRIVE:") Then
            GlobalSelectedDriveNumber = Trim(Mid(tempTreeNode.Name, Len("DRIVE:") + 1, Len(tempTreeNode.Name) - Len("DRIVE:")))
            ' bVolumeAccess decides whether the drive can be worked on. Only then are the controls
            ' enabled and the partition list rebuilt; otherwise the user is told the device is
            ' locked.
            If gDriveInformationTable(GlobalSelectedDriveNumber).bVolumeAccess Then
                EnableDisableControls(True)
                RefreshConfiguredPartitionList()
            Else
                EnableDisableControls(False)
                MsgBox(gLocalize.GetString("DeviceLocked"), MsgBoxStyle.Information, gLocalize.GetString("AppName"))
            End If
        Else
            ' Non-drive nodes, such as the image node, leave no drive selected, so
            ' RefreshConfiguredPartitionList will show an empty list.
            EnableDisableControls(False)
            GlobalSelectedDriveNumber = NO_DRIVE_SELECTED
        End If

        Exit Sub

EventExitSub:
        Err.Clear() 'Handle the error

    End Sub


    ''' <summary>
    ''' Rebuilds ListViewPartitions from the selected drive's table entry, one row per partition. It
    ''' clears the list first, so no drive selected means an empty list. Partitions whose
    ''' CreateVolume is False are drawn in red.
    ''' </summary>
    Public Sub RefreshConfiguredPartitionList()
        Dim iCount As Short
        Dim LocItem As ListViewItem

        ' Clear the partition list.
        ListViewPartitions.Items.Clear()

        ' If the user selected the image node, GlobalSelectedDriveNumber = NO_DRIVE_SELECTED.
        If GlobalSelectedDriveNumber = NO_DRIVE_SELECTED Then Exit Sub
        Try
            For iCount = 0 To gDriveInformationTable(GlobalSelectedDriveNumber).PartitionCnt - 1
                ' The visible number starts at 1 ("1.", "2.", ...), while the item Name starts at
                ' 0 ("PART0", "PART1"), so a name's index is the row number minus 1.
                LocItem = New ListViewItem((iCount + 1).ToString & ".")
                LocItem.Name = "PART" & CStr(iCount)
                ListViewPartitions.Items.Add(LocItem)
                ' Subitems go in at fixed positions 1 to 6 in column order, with position 0 being
                ' the item's own text; the order must match the list's columns.
                LocItem.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, gDriveInformationTable(GlobalSelectedDriveNumber).Volumes(iCount).VolumeName))
                ' The size column uses PartitionSize converted by FileSizeBytes2FileSizeMBytes,
                ' with " MB" appended.
                LocItem.SubItems.Insert(2, New ListViewItem.ListViewSubItem(Nothing, FileSizeBytes2FileSizeMBytes(gDriveInformationTable(GlobalSelectedDriveNumber).Partitions(iCount).PartitionSize) & " MB"))
                LocItem.SubItems.Insert(3, New ListViewItem.ListViewSubItem(Nothing, gDriveInformationTable(GlobalSelectedDriveNumber).Partitions(iCount).ApplicationDataSourceFolder))
                LocItem.SubItems.Insert(4, New ListViewItem.ListViewSubItem(Nothing, gDriveInformationTable(GlobalSelectedDriveNumber).Partitions(iCount).ApplicationDataTargetFolder))
                If gDriveInformationTable(GlobalSelectedDriveNumber).Partitions(iCount).Hidden Then
                    LocItem.SubItems.Insert(5, New ListViewItem.ListViewSubItem(Nothing, gLocalize.GetString("Yes")))
                Else
                    LocItem.SubItems.Insert(5, New ListViewItem.ListViewSubItem(Nothing, gLocalize.GetString("No")))
                End If
                LocItem.SubItems.Insert(6, New ListViewItem.ListViewSubItem(Nothing, ConvertParitionIDToString(gDriveInformationTable(GlobalSelectedDriveNumber).Partitions(iCount).PartitionType)))
                If gDriveInformationTable(GlobalSelectedDriveNumber).Partitions(iCount).CreateVolume = False Then LocItem.ForeColor = Color.Red

            Next iCount

        Catch ex As Exception

            ' The message box caption is the current method's name taken from the stack. Rows
            ' added before the failure stay in the list.
            MsgBox(ex.Message, MsgBoxStyle.Critical, New StackTrace().GetFrame(0).GetMethod.Name)

        End Try

    End Sub

    ''' <summary>
    ''' Maps a partition type id to a localized file-system name. Several ids share one text: four
    ''' FAT32 variants, two FAT12 ids and four FAT16 ids in two cases. Any id not listed gets the
    ''' UnnkownFilesystem text.
    ''' </summary>
    Public Function ConvertParitionIDToString(ByVal partID As Integer) As String
        Select Case partID
            Case PARTITION_FAT32, PARTITION_FAT_32_HIDDEN, PARTITION_FAT32_XINT13, PARTITION_FAT_32_XINT13_HIDDEN
                Return gLocalize.GetString("FAT32")
            Case PARTITION_FAT_12, PARTITION_FAT_12_HIDDEN
                Return gLocalize.GetString("FAT12")
            Case PARTITION_FAT_16, PARTITION_FAT_16_HIDDEN_BIGGER32, PARTITION_FAT_16_HIDDEN_SMALLER32
                Return gLocalize.GetString("FAT16")
            Case PARTITION_NTFS
                Return gLocalize.GetString("NTFS")
            Case PARTITION_BR_ANYFAT
                Return gLocalize.GetString("AnyFAT")
            ' This id gets the same FAT16 text as the FAT16 case above, but as a case of its own.
            Case PARTITION_FAT16_HUGE
                Return gLocalize.GetString("FAT16")
            Case PARTITION_FAT16_WIN95_LBA
                Return gLocalize.GetString("FAT16Win95LBA")
            Case PARTITION_XPE_EWF
                Return gLocalize.GetString("XPEEWFPartitionType")
            Case PARTITION_EXT2
                Return gLocalize.GetString("LinuxExt2")
            Case PARTITION_LINUX_SWAP
                Return gLocalize.GetString("LinuxSwap")
            Case Else
                Return gLocalize.GetString("UnnkownFilesystem")
        End Select

    End Function

End Class
