' Provides a browser and editor for a disk image or a physical device, reached only through the
' DI_ functions: a tree of device, volumes and folders, plus a list of the entries in the selected
' folder. ActivateTreeViewNode records the current volume, directory and node in shared fields,
' and every action (delete, new folder, copy out, copy in, open) builds its volume paths from
' them. Each operation opens the image and closes it again when it is done; there is no handle
' kept between calls. Long copies and the save run on BackgroundWorkers shown through
' FormProgressDeviceAccess: a ThreadArgs structure carries the inputs in, and the completion
' handlers report back through ProgressError. The image properties must be set before Load,
' because Load reads the view-only state they decide; Shown then builds the tree.
Imports System.IO
Imports System.ComponentModel
Imports Microsoft.WindowsAPICodePack.Dialogs


Public Class FormDeviceExplorer

#Region " Private Properties "

    ''' <summary>
    ''' Input for the folder-copy worker, filled by CopyFoldersToHardDiskEx and read back in DoWork
    ''' from e.Argument. Folders lists volume paths in the order they are copied. A non-empty
    ''' VolumeName adds a subfolder of that name under DestinationFolder. BaseFolder and
    ''' extractFullPath decide how each volume path maps to a destination path.
    ''' </summary>
    Private Structure ThreadArgsCopyFiles
        Public DiskNum As Integer
        Public ImageFileName As String
        Public VolumeName As String
        Public VolumeNum As Integer
        Public DestinationFolder As String
        Public BaseFolder As String
        Public extractFullPath As Boolean
        Public Folders As Collection
    End Structure

    ''' <summary>
    ''' Save worker input: inputFile is the extracted working image and outputFile is the path the
    ''' user picked in SaveDiskImageAs.
    ''' </summary>
    Private Structure ThreadArgsSaveDiskImage
        Public inputFile As String
        Public outputFile As String
    End Structure

    ''' <summary>
    ''' The selection is taken into this structure when the copy starts, so the worker reads only
    ''' these values and never the form fields.
    ''' </summary>
    Private Structure ThreadArgsCopyFileToVolume
        Public DiskNum As Integer
        Public SelectedVolumeNumber As Integer
        Public SelectedDirectory As String
        Public FileName As String
    End Structure

    ''' <summary>
    ''' NodeGetDirectory returns this marker for the root node; it is not a volume path, and the
    ''' refresh methods exit on the root's tag before they would use it.
    ''' </summary>
    Private Const DEVICE_ROOT_NODE As String = "DEVICE_ROOT_NODE"
    ''' <summary>
    ''' Node tags: volume and folder nodes carry their partition number (0 or more), the root
    ''' carries -1 and unusable volumes carry -2. Every Tag test in this form relies on these two
    ''' negative values never matching a partition number.
    ''' </summary>
    Private Const DEVICE_ROOT_TAG As Integer = -1
    Private Const PARTITION_TYPE_NOT_SUPPORTED As Integer = -2
    ''' <summary>
    ''' A random temporary folder created in Load, always ending in a separator. RefreshFiles
    ''' creates icon probe files in it and FormStartFile receives it; FormClosing deletes it with
    ''' its contents.
    ''' </summary>
    Private mWorkingFolder As String = ""
    Private mExtractedDiskImageFileName As String = ""
    Private mOriginalDiskImageFileName As String = ""
    Private mVirtualFileName As String = ""
    ''' <summary>
    ''' Taken when the form is constructed. The ExtractedDiskImageFileName setter changes it to -1
    ''' when an image file is used instead of the selected drive.
    ''' </summary>
    Private mDiskNum As Integer = GlobalSelectedDriveNumber
    ''' <summary>
    ''' Set from the activated node's Tag, so it is -1 while the device root is active.
    ''' </summary>
    Private mSelectedVolumeNumber As Integer = -1
    ''' <summary>
    ''' After ActivateTreeViewNode this always ends with "\", so item names are appended directly,
    ''' e.g. "\Docs\" &amp; "a.txt" gives "\Docs\a.txt".
    ''' </summary>
    Private mSelectedDirectory As String = ""
    ''' <summary>
    ''' The node whose folder is shown in the list. ActivateListViewItem can move it onto the child
    ''' that matches a clicked folder item; ActivateListViewItem, DeleteFileOrFolder and the copy-in
    ''' completion move it back to the parent when its path no longer matches mSelectedDirectory.
    ''' </summary>
    Private mSelectedDirectoryNode As TreeNode
    Private lvwColumnSorter As ListViewColumnSorter
    Private mExtractedFileValid As Boolean
    ''' <summary>
    ''' True when no extracted image file exists, so the device itself is browsed;
    ''' GUISetInitialState and GUIConfigureContextMenu then turn off the writing actions.
    ''' </summary>
    Private mViewOnly As Boolean
    ''' <summary>
    ''' Shared folder list. Each copy method clears it and seeds it with its base folder,
    ''' CollectAllFoldersFromVolumeEx appends to it, and it is then handed to the copy worker as
    ''' Folders.
    ''' </summary>
    Dim FoldersInVolume As New Collection
    ''' <summary>
    ''' Set by SetModifiedFlag and cleared in Load and after a successful save; while it is set,
    ''' FormClosing offers to save.
    ''' </summary>
    Private mModified As Boolean
    ''' <summary>
    ''' Pairs a partition number with the folder name used for it, gathered in the first pass of
    ''' CopyDeviceOrDiskImageToHardDisk.
    ''' </summary>
    Private Structure VolumeID
        Public VolumeName As String
        Public VolumeNum As Integer
    End Structure

#End Region
#Region " Public Properties "
    Public Property IsExtractedFileValid() As Boolean
        Get
            Return mExtractedFileValid
        End Get
        Set(ByVal value As Boolean)
            mExtractedFileValid = value
        End Set
    End Property

    ''' <summary>
    ''' Only the file name part is kept, e.g. "C:\Images\disk.eo2" is stored as "disk.eo2";
    ''' GUISetInitialState puts it in the window title.
    ''' </summary>
    Public Property OriginalDiskImageFileName() As String
        Get
            Return mOriginalDiskImageFileName
        End Get
        Set(ByVal value As String)
            mOriginalDiskImageFileName = Path.GetFileName(value)
        End Set
    End Property

    ''' <summary>
    ''' The setter chooses the mode. An existing file means editing that image by file name (disk
    ''' number -1, not view-only). A missing or empty name clears the field and falls back to the
    ''' selected drive in view-only mode.
    ''' </summary>
    Public Property ExtractedDiskImageFileName() As String
        Get
            Return mExtractedDiskImageFileName
        End Get
        Set(ByVal value As String)
            If FileIO.FileSystem.FileExists(value) Then
                mExtractedDiskImageFileName = value
                mDiskNum = -1
                mViewOnly = False
            Else
                mExtractedDiskImageFileName = ""
                mDiskNum = GlobalSelectedDriveNumber
                mViewOnly = True
            End If
        End Set
    End Property

#End Region

#Region " Private Methods "

    ''' <summary>
    ''' Turns a tree node into a volume path by dropping the root text and the volume name from
    ''' FullPath. With "Device\Vol\A\B" the first backslash is at 7 and the second at 11, and
    ''' Remove(0, 10) leaves "\A\B". A volume node gives "\" and the root gives DEVICE_ROOT_NODE.
    ''' </summary>
    Public Function NodeGetDirectory(ByVal node As TreeNode) As String
        Dim fullPath As String
        Dim firstBackslash As Integer
        Dim secondBackslash As Integer
        fullPath = node.FullPath
        ' InStr is 1-based and returns 0 when nothing is found, which is why 0 marks the root,
        ' whose path has no separator.
        firstBackslash = InStr(fullPath, "\", CompareMethod.Text)
        If firstBackslash = 0 Then
            'We have the Root Node
            Return DEVICE_ROOT_NODE
        End If
        secondBackslash = InStr((firstBackslash + 1), fullPath, "\", CompareMethod.Text)
        If secondBackslash = 0 Then
            'We have the Volume Node
            Return "\"
        Else
            ' Removing secondBackslash - 1 characters keeps the second backslash, so the result
            ' starts with "\" as the volume calls expect.
            Return fullPath.Remove(0, secondBackslash - 1)
        End If
    End Function

    ''' <summary>
    ''' Fills the list with the folders and files of the node's directory. For each file it derives
    ''' an icon from an empty probe file in the working folder. The image is opened here and always
    ''' closed in Finally, including on the early exits.
    ''' </summary>
    Public Sub RefreshFiles(ByVal node As TreeNode)
        Dim fullPath As String
        Dim column1 As ColumnHeader
        Dim column2 As ColumnHeader
        Dim column3 As ColumnHeader
        Dim column4 As ColumnHeader
        Dim imageCounter As Integer
        Try
            imageCounter = 1
            ' Index 0 of the icon list is the folder icon, and files get 1, 2, ... in listing
            ' order; imageCounter keeps item image indexes in step with the icons added.
            ImageListFileIcons.Images.Clear()
            ImageListFileIcons.Images.Add(ImageListTreeView.Images.Item("Folder"))
            ' Clear also removes the column headers, which is why the four columns are added again
            ' after the items are filled.
            ListView.Clear()
            ' The root and unusable volumes leave the list empty.
            If node.Tag = PARTITION_TYPE_NOT_SUPPORTED Then Exit Sub
            If node.Tag = DEVICE_ROOT_TAG Then Exit Sub
            fullPath = NodeGetDirectory(node)
            'We have a selected file. Need to extract it temporarily and show the file icon
            If DI_OpenDiskImage(mDiskNum, True, True) = 0 Then
                Dim folderItem As String
                Dim fileSize As Long
                Dim volnum As Integer
                Dim rc As Integer
                Dim attributes As Integer
                Dim creationTime As Long
                Dim accessTime As Long
                Dim writeTime As Long
                ' Volume and folder nodes carry the partition number as Tag, so the node itself
                ' selects the volume.
                volnum = node.Tag
                folderItem = "" : rc = 0 : fileSize = 0 : creationTime = 0 : accessTime = 0 : writeTime = 0
                If DI_SetCurrentVolumeDir(volnum, fullPath) <> 0 Then
                    Throw New ApplicationException("Can not set current volume directory")
                End If
                ' The filter FILE_ATTRIBUTE_NORMAL is the same value stored later as a file item's
                ' Tag and tested in ActivateListViewItem. The loop handles folders as well, which it
                ' tells apart through FILE_ATTRIBUTE_DIRECTORY in attributes.
                rc = DI_FindNextVolumeDirEntry(volnum, True, FILE_ATTRIBUTE_NORMAL, folderItem, attributes)
                Do Until rc <> 0
                    DI_GetVolumeDirEntryInfo(volnum, folderItem, attributes, fileSize, creationTime, accessTime, writeTime)
                    Dim attributesString As String
                    attributesString = ""
                    If (attributes And FILE_ATTRIBUTE_READONLY) = FILE_ATTRIBUTE_READONLY Then attributesString += "R"
                    If (attributes And FILE_ATTRIBUTE_HIDDEN) = FILE_ATTRIBUTE_HIDDEN Then attributesString += "H"
                    If (attributes And FILE_ATTRIBUTE_SYSTEM) = FILE_ATTRIBUTE_SYSTEM Then attributesString += "S"
                    If (attributes And FILE_ATTRIBUTE_ARCHIVE) = FILE_ATTRIBUTE_ARCHIVE Then attributesString += "A"
                    Dim fileTimeString As String
                    ' writeTime is read as a UTC Windows file time. FromFileTimeUtc throws on a
                    ' negative value, which ends the whole listing through the Catch.
                    fileTimeString = DateTime.FromFileTimeUtc(writeTime)

                    If (attributes And FILE_ATTRIBUTE_DIRECTORY) = FILE_ATTRIBUTE_DIRECTORY Then
                        AddNewFileListNode(folderItem, FILE_ATTRIBUTE_DIRECTORY, 0, "", 0, fileTimeString, writeTime, attributesString, attributesString)
                    Else
                        Dim filePath As String
                        Dim fs As FileStream
                        ' The probe file has the entry's name so that the shell returns the icon
                        ' associated with its extension. The inside check rejects names that would
                        ' land outside the working folder, such as "..\x".
                        filePath = mWorkingFolder & folderItem
                        If Not IsPathInsideFolder(mWorkingFolder, filePath) Then
                            Throw New ApplicationException("Invalid file name: " & folderItem)
                        End If
                        'create an empty file just to query the icon
                        fs = File.Create(filePath)
                        fs.Close()
                        'Get the icon of the file type from the tempfile
                        Dim myIcon As System.Drawing.Icon
                        myIcon = System.Drawing.Icon.ExtractAssociatedIcon(filePath)
                        'Add the file icon to the list of pictures, which keeps its own copy
                        ImageListFileIcons.Images.Add(myIcon)
                        myIcon.Dispose()
                        'Add the file entry together with the information
                        AddNewFileListNode(folderItem, FILE_ATTRIBUTE_NORMAL, imageCounter, Math.Round(fileSize / 1024, 2) & " " & "KB", fileSize, fileTimeString, writeTime, attributesString, attributesString)
                        imageCounter = imageCounter + 1
                        ' The probe file is removed right after its icon has been taken, so the
                        ' working folder does not fill up with empty files.
                        If File.Exists(filePath) Then
                            File.Delete(filePath)
                        End If
                    End If
                    ' A nonzero return from the find call ends the loop, whether the listing is
                    ' finished or failed.
                    rc = DI_FindNextVolumeDirEntry(volnum, False, FILE_ATTRIBUTE_NORMAL, folderItem, attributes)
                Loop
            Else
                Throw New ApplicationException(gLocalize.GetString("CanNotOpenDiskImage"))
            End If
            ' Widths are a quarter, a quarter, an eighth and a quarter of the list width, in the
            ' order name, size, file time, attributes, matching the subitem order from
            ' AddNewFileListNode.
            column1 = New ColumnHeader
            column1.Text = gLocalize.GetString("ColumnName")
            column1.Width = ListView.Width / 4
            ListView.Columns.Add(column1)
            column2 = New ColumnHeader
            column2.Text = gLocalize.GetString("ColumnSize")
            column2.Width = ListView.Width / 4
            ListView.Columns.Add(column2)
            column3 = New ColumnHeader
            column3.Text = gLocalize.GetString("ColumnFileTime")
            column3.Width = ListView.Width / 8
            ListView.Columns.Add(column3)
            column4 = New ColumnHeader
            column4.Text = gLocalize.GetString("ColumnAttributes")
            column4.Width = ListView.Width / 4
            ListView.Columns.Add(column4)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, New StackTrace().GetFrame(0).GetMethod.Name)
        Finally
            DI_CloseDiskImage()
        End Try
    End Sub

    ''' <summary>
    ''' Builds one list row. The three subitems become SubItems 1 to 3 (index 0 is the item text),
    ''' so size is 1, time is 2 and attributes is 3, as ActivateListViewItem reads them. Each
    ''' subitem keeps a raw value in Tag beside its display text.
    ''' </summary>
    Private Sub AddNewFileListNode(ByVal text As String, _
                                   ByVal tag As Object, _
                                   ByVal imageIndex As Integer, _
                                   ByVal subItemText As String, _
                                   ByVal subItemTag As Long, _
                                   ByVal subItem1Text As String, _
                                   ByVal subItem1Tag As String, _
                                   ByVal subItem2Text As String, _
                                   ByVal subItem2Tag As String)
        Dim newItem As ListViewItem
        Dim subItem As ListViewItem.ListViewSubItem
        Dim subItem1 As ListViewItem.ListViewSubItem
        Dim subItem2 As ListViewItem.ListViewSubItem
        newItem = New ListViewItem
        newItem.Text = text
        newItem.Tag = tag
        newItem.ImageIndex = imageIndex
        subItem = New ListViewItem.ListViewSubItem
        subItem.Text = subItemText
        subItem.Tag = subItemTag
        newItem.SubItems.Add(subItem)
        subItem1 = New ListViewItem.ListViewSubItem
        subItem1.Text = subItem1Text
        subItem1.Tag = subItem1Tag
        newItem.SubItems.Add(subItem1)
        subItem2 = New ListViewItem.ListViewSubItem
        subItem2.Text = subItem2Text
        subItem2.Tag = subItem2Tag
        newItem.SubItems.Add(subItem2)
        ListView.Items.Add(newItem)
    End Sub

    ''' <summary>
    ''' Both paths go through GetFullPath first, so ".." segments are resolved before they are
    ''' compared. For example, base "C:\Out" with candidate "C:\Out\..\Other\f" becomes
    ''' "C:\Other\f", which is outside. Trailing separators are trimmed, so "C:\Out\" equals
    ''' "C:\Out". The appended separator in StartsWith stops "C:\Outer" from matching "C:\Out". A
    ''' path equal to the base counts as inside, and case is ignored.
    ''' </summary>
    Private Shared Function IsPathInsideFolder(ByVal baseFolder As String, ByVal candidatePath As String) As Boolean
        Dim fullBase As String = Path.GetFullPath(baseFolder).TrimEnd("\"c, Path.DirectorySeparatorChar)
        Dim fullCandidate As String = Path.GetFullPath(candidatePath).TrimEnd("\"c, Path.DirectorySeparatorChar)
        Return fullCandidate.Equals(fullBase, StringComparison.OrdinalIgnoreCase) OrElse _
            fullCandidate.StartsWith(fullBase & Path.DirectorySeparatorChar, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Replaces the node's children with one level of subfolders only; deeper levels are filled
    ''' when a child is activated or picked through the list. Every child gets the same volume
    ''' number tag as its parent.
    ''' </summary>
    Public Sub RefreshDirectories(ByVal node As TreeNode)
        Dim fullPath As String
        Dim nodeVolNum As Integer
        Dim rc As Integer
        Dim attributes As Integer
        Try
            ' These exits come before the image is opened, so nothing needs closing.
            If node.Tag = PARTITION_TYPE_NOT_SUPPORTED Then Exit Sub
            If node.Tag = DEVICE_ROOT_TAG Then Exit Sub
            ' Old children are dropped first, so a refresh after a delete or a new folder shows
            ' the current state.
            node.Nodes.Clear()
            nodeVolNum = node.Tag
            fullPath = NodeGetDirectory(node)
            If DI_OpenDiskImage(mDiskNum, True, True) = 0 Then
                Dim folderItem As String
                folderItem = "" : rc = 0
                If DI_SetCurrentVolumeDir(nodeVolNum, fullPath) <> 0 Then
                    Throw New ApplicationException("Can not set current volume directory")
                End If
                rc = DI_FindNextVolumeDirEntry(nodeVolNum, True, FILE_ATTRIBUTE_DIRECTORY, folderItem, attributes)
                Do Until rc <> 0
                    Dim newnode As TreeNode
                    newnode = New TreeNode(folderItem)
                    newnode.Text = folderItem
                    newnode.Tag = nodeVolNum
                    newnode.ImageKey = "Folder"
                    newnode.SelectedImageKey = "FolderOpen"
                    node.Nodes.Add(newnode)
                    rc = DI_FindNextVolumeDirEntry(nodeVolNum, False, FILE_ATTRIBUTE_DIRECTORY, folderItem, attributes)
                Loop
                ' Closed here on success and in the Catch on failure.
                DI_CloseDiskImage()
            Else
                Throw New ApplicationException(gLocalize.GetString("CanNotOpenDiskImage"))
            End If
        Catch ex As Exception
            DI_CloseDiskImage()
            MsgBox(ex.Message, MsgBoxStyle.Critical, New StackTrace().GetFrame(0).GetMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the whole tree as a root node with one child per partition. Readable volumes get
    ''' their name, unreadable or unsupported ones a tagged placeholder. Any failure is shown in a
    ''' message box and the image is closed in Finally.
    ''' </summary>
    Public Sub RefreshVolumes()
        Dim rc As Integer
        Dim dataSize As Long
        Dim freeSize As Long
        Try
            Dim mediaType As Integer
            Dim logicalDrives As Integer
            Dim diskSize As Long
            Dim partitions As Integer
            Dim heads As Integer
            Dim sectorsPerTrack As Integer
            Dim bytesPerSector As Integer
            Dim PartNum As Integer
            Dim partitionSize As Long
            Dim volumeSize As Long
            Dim partID As Integer
            Dim volName As String
            Dim volumeFormat As Integer
            mediaType = 0 : logicalDrives = 0 : diskSize = 0 : heads = 0 : sectorsPerTrack = 0 : bytesPerSector = 0 : partitions = 0 :  _
                volumeFormat = 0 : volName = "" : PartNum = 0 : rc = 0
            TreeView.Nodes.Clear()
            Dim deviceNode As New TreeNode
            deviceNode.Text = gLocalize.GetString("Device")
            deviceNode.SelectedImageKey = "Drive"
            deviceNode.ImageKey = "Drive"
            deviceNode.Tag = DEVICE_ROOT_TAG
            TreeView.Nodes.Add(deviceNode)
            ' If DI_GetDiskInfo fails no error is raised, and the tree keeps only the root node.
            If DI_OpenDiskImage(mDiskNum, True, True) = 0 Then
                If DI_GetDiskInfo(mDiskNum, mediaType, logicalDrives, diskSize, heads, sectorsPerTrack, bytesPerSector, partitions) = 0 Then
                    ' Every branch below adds exactly one child, so a child's index equals its
                    ' partition number; ActivateTreeViewNode relies on this when it reads
                    ' Nodes(mSelectedVolumeNumber).Text.
                    For PartNum = 0 To partitions - 1
                        partID = 0 : partitionSize = 0 : volumeSize = 0
                        ' A failure ends the listing. The Catch below shows it, and the tree
                        ' keeps only the volumes added so far.
                        rc = DI_GetPartitionInfo(PartNum, partID, partitionSize, volumeSize)
                        If rc <> 0 Then
                            Throw New ApplicationException(gLocalize.GetString("CanNotGetPartitionInfo") & "Error:" & rc)
                        End If
                        If FormMain.EOI_IsPartitionTypeSupported(partID) = True Then
                            Dim TreeNodeIconKey As String
                            TreeNodeIconKey = ""
                            ' Hidden partition types only get another icon; they are handled like
                            ' any other supported volume.
                            If partID = PARTITION_FAT_16_HIDDEN_BIGGER32 Or partID = PARTITION_FAT_16_HIDDEN_SMALLER32 Or partID = PARTITION_FAT_32_XINT13_HIDDEN Or partID = PARTITION_FAT_12_HIDDEN Or partID = &H1E Or partID = PARTITION_FAT_32_HIDDEN Then
                                TreeNodeIconKey = "VolumeHidden"
                            Else
                                TreeNodeIconKey = "Volume"
                            End If
                            'Test if the volume has computer access
                            rc = DI_GetVolumeInfo(PartNum, volumeFormat, volName, dataSize, freeSize)
                            If volName = "" Then
                                volName = gLocalize.GetString("NoName")
                            End If
                            If rc = 0 Then
                                Dim newnode As TreeNode
                                newnode = New TreeNode(volName)
                                newnode.Text = volName
                                newnode.Tag = PartNum
                                newnode.ImageKey = TreeNodeIconKey
                                newnode.SelectedImageKey = TreeNodeIconKey
                                deviceNode.Nodes.Add(newnode)
                            Else
                                Dim newnode As TreeNode
                                newnode = New TreeNode(volName)
                                newnode.Text = gLocalize.GetString("VolumeNotActivated")
                                newnode.Tag = PARTITION_TYPE_NOT_SUPPORTED
                                newnode.ImageKey = "VolumeNotAccessible"
                                newnode.SelectedImageKey = "VolumeNotAccessible"
                                deviceNode.Nodes.Add(newnode)
                            End If
                        Else
                            ' Unsupported partition types name their type in the node text through
                            ' ConvertParitionIDToString, and are tagged unusable like the
                            ' unreadable ones.
                            Dim newnode As TreeNode
                            newnode = New TreeNode(volName)
                            newnode.Text = gLocalize.GetString("UnsuportedFileSystem") & " """ & FormMain.ConvertParitionIDToString(partID) & """ " & gLocalize.GetString("UnsuportedFileSystem1")
                            newnode.Tag = PARTITION_TYPE_NOT_SUPPORTED
                            newnode.ImageKey = "VolumeNotAccessible"
                            newnode.SelectedImageKey = "VolumeNotAccessible"
                            deviceNode.Nodes.Add(newnode)
                        End If

                    Next
                End If

            Else
                Throw New ApplicationException(gLocalize.GetString("CanNotOpenDiskImage"))
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, New StackTrace().GetFrame(0).GetMethod.Name)
        Finally
            DI_CloseDiskImage()
        End Try
    End Sub

    ''' <summary>
    ''' Offers to save pending changes, then removes the temporary working folder and the extracted
    ''' image file. Any exception cancels the close, so the user can close open files and try again.
    ''' </summary>
    Private Sub FormDeviceExplorer_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If mModified = True Then
                If MsgBox(gLocalize.GetString("DiskImageNotSaved"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, gLocalize.GetString("AppName")) = MsgBoxResult.Yes Then
                    SaveDiskImageAs()
                End If
            End If
            ' Deleting the working folder removes every probe or extracted file left in it as
            ' well.
            If Directory.Exists(mWorkingFolder) Then
                Directory.Delete(mWorkingFolder, True)
            End If
            If File.Exists(mExtractedDiskImageFileName) Then
                File.Delete(mExtractedDiskImageFileName)
            End If
        Catch ex As Exception
            MsgBox(gLocalize.GetString("FileStillOpen"), MsgBoxStyle.Information, gLocalize.GetString("AppName"))
            e.Cancel = True
        End Try
    End Sub

    ''' <summary>
    ''' Builds the tree once the form is on screen and then activates the device root.
    ''' </summary>
    Private Sub FormDeviceExplorer_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim mainNode As TreeNode
        ' DoEvents lets the form finish painting before the volume scan, which can be slow.
        My.Application.DoEvents()
        RefreshVolumes()
        ' RefreshVolumes adds the root first, so this loop stops at the first node.
        For Each mainNode In TreeView.Nodes
            If mainNode.Tag = DEVICE_ROOT_TAG Then
                ActivateTreeViewNode(mainNode)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Works in one of two modes. With a tree node selected, it deletes the folder of
    ''' mSelectedDirectoryNode. With no tree node selected, it deletes the selected list items.
    ''' ActivateListViewItem clears the tree selection, so a click in the list picks the second
    ''' mode. Errors are thrown to the callers, which show them.
    ''' </summary>
    Private Sub DeleteFileOrFolder()
        Dim ResultRc As Integer
        Dim directory As String
        Try
            ' Any handle left open is closed first, so the delete starts on a fresh open of the
            ' image.
            DI_CloseDiskImage()
            DI_ProgressFuncReset()
            If DI_OpenDiskImage(mDiskNum, True, True) <> 0 Then
                Throw New ApplicationException(gLocalize.GetString("CanNotOpenDiskImage"))
            End If
            If Not IsNothing(TreeView.SelectedNode) Then
                'Delete a directory
                If MsgBox(gLocalize.GetString("DeleteFolder1") & " " & mSelectedDirectoryNode.Text & gLocalize.GetString("DeleteFolder2"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, gLocalize.GetString("AppName")) <> MsgBoxResult.Yes Then
                    Exit Sub
                End If
                ' The trailing separator is stripped for the delete call, e.g. "\Docs\Old\"
                ' becomes "\Docs\Old".
                directory = mSelectedDirectory
                If directory.EndsWith("\") Then
                    directory = directory.Remove(directory.Length - 1, 1)
                End If
                ResultRc = DI_DeleteVolumeDir(mSelectedVolumeNumber, directory)
                If ResultRc <> 0 Then
                    Throw New ApplicationException(gLocalize.GetString("CanNotDeleteFolder"))
                End If
                ' Selecting the parent activates it (AfterSelect) before its refresh removes the
                ' deleted node, which would otherwise make the tree select and activate another one.
                TreeView.SelectedNode = mSelectedDirectoryNode.Parent
                SetModifiedFlag()
            Else
                If ListView.SelectedItems.Count > 0 Then
                    Dim msgResult As MsgBoxResult
                    If ListView.SelectedItems.Count = 1 Then
                        msgResult = MsgBox(gLocalize.GetString("DeleteFile_1") & " " & ListView.SelectedItems.Item(0).Text & gLocalize.GetString("DeleteFile_2"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, gLocalize.GetString("AppName"))
                    Else
                        msgResult = MsgBox(gLocalize.GetString("DeleteFiles"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, gLocalize.GetString("AppName"))
                    End If
                    If msgResult = MsgBoxResult.Yes Then
                        Dim i As Integer
                        ' Items are deleted in selection order; the first failure stops the loop,
                        ' and items already deleted stay deleted.
                        For i = 0 To ListView.SelectedItems.Count - 1
                            If ListView.SelectedItems.Item(i).Tag = FILE_ATTRIBUTE_DIRECTORY Then
                                'Delete a folder
                                directory = mSelectedDirectory & ListView.SelectedItems.Item(i).Text
                                ResultRc = DI_DeleteVolumeDir(mSelectedVolumeNumber, directory)
                                If ResultRc <> 0 Then
                                    Throw New ApplicationException(gLocalize.GetString("CanNotDeleteFolder"))
                                Else
                                    ' ActivateListViewItem may have moved mSelectedDirectoryNode
                                    ' onto the folder being deleted. In that case it goes back to
                                    ' its parent, which the refresh after the loop shows.
                                    If NodeGetDirectory(mSelectedDirectoryNode) = directory Then
                                        mSelectedDirectoryNode = mSelectedDirectoryNode.Parent
                                    End If
                                End If
                            Else
                                'Delete a file
                                ResultRc = DI_DeleteVolumeFile(mSelectedVolumeNumber, mSelectedDirectory & ListView.SelectedItems.Item(i).Text)
                                If ResultRc <> 0 Then
                                    Throw New ApplicationException(gLocalize.GetString("CanNotDeleteFile") & ListView.SelectedItems.Item(i).Text)
                                End If
                            End If
                        Next
                        ' Activating the shown folder again reloads both its subfolder nodes and
                        ' the list, so the deleted items disappear.
                        ActivateTreeViewNode(mSelectedDirectoryNode)
                        SetModifiedFlag()
                    End If
                Else
                    Throw New ApplicationException(gLocalize.GetString("NothingSelected"))
                End If
            End If
        Finally
            DI_CloseDiskImage()
        End Try
    End Sub

    ''' <summary>
    ''' Sets which menu and toolbar actions are available. In editable mode each flag drives its
    ''' items directly, and the two toolbar copy buttons are shown or hidden. In view-only mode new
    ''' folder, delete and edit are always off, and the copy-out button is enabled or disabled
    ''' rather than hidden.
    ''' </summary>
    Private Sub GUIConfigureContextMenu(ByVal showNewFolder As Boolean, _
                                        ByVal showDelete As Boolean, _
                                        ByVal showCopyToHardDisk As Boolean, _
                                        ByVal showCopyToVolume As Boolean, _
                                        ByVal showOpen As Boolean, _
                                        ByVal fileName As String, _
                                        ByVal showSelectAll As Boolean, _
                                        ByVal showEdit As Boolean)
        If mViewOnly = False Then
            ToolStripMenuItemDeleteSelectAll.Enabled = showSelectAll
            ToolStripMenuItemNewFolder.Enabled = showNewFolder
            ToolStripMenuItemDelete.Enabled = showDelete
            ContextMenuItemNewFolder.Enabled = showNewFolder
            ContextMenuItemDelete.Enabled = showDelete
            ContextMenuItemCopyToHardDisk.Enabled = showCopyToHardDisk
            ContextMenuItemOpen.Enabled = showOpen
            ContextMenuItemEdit.Enabled = showEdit
            ContextMenuItemEditWithNotepad.Enabled = showEdit
            ContextMenuItemEditWithOpen.Enabled = showEdit
            ToolStripButtonCopyFromVolume.Visible = showCopyToHardDisk
            ToolStripButtonCopyFileToVolume.Visible = showCopyToVolume
        Else
            'In case we have a device backup, there are some limitations
            'Saving a diskimage is not possible
            'Copying of files into a volume is not possible
            'No files can be copied from the diskimage
            ToolStripButtonCopyFromVolume.Enabled = showCopyToHardDisk
            ContextMenuItemNewFolder.Enabled = False
            ContextMenuItemDelete.Enabled = False
            ContextMenuItemCopyToHardDisk.Enabled = showCopyToHardDisk
            ContextMenuItemOpen.Enabled = showOpen
            ContextMenuItemEdit.Enabled = False
            ContextMenuItemEditWithNotepad.Enabled = False
            ContextMenuItemEditWithOpen.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Shows the selected node's contents, then sets the actions allowed for that kind of node.
    ''' </summary>
    Private Sub TreeView_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView.AfterSelect
        ActivateTreeViewNode(e.Node)
        ' For an unusable volume ActivateTreeViewNode has already returned without doing anything,
        ' and every action is turned off.
        If e.Node.Tag = PARTITION_TYPE_NOT_SUPPORTED Then
            GUIConfigureContextMenu(False, False, False, False, False, "", False, False)
            Exit Sub
        End If
        ' Whole-device copy is offered only when no volume node is tagged
        ' PARTITION_TYPE_NOT_SUPPORTED. The flag turns False if any volume is
        ' unusable. A root with no volumes keeps it True.
        If e.Node.Tag = DEVICE_ROOT_TAG Then
            'Test if all volumes are usable
            Dim allVolumesUsable As Boolean
            Dim volumeNode As TreeNode
            allVolumesUsable = True
            For Each volumeNode In e.Node.Nodes
                If volumeNode.Tag = PARTITION_TYPE_NOT_SUPPORTED Then
                    allVolumesUsable = False
                End If
            Next
            If allVolumesUsable = True Then
                GUIConfigureContextMenu(False, False, True, False, False, "", False, False)
            Else
                GUIConfigureContextMenu(False, False, False, False, False, "", False, False)
            End If
            Exit Sub
        End If
        ' The root returned above, so every node here has a parent. A volume node allows new
        ' folder and both copies but not delete; a folder node also allows delete.
        If e.Node.Parent.Tag = DEVICE_ROOT_TAG Then
            'Volume node in selected
            GUIConfigureContextMenu(True, False, True, True, False, "", False, False)
        Else
            'Folder or file is selected
            GUIConfigureContextMenu(True, True, True, True, False, "", False, False)
        End If
    End Sub

    ''' <summary>
    ''' Makes the node the current location: it sets volume, directory and node, reloads subfolders
    ''' and list, and writes the status count and the address text. Unusable volume nodes are
    ''' ignored.
    ''' </summary>
    Private Sub ActivateTreeViewNode(ByVal actNode As TreeNode)
        If actNode.Tag = PARTITION_TYPE_NOT_SUPPORTED Then
            Exit Sub
        End If
        mSelectedVolumeNumber = actNode.Tag
        ' Examples: "Device\Vol\A" gives "\A\", a volume node gives "\", and the root gives
        ' "DEVICE_ROOT_NODE\", which its refreshes never use.
        mSelectedDirectory = NodeGetDirectory(actNode)
       
        If mSelectedDirectory.EndsWith("\") = False Then
            mSelectedDirectory = mSelectedDirectory & "\"
        End If
        mSelectedDirectoryNode = actNode
        RefreshDirectories(actNode)
        RefreshFiles(actNode)
        ' The count covers folders and files, since both are list items.
        ToolStripStatusCurrentFolder.Text = ListView.Items.Count & " " & gLocalize.GetString("DateienInOrdner")

        If actNode.Tag <> DEVICE_ROOT_TAG Then
            Dim st As String
            st = mSelectedDirectory
            If st.EndsWith("\") Then
                st = st.Remove(st.Length - 1, 1)
            End If
            If st.StartsWith("\") Then
                st = st.Substring(1)
            End If
            ' Address example: "\A\B\" becomes "A\B", then "A > B", and finally "Device > Vol > A
            ' > B". A volume node gives an empty string and shows only "Device > Vol".
            st = st.Replace("\", " > ")
            If st = "" Then
                st = gLocalize.GetString("Device") & " > " & TreeView.Nodes(0).Nodes(mSelectedVolumeNumber).Text
            Else
                st = gLocalize.GetString("Device") & " > " & TreeView.Nodes(0).Nodes(mSelectedVolumeNumber).Text & " > " & st
            End If
            TextBoxAddress.Text = st
        Else
            TextBoxAddress.Text = gLocalize.GetString("Device")
        End If
        ' EnsureVisible expands parents and scrolls, so a node reached from the list is shown in
        ' the tree.
        actNode.EnsureVisible()
    End Sub

    ''' <summary>
    ''' Copies the selected list items, one DI_CopyFileFromVolume call each, from mSelectedDirectory
    ''' into DestinationFolder. Each existing target needs confirmation, and the progress bar counts
    ''' items.
    ''' </summary>
    Private Sub CopyFilesToHardDisk(ByVal DestinationFolder As String)
        Dim rc As Integer
        Try
            rc = 0
            If Not DestinationFolder.EndsWith("\") Then
                DestinationFolder = DestinationFolder & "\"
            End If
            DI_CloseDiskImage()
            DI_ProgressFuncReset()
            If DI_OpenDiskImage(mDiskNum, True, True) <> 0 Then
                Throw New ApplicationException(gLocalize.GetString("CanNotOpenDiskImage"))
            Else
                ProgressBar.Visible = True
                ProgressBar.Maximum = ListView.SelectedItems.Count
                ProgressBar.Minimum = 0
                ProgressBar.Value = ProgressBar.Minimum
                Dim item As ListViewItem
                For Each item In ListView.SelectedItems
                    Application.DoEvents()
                    ' Rejects item names that would leave the destination, e.g. "C:\Out\" with
                    ' "..\x".
                    If Not IsPathInsideFolder(DestinationFolder, DestinationFolder & item.Text) Then
                        Throw New ApplicationException(gLocalize.GetString("CopyError") & DestinationFolder & item.Text)
                    End If
                    If File.Exists(DestinationFolder & item.Text) Then
                        If MsgBox(gLocalize.GetString("FileExistOverwrite") & DestinationFolder & item.Text & gLocalize.GetString("FileExistOverwrite1"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, gLocalize.GetString("AppName")) = MsgBoxResult.No Then
                            ' Answering No stops all remaining items, not just this one; files
                            ' already copied stay.
                            Exit Sub
                        Else
                            Dim killFileHelper As New FileAndFolderHelper
                            killFileHelper.KillFile(DestinationFolder & item.Text)
                        End If
                    End If
                    rc = DI_CopyFileFromVolume(mSelectedVolumeNumber, (DestinationFolder & item.Text), mSelectedDirectory & item.Text, True)
                    ' This one return code gets the access-denied message; any other nonzero code
                    ' is shown with its number.
                    If rc = -2146959355 Then
                        Throw New ApplicationException(gLocalize.GetString("AccessDenied") & DestinationFolder & item.Text)
                    End If
                    If rc <> 0 Then
                        Throw New ApplicationException(gLocalize.GetString("CopyError") & DestinationFolder & item.Text & " (Error:" & rc & ")")
                    End If
                    ' The bar is capped so that Value never goes past Maximum.
                    If ProgressBar.Value + 1 <= ProgressBar.Maximum Then
                        ProgressBar.Value = ProgressBar.Value + 1
                    End If
                Next
                ProgressBar.Value = ProgressBar.Maximum
                MsgBox(gLocalize.GetString("CopiedSuccessFully"), MsgBoxStyle.Information, gLocalize.GetString("AppName"))
            End If
        Catch exAppExc As ApplicationException
            MsgBox(exAppExc.Message, MsgBoxStyle.Critical, gLocalize.GetString("AppName"))
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, New StackTrace().GetFrame(0).GetMethod.Name)
        Finally
            DI_CloseDiskImage()
            ProgressBar.Value = 0
            ProgressBar.Visible = False
        End Try
    End Sub

    ''' <summary>
    ''' Asks for a destination, then copies whatever is selected: the device, a volume, a folder, or
    ''' the selected list items.
    ''' </summary>
    Private Sub CopyItemToHardDisk()
        Try
            Dim DestinationFolder As String
            Dim ExtractPath As String
            DestinationFolder = ""
            With FolderBrowserDialog
                .ShowNewFolderButton = True
                .Description = gLocalize.GetString("SelectDestFolder")
                .RootFolder = Environment.SpecialFolder.Desktop
                ' The last chosen folder is kept in the settings and offered again next time.
                .SelectedPath = My.Settings.DiskImageExplorerCopyFolder

                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    DestinationFolder = .SelectedPath
                    My.Settings.DiskImageExplorerCopyFolder = .SelectedPath
                Else
                    Exit Sub
                End If
            End With
            If Not IsNothing(TreeView.SelectedNode) Then
                If TreeView.SelectedNode.Tag = DEVICE_ROOT_TAG Then
                    ' For the root the whole device is copied. The arguments meet its one-source
                    ' rule: with an extracted image mDiskNum is -1 and the file name is set; in
                    ' view-only mode the drive number is set and the name is empty.
                    CopyDeviceOrDiskImageToHardDisk(mDiskNum, mExtractedDiskImageFileName, DestinationFolder, True)
                ElseIf TreeView.SelectedNode.Parent.Tag = DEVICE_ROOT_TAG Then
                    CopyVolumeToHardDisk(mDiskNum, mExtractedDiskImageFileName, mSelectedVolumeNumber, mSelectedDirectory, DestinationFolder)
                Else
                    ' A folder node is copied with extractFullFolders False, so DoWork builds
                    ' destination paths relative to the folder's parent rather than from the
                    ' volume root.
                    CopyFolderToHardDisk(mDiskNum, mExtractedDiskImageFileName, mSelectedVolumeNumber, mSelectedDirectory, DestinationFolder, True, False)
                End If
            Else
                If ListView.SelectedItems.Count > 0 Then
                    ExtractPath = mSelectedDirectory & ListView.SelectedItems.Item(0).Text
                    ' No tree node selected means the list is active, since ActivateListViewItem
                    ' clears the tree selection.
                    CopyListViewItemsToHardDisk(mDiskNum, mExtractedDiskImageFileName, mSelectedVolumeNumber, DestinationFolder)
                Else
                    MsgBox(gLocalize.GetString("NothingSelected"), MsgBoxStyle.Information, gLocalize.GetString("AppName"))
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, New StackTrace().GetFrame(0).GetMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' The parameters are untyped; the source folder is the field mSelectedDirectory. The folder
    ''' question is asked once for the destination. After that, existing files are deleted and
    ''' overwritten without asking.
    ''' </summary>
    Private Sub CopyListViewItemsToHardDisk(ByVal diskNum, _
                                            ByVal diskImageFileName, _
                                            ByVal volumeNum, _
                                            ByVal DestinationFolder)
        Dim item As ListViewItem
        Dim ResultRc As Integer
        Dim fileHelper As FileAndFolderHelper
        Try
            ResultRc = 0

            If DestinationFolder.EndsWith("\") = False Then
                DestinationFolder = DestinationFolder & "\"
            End If

            If Directory.Exists(DestinationFolder) Then
                Dim folderHelper As FileAndFolderHelper
                folderHelper = New FileAndFolderHelper
                If folderHelper.FolderIsEmpty(DestinationFolder) = False Then
                    If MsgBox(gLocalize.GetString("FolderNotEmpty1") & " """ & folderHelper.FolderName(DestinationFolder) & """ " & gLocalize.GetString("FolderNotEmpty2") & vbCrLf & vbCrLf & gLocalize.GetString("ItemNotEmpty3"), _
                              MsgBoxStyle.Question + MsgBoxStyle.YesNo, gLocalize.GetString("AppName")) = MsgBoxResult.No Then
                        Exit Sub
                    End If
                End If
            End If


            DI_CloseDiskImage()
            DI_ProgressFuncReset()
            ProgressBar.Visible = True
            ProgressBar.Maximum = ListView.SelectedItems.Count
            ProgressBar.Minimum = 0
            ProgressBar.Value = ProgressBar.Minimum

            For Each item In ListView.SelectedItems
                Application.DoEvents()

                ' Folder items go through CopyFolderToHardDisk without its dialogs. It catches and
                ' shows its own errors, so one failing folder does not stop the loop.
                If item.Tag = FILE_ATTRIBUTE_DIRECTORY Then
                    CopyFolderToHardDisk(diskNum, diskImageFileName, volumeNum, (mSelectedDirectory & item.Text), DestinationFolder, False, False)
                Else

                    ' The image is opened for each file and closed at the end of its copy, because
                    ' a folder copy in between closes the image.
                    DI_ProgressFuncReset()
                    If DI_OpenDiskImage(diskNum, True, True) <> 0 Then
                        Throw New ApplicationException(gLocalize.GetString("CanNotOpenDiskImage"))
                    End If

                    If Not IsPathInsideFolder(DestinationFolder, DestinationFolder & item.Text) Then
                        Throw New ApplicationException(gLocalize.GetString("CopyError") & DestinationFolder & item.Text)
                    End If

                    If File.Exists(DestinationFolder & item.Text) Then
                        fileHelper = New FileAndFolderHelper
                        fileHelper.KillFile(DestinationFolder & item.Text)
                    End If

                    ' The source is the item name under the shown folder, e.g. "\Docs\" & "a.txt".
                    ResultRc = DI_CopyFileFromVolume(volumeNum, DestinationFolder & item.Text, (mSelectedDirectory & item.Text), True)
                    ' The same return-code mapping as in CopyFilesToHardDisk: one code means
                    ' access denied, and any other nonzero code is shown as a copy error with its
                    ' number.
                    If ResultRc = -2146959355 Then
                        Throw New ApplicationException(gLocalize.GetString("AccessDenied") & DestinationFolder & item.Text)
                    End If
                    If ResultRc <> 0 Then
                        Throw New ApplicationException(gLocalize.GetString("CopyError") & DestinationFolder & item.Text & " (Error:" & ResultRc & ")")
                    End If
                    DI_CloseDiskImage()
                End If

                ' One step per item, folders included, capped at Maximum.
                If ProgressBar.Value + 1 <= ProgressBar.Maximum Then
                    ProgressBar.Value = ProgressBar.Value + 1
                End If

            Next

            ProgressBar.Value = ProgressBar.Maximum
            MsgBox(gLocalize.GetString("CopiedSuccessFully"), MsgBoxStyle.Information, gLocalize.GetString("AppName"))
        Catch exAppExc As ApplicationException
            MsgBox(exAppExc.Message, MsgBoxStyle.Critical, gLocalize.GetString("AppName"))
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, New StackTrace().GetFrame(0).GetMethod.Name)
        Finally
            DI_CloseDiskImage()
            ProgressBar.Value = 0
            ProgressBar.Visible = False
        End Try
    End Sub


    Private Sub ToolStripButtonCopyFromVolume_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonCopyFromVolume.Click
        CopyItemToHardDisk()
    End Sub

    ''' <summary>
    ''' Puts toolbar, menus and views into their start state for the current mode and sets the
    ''' title. Load calls it before anything is shown.
    ''' </summary>
    Private Sub GUISetInitialState()
        If mViewOnly = True Then
            ' View-only keeps only copy-out; save, organize and copy-in are hidden.
            ToolStripButtonCopyFromVolume.Visible = True
            ToolStripButtonSaveDiskImage.Visible = False
            ToolStripDropDownButtonOrganize.Visible = False
            ToolStripButtonCopyFileToVolume.Visible = False
            ToolStripDropDownButtonOrganize.Visible = False
            ListView.ContextMenuStrip = ContextMenuForListViewAndTreeView
            GUIConfigureContextMenu(False, False, False, False, False, "", False, False)

        Else
            ' A view-only session before may have left it disabled on this reused form.
            ToolStripButtonCopyFromVolume.Enabled = True
            ToolStripButtonCopyFromVolume.Visible = True
            ToolStripButtonSaveDiskImage.Visible = True
            ToolStripDropDownButtonOrganize.Visible = True
            ToolStripButtonCopyFileToVolume.Visible = True
            ToolStripDropDownButtonOrganize.Visible = True
            ListView.ContextMenuStrip = ContextMenuForListViewAndTreeView
            GUIConfigureContextMenu(False, False, False, False, False, "", False, False)
        End If
        ' Views are emptied here; Shown fills the tree and the first list.
        ListView.Clear()
        ListView.Update()
        TextBoxAddress.Text = ""
        TreeView.Nodes.Clear()

        ProgressBar.Visible = False

        ' With an original image name the title reads "disk.eo2 - " followed by the application
        ' name; SetModifiedFlag later appends "*".
        If mOriginalDiskImageFileName <> "" Then
            Me.Text = mOriginalDiskImageFileName & " - " & gLocalize.GetString("AppName")
        Else
            Me.Text = gLocalize.GetString("AppName")
        End If
    End Sub
    ''' <summary>
    ''' Creates a fresh working folder under the temp path, e.g. temp path + random name +
    ''' separator, and resets the modified state.
    ''' </summary>
    Private Sub FormDeviceExplorer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            GUISetInitialState()
            mWorkingFolder = Path.GetTempPath & Path.GetRandomFileName
            ' The trailing separator lets RefreshFiles and others append file names directly.
            If mWorkingFolder.EndsWith(Path.DirectorySeparatorChar) = False Then
                mWorkingFolder = mWorkingFolder + Path.DirectorySeparatorChar
            End If
            ' An old folder of the same name is removed so the working folder starts empty.
            If Directory.Exists(mWorkingFolder) = True Then
                Directory.Delete(mWorkingFolder, True)
            End If
            Directory.CreateDirectory(mWorkingFolder)
            mModified = False
            HelpProvider1.HelpNamespace = My.Application.Info.DirectoryPath + "\" + "CalneBex.chm"
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, New StackTrace().GetFrame(0).GetMethod.Name)
        End Try
    End Sub

    Private Sub ToolStripButtonExtractAllFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim mainNode As TreeNode
        For Each mainNode In TreeView.Nodes
            MsgBox(mainNode.Text)
        Next

    End Sub

    Private Sub ListView_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView.ColumnClick
        ' Determine whether the clicked column is already the column that is being sorted.
        If (e.Column = lvwColumnSorter.SortColumn) Then
            ' Reverse the current sort direction for this column.
            If (lvwColumnSorter.Order = SortOrder.Ascending) Then
                lvwColumnSorter.Order = SortOrder.Descending
            Else
                lvwColumnSorter.Order = SortOrder.Ascending
            End If
        Else
            ' Set the column number that is to be sorted; default to ascending.
            lvwColumnSorter.SortColumn = e.Column
            lvwColumnSorter.Order = SortOrder.Ascending
        End If

        ' Perform the sort with these new sort options.
        Me.ListView.Sort()
    End Sub

    ''' <summary>
    ''' Delete works only while the delete menu item is enabled, so view-only mode and the current
    ''' selection apply to the key too. Enter acts like a double click.
    ''' </summary>
    Private Sub ListView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Delete
                    If ContextMenuItemDelete.Enabled Then DeleteFileOrFolder()
                Case Keys.Enter
                    RunListViewDoubleClickAction()
            End Select
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, gLocalize.GetString("AppName"))
        End Try

    End Sub

    Private Sub ListView_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView.MouseClick
        ActivateListViewItem()
    End Sub

    Private Sub ListView_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView.MouseDoubleClick
        RunListViewDoubleClickAction()
    End Sub

    ''' <summary>
    ''' Opens a file with the default start method, or navigates into a folder item.
    ''' </summary>
    Private Sub RunListViewDoubleClickAction()
        Try
            ' With nothing selected, Item(0) throws and the Catch shows the message.
            If ListView.SelectedItems.Item(0).Tag = FILE_ATTRIBUTE_DIRECTORY Then
                ' The click before the double click ran ActivateListViewItem, which moved
                ' mSelectedDirectoryNode onto the child matching this folder item, so activating
                ' that node opens the folder.
                ActivateTreeViewNode(mSelectedDirectoryNode)
            Else
                RunFile(FormStartFile.startMethods.Open)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, gLocalize.GetString("AppName"))
        End Try
    End Sub

    ''' <summary>
    ''' Handles a click on empty list space: it clears the selection and offers only the actions
    ''' that apply to the folder itself. Clicks on an item are left to MouseClick and
    ''' SelectedIndexChanged.
    ''' </summary>
    Private Sub ListView_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView.MouseDown
        Dim selectedListViewItem As ListViewItem
        selectedListViewItem = ListView.HitTest(e.X, e.Y).Item
        If Not IsNothing(selectedListViewItem) Then
            Exit Sub
        End If
        ' In case the filename is unknown - it's the same as is it's false.
        GUIConfigureContextMenu(True, False, False, True, False, False, False, False)
        Dim selectedItem As ListViewItem
        ' Each deselection raises SelectedIndexChanged, and ActivateListViewItem changes no menus
        ' when nothing is selected, so the configuration set above stays.
        For Each selectedItem In ListView.SelectedItems
            selectedItem.Selected = False
        Next
        ToolStripStatusCurrentFolder.Text = ListView.Items.Count & " " & gLocalize.GetString("DateienInOrdner")
    End Sub

    ''' <summary>
    ''' Sets menus, menu icons and the status line for the list selection, and prepares navigation
    ''' into a single selected folder.
    ''' </summary>
    Private Sub ActivateListViewItem()
        Try
            ' Clearing the tree selection makes DeleteFileOrFolder and CopyItemToHardDisk act on
            ' the list items instead of a tree node.
            TreeView.SelectedNode = Nothing
            ' A node moved onto a folder item by an earlier click goes back to the shown folder.
            If mSelectedDirectoryNode IsNot Nothing AndAlso NodeGetDirectory(mSelectedDirectoryNode).TrimEnd("\"c) & "\" <> mSelectedDirectory Then mSelectedDirectoryNode = mSelectedDirectoryNode.Parent
            If ListView.SelectedItems.Count = 1 Then
                ' Tag FILE_ATTRIBUTE_NORMAL marks file items created by RefreshFiles; folders carry FILE_ATTRIBUTE_DIRECTORY.
                If ListView.SelectedItems.Item(0).Tag = FILE_ATTRIBUTE_NORMAL Then
                    ' A single file enables delete, copy out, copy in, open, select all and edit.
                    GUIConfigureContextMenu(False, True, True, True, True, ListView.SelectedItems.Item(0).Text, True, True)

                    ' The menu items take the file's own icon from the list's image list.
                    ContextMenuItemOpen.Image = ListView.SelectedItems.Item(0).ImageList.Images(ListView.SelectedItems.Item(0).ImageIndex)
                    ContextMenuItemEdit.Image = ListView.SelectedItems.Item(0).ImageList.Images(ListView.SelectedItems.Item(0).ImageIndex)
                    ContextMenuItemEditWithNotepad.Image = ListView.SelectedItems.Item(0).ImageList.Images(ListView.SelectedItems.Item(0).ImageIndex)
                    ContextMenuItemEditWithOpen.Image = ListView.SelectedItems.Item(0).ImageList.Images(ListView.SelectedItems.Item(0).ImageIndex)

                    ' Status example: "a.txt, " then the size label with "1.5 KB", then the date
                    ' label with the time. Commas in the size text become dots, so "1,5 KB" shows
                    ' as "1.5 KB".
                    ToolStripStatusCurrentFolder.Text = ListView.SelectedItems.Item(0).Text & ", " & gLocalize.GetString("FileSize") & " " & ListView.SelectedItems.Item(0).SubItems.Item(1).Text.Replace(",", ".") & ", " & gLocalize.GetString("DateModified") & " " & ListView.SelectedItems.Item(0).SubItems.Item(2).Text
                Else
                    GUIConfigureContextMenu(False, True, True, True, False, "", True, False)
                    Dim node As TreeNode
                    ' The child node with the same name becomes mSelectedDirectoryNode, and its
                    ' subfolders are loaded so that a double click or a later activation shows
                    ' them. RefreshDirectories opens and closes the image itself.
                    For Each node In mSelectedDirectoryNode.Nodes
                        If node.Text = ListView.SelectedItems.Item(0).Text Then
                            mSelectedDirectoryNode = node
                            RefreshDirectories(mSelectedDirectoryNode)
                        End If
                    Next
                    ContextMenuItemOpen.Image = Nothing
                    ContextMenuItemEdit.Image = Nothing
                    ContextMenuItemEditWithNotepad.Image = Nothing
                    ContextMenuItemEditWithOpen.Image = Nothing
                End If
            ElseIf ListView.SelectedItems.Count > 1 Then
                ' Several items allow delete and copy out only; open and edit need exactly one
                ' file.
                GUIConfigureContextMenu(False, True, True, False, False, ListView.SelectedItems.Item(0).Text, False, False)
                ToolStripStatusCurrentFolder.Text = ListView.SelectedItems.Count & " " & gLocalize.GetString("DateienInOrdner")
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, New StackTrace().GetFrame(0).GetMethod.Name)
        End Try
    End Sub

    Private Sub ListView_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView.SelectedIndexChanged
        ActivateListViewItem()
    End Sub


    Private Sub ToolStripButtonCopyFileToVolume_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonCopyFileToVolume.Click
        CopyFileToVolume()
    End Sub

    ''' <summary>
    ''' Lets the user pick a local file and copies it into the shown volume folder under its own
    ''' name. The copy runs on BackgroundWorkerCopyFileToVolume behind the progress dialog.
    ''' </summary>
    Private Sub CopyFileToVolume()
        Dim SourceFileName As String
        Dim ResultRc As Integer
        Dim threadArgs As ThreadArgsCopyFileToVolume
        Try
            SourceFileName = ""
            ResultRc = 0
            With OpenFileDialog
                .FileName = ""
                .CheckFileExists = True
                .CheckPathExists = True
                .Filter = gLocalize.GetString("FilterAllFiles") & "|*.*"
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    SourceFileName = .FileName
                Else
                    Exit Sub
                End If

                ' Volume, folder and disk are copied from the fields now, before the modal dialog
                ' opens.
                threadArgs = New ThreadArgsCopyFileToVolume
                threadArgs.DiskNum = mDiskNum
                threadArgs.SelectedVolumeNumber = mSelectedVolumeNumber
                threadArgs.SelectedDirectory = mSelectedDirectory
                threadArgs.FileName = .FileName

                SourceFileName = gLocalize.GetString("CopyFilesToVolume")

                FormProgressDeviceAccess.LabelProgressPartialDescription.Text = gLocalize.GetString("CopyFilesToVolume")
                FormProgressDeviceAccess.Caption = gLocalize.GetString("CopyFilesToVolumeCaption")
                ' The progress form gets the worker and its argument; ShowDialog blocks until the
                ' completion handler closes it.
                FormProgressDeviceAccess.BackgroundWorker = BackgroundWorkerCopyFileToVolume
                FormProgressDeviceAccess.Titel = gLocalize.GetString("CopyFilesToVolumeTitle")
                FormProgressDeviceAccess.DialogType = FormProgressDeviceAccess.ProgressDialogType.Read
                FormProgressDeviceAccess.ProgressBarCompleteProgress.Maximum = 100
                FormProgressDeviceAccess.ThreadArgument = threadArgs
                FormProgressDeviceAccess.ShowDialog(Me)
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, gLocalize.GetString("AppName"))
        End Try
    End Sub

    Private Sub ToolStripButtonSaveDiskImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonSaveDiskImage.Click
        SaveDiskImageAs()
    End Sub

    ''' <summary>
    ''' Writes the working image to a user-chosen .eo2 file through BackgroundWorkerSaveDiskImage.
    ''' It is called from the toolbar and from FormClosing.
    ''' </summary>
    Private Sub SaveDiskImageAs()
        Dim threadArgs As ThreadArgsSaveDiskImage
        Try
            With SaveFileDialog
                .AddExtension = True
                .AutoUpgradeEnabled = True
                .CheckPathExists = True
                .DefaultExt = "eo2"
                .Filter = gLocalize.GetString("ImageFileType") & " (*.eo2)|*.eo2"
                .Title = gLocalize.GetString("SelectImageFile")
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                Else
                    Exit Sub
                End If
                threadArgs = New ThreadArgsSaveDiskImage
                ' The source is always the extracted working file, so saving copies the edited
                ' image to the chosen path.
                threadArgs.inputFile = mExtractedDiskImageFileName
                threadArgs.outputFile = .FileName

                FormProgressDeviceAccess.LabelProgressPartialDescription.Text = gLocalize.GetString("WrittingTheDiskImage")
                FormProgressDeviceAccess.Caption = gLocalize.GetString("SaveDiskImageCaption")
                FormProgressDeviceAccess.BackgroundWorker = BackgroundWorkerSaveDiskImage
                FormProgressDeviceAccess.Titel = gLocalize.GetString("SaveDiskImage")
                FormProgressDeviceAccess.DialogType = FormProgressDeviceAccess.ProgressDialogType.Read
                FormProgressDeviceAccess.ProgressBarCompleteProgress.Maximum = 100
                FormProgressDeviceAccess.ThreadArgument = threadArgs
                FormProgressDeviceAccess.ShowDialog(Me)
            End With
            ' A failed or cancelled save leaves the image marked modified.
            If FormProgressDeviceAccess.ProgressError <> FormProgressDeviceAccess.ProgressErrorType.Success Then Exit Sub
            If Me.Text.EndsWith("*") = True Then
                ' The trailing "*" from SetModifiedFlag is removed, e.g. "disk.eo2 - App*" becomes
                ' "disk.eo2 - App".
                Me.Text = Mid(Me.Text, 1, Len(Me.Text) - 1)
            End If
            mModified = False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, gLocalize.GetString("AppName"))
        End Try
    End Sub

    Private Sub ToolStripMenuItemDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemDelete.Click
        Try
            DeleteFileOrFolder()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, gLocalize.GetString("AppName"))
        End Try
    End Sub

    ''' <summary>
    ''' Asks for a name, creates the folder under the shown directory, then reloads list and tree
    ''' and scrolls to the new node. Errors are thrown to the callers, which show them.
    ''' </summary>
    Private Sub NewFolder()
        Dim rc As Integer
        Dim directory As String
        Try
            rc = 0
            DI_CloseDiskImage()
            DI_ProgressFuncReset()
            If DI_OpenDiskImage(mDiskNum, True, True) <> 0 Then
                Throw New ApplicationException(gLocalize.GetString("CanNotOpenDiskImage"))
            End If
            ' InputBox returns "" on cancel; creation is skipped then, but the views are still
            ' reloaded.
            directory = InputBox(gLocalize.GetString("EnterNewFolderName"), gLocalize.GetString("AppName"), gLocalize.GetString("DefaultNewFolderName"))
            If directory <> "" Then
                ' Example: "\Docs\" & "New" gives "\Docs\New".
                rc = DI_CreateVolumeDir(mSelectedVolumeNumber, (mSelectedDirectory & directory))
                If rc <> 0 Then
                    Throw New ApplicationException(gLocalize.GetString("CannotCreateNewFolder"))
                End If
                SetModifiedFlag()
            End If
            ' Both refreshes open and close the image themselves; Finally closes it once more at
            ' the end.
            RefreshFiles(mSelectedDirectoryNode)
            RefreshDirectories(mSelectedDirectoryNode)
            Dim node As TreeNode
            ' Nodes are matched on exact text, so only a node named exactly as entered is scrolled
            ' into view.
            For Each node In mSelectedDirectoryNode.Nodes
                If node.Text = directory Then
                    node.EnsureVisible()
                End If
            Next
        Finally
            DI_CloseDiskImage()
        End Try
    End Sub

    ''' <summary>
    ''' The "*" is added only once, however many changes follow; mModified drives the save prompt on
    ''' close.
    ''' </summary>
    Private Sub SetModifiedFlag()
        If Me.Text.EndsWith("*") = False Then
            Me.Text = Me.Text & "*"
        End If
        mModified = True
    End Sub

    Private Sub ToolStripMenuItemNewFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemNewFolder.Click
        Try
            NewFolder()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, gLocalize.GetString("AppName"))
        End Try
    End Sub

#End Region

#Region "Public Methods"
    ''' <summary>
    ''' The sorter is attached once here, and ListView_ColumnClick only changes its column and
    ''' order.
    ''' </summary>
    Public Sub New()
        ' Diese Methode ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem Aufruf von InitializeComponent() hinzu. 
        lvwColumnSorter = New ListViewColumnSorter()

        ' Assign the ListViewColumnSorter to the ListView.
        ListView.ListViewItemSorter = lvwColumnSorter
    End Sub

    Private Sub ContextMenuItemDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContextMenuItemDelete.Click
        Try
            DeleteFileOrFolder()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, gLocalize.GetString("AppName"))
        End Try
    End Sub

    Private Sub ContextMenuItemNewFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContextMenuItemNewFolder.Click
        Try
            NewFolder()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, gLocalize.GetString("AppName"))
        End Try
    End Sub

    ''' <summary>
    ''' A right click selects the node under the cursor, which raises AfterSelect, so the context
    ''' menu acts on that node. Over empty space GetNodeAt returns Nothing and the selection is
    ''' cleared.
    ''' </summary>
    Private Sub TreeView_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeView.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            TreeView.SelectedNode = TreeView.GetNodeAt(e.X, e.Y)
        End If
    End Sub

    'Copies all files from all volumes and all subfolders to the destination folder
    Public Sub CopyDeviceOrDiskImageToHardDisk(ByVal diskNum As Integer, _
                                               ByVal imageFileName As String, _
                                               ByVal DestFolder As String, _
                                               ByVal UseProgressDialog As Boolean)

        ' Runs in two passes. The first collects the volumes from the partition table, and any
        ' unsupported partition stops everything before a file is copied. The second collects each
        ' volume's folders and copies them into DestFolder\VolumeName. Errors and cancels are
        ' shown, and the image is closed in Finally.
        Try

            Dim fhelper As FileAndFolderHelper
            Dim returnCode As Integer
            Dim mediaType As Integer, diskSize As Long, logicalDrives As Integer, partCount As Integer, heads As Integer, sectorsPerTrack As Integer, bytesPerSector As Integer
            returnCode = 0
            Dim Vol As VolumeID 'This volume information will be filled afterwards
            Dim volumes As New Collection
            ' Exactly one source must be given: a drive number with no file name, or -1 with an
            ' image file name.
            If diskNum > -1 And imageFileName <> "" Then
                Throw New ArgumentException
            End If
            If diskNum < 0 And imageFileName = "" Then
                Throw New ArgumentException
            End If
            If Not DestFolder.EndsWith("\") Then
                DestFolder = DestFolder + "\"
            End If
            fhelper = New FileAndFolderHelper
            If Directory.Exists(DestFolder) Then
                'Destfolder exists
                If fhelper.FolderIsEmpty(DestFolder) = False Then
                    'DestFolder is not empty, check if the user wants to overwrite the files.
                    If MsgBox(gLocalize.GetString("FolderNotEmpty1") & " """ & fhelper.FolderName(DestFolder) & """ " & gLocalize.GetString("FolderNotEmpty2") & vbCrLf & vbCrLf & gLocalize.GetString("DeviceNotEmpty3"), _
                              MsgBoxStyle.Question + MsgBoxStyle.YesNo, gLocalize.GetString("AppName")) = MsgBoxResult.No Then
                        Exit Sub
                    End If
                End If
            Else
                'Create the destination folder
                MkDir(DestFolder)
            End If
            DI_CloseDiskImage()
            DI_ProgressFuncReset()
            ' A file name is set before opening so that disk number -1 reads that image.
            If imageFileName <> "" Then
                DI_SetImageFilename(imageFileName)
            End If
            If DI_OpenDiskImage(diskNum, True, True) <> 0 Then
                Throw New ApplicationException(gLocalize.GetString("CanNotOpenDiskImage"))
            End If

            'First get all information stored in a collection.
            If DI_GetDiskInfo(diskNum, mediaType, logicalDrives, diskSize, heads, sectorsPerTrack, bytesPerSector, partCount) <> 0 Then
                Throw New ApplicationException(gLocalize.GetString("CanNotGetDiskInfo"))
            End If

            ' PartNum counts partition entries from 0; a volume is identified by the same number
            ' in all later calls.
            For PartNum As Integer = 0 To partCount - 1
                Dim partType As Integer
                Dim partitionSize As Long
                Dim volumeSize As Long
                FoldersInVolume.Clear()
                If DI_GetPartitionInfo(PartNum, partType, partitionSize, volumeSize) <> 0 Then
                    Throw New ApplicationException(gLocalize.GetString("CanNotGetPartitionInfo"))
                End If
                If FormMain.EOI_IsPartitionTypeSupported(partType) = False Then
                    Throw New ApplicationException(gLocalize.GetString("DeviceContainsNotSupportedPartitions"))
                End If
                ' Partitions whose volume size is 0 are skipped and get no destination folder.
                If volumeSize > 0 Then
                    Dim volumeFormat As Integer
                    Dim volumeName As String
                    Dim dataSize As Long
                    Dim freeSize As Long
                    volumeFormat = 0 : volumeName = "" : dataSize = 0 : freeSize = 0

                    returnCode = DI_GetVolumeInfo(PartNum, volumeFormat, volumeName, dataSize, freeSize)
                    If volumeName = "" Then
                        ' Nameless volumes get "Volume" plus their number, e.g. "Volume2", as
                        ' their folder name.
                        volumeName = "Volume" & PartNum
                    End If
                    If returnCode <> 0 Then
                        Throw New ApplicationException(gLocalize.GetString("CanNotGetVolumeInfo") & "(Error=" & returnCode & ")")
                    End If
                    Vol = New VolumeID
                    Vol.VolumeName = volumeName
                    Vol.VolumeNum = PartNum
                    volumes.Add(Vol)
                End If
            Next

            ' Closed before the second pass, because CollectAllFolders and the copy worker open
            ' the image themselves.
            DI_CloseDiskImage()

            For Each Vol In volumes
                FoldersInVolume.Clear()
                ' "\" is seeded first so that the root's own files are copied; CollectAllFolders
                ' then appends every folder below it.
                FoldersInVolume.Add("\")
                CollectAllFolders(diskNum, imageFileName, Vol.VolumeNum, "\")
                CopyFoldersToHardDiskEx(diskNum, imageFileName, Vol.VolumeNum, DestFolder, Vol.VolumeName, FoldersInVolume, "", UseProgressDialog, True)
            Next

            ' A failure or cancel thrown by CopyFoldersToHardDiskEx skips this message and is
            ' shown by the Catch.
            If UseProgressDialog = True Then
                MsgBox(gLocalize.GetString("CopiedSuccessFully"), MsgBoxStyle.Information, gLocalize.GetString("AppName"))
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, gLocalize.GetString("AppName"))
        Finally
            DI_CloseDiskImage()
        End Try
    End Sub


    'Copies all files from the folder and all subfolders to the destination folder
    Public Sub CopyFolderToHardDisk(ByVal diskNum As Integer, _
                                    ByVal diskImageFileName As String, _
                                    ByVal VolumeNum As Integer, _
                                    ByVal BaseDirectory As String, _
                                    ByVal DestFolder As String, _
                                    ByVal showDialogs As Boolean, _
                                    ByVal extractFullFolders As Boolean)

        ' Copies one folder tree of a volume. showDialogs controls the not-empty question and the
        ' success message. It reads the partition and volume info, collects the folders under
        ' BaseDirectory, and copies them without a volume subfolder. Every error, cancel included,
        ' is caught and shown here.
        Try

            Dim fhelper As FileAndFolderHelper
            Dim returnCode As Integer
            Dim mediaType As Integer, diskSize As Long, logicalDrives As Integer, partCount As Integer, heads As Integer, sectorsPerTrack As Integer, bytesPerSector As Integer
            returnCode = 0
            If Not DestFolder.EndsWith("\") Then
                DestFolder = DestFolder + "\"
            End If
            If showDialogs = True Then
                fhelper = New FileAndFolderHelper
                If Directory.Exists(DestFolder) Then
                    If fhelper.FolderIsEmpty(DestFolder) = False Then
                        If MsgBox(gLocalize.GetString("FolderNotEmpty1") & " """ & fhelper.FolderName(DestFolder) & """ " & gLocalize.GetString("FolderNotEmpty2") & vbCrLf & vbCrLf & gLocalize.GetString("FolderNotEmpty3"), _
                                  MsgBoxStyle.Question + MsgBoxStyle.YesNo, gLocalize.GetString("AppName")) = MsgBoxResult.No Then
                            Exit Sub
                        End If
                    End If
                End If
            End If
            If Directory.Exists(DestFolder) = False Then
                'Create the destination folder
                MkDir(DestFolder)
            End If

            DI_CloseDiskImage()
            DI_ProgressFuncReset()
            If DI_OpenDiskImage(diskNum, True, True) <> 0 Then
                Throw New ApplicationException(gLocalize.GetString("CanNotOpenDiskImage"))
            End If
            'First get all information stored in a collection.
            If DI_GetDiskInfo(diskNum, mediaType, logicalDrives, diskSize, heads, sectorsPerTrack, bytesPerSector, partCount) <> 0 Then
                Throw New ApplicationException(gLocalize.GetString("CanNotGetDiskInfo"))
            End If
            Dim partType As Integer
            Dim partitionSize As Long
            Dim volumeSize As Long
            FoldersInVolume.Clear()
            If DI_GetPartitionInfo(VolumeNum, partType, partitionSize, volumeSize) <> 0 Then
                Throw New ApplicationException(gLocalize.GetString("CanNotGetPartitionInfo"))
            End If
            ' When the volume size is 0 nothing is copied, but the success message still follows
            ' if dialogs are on.
            If volumeSize > 0 Then
                Dim volumeFormat As Integer
                Dim volumeName As String
                Dim dataSize As Long
                Dim freeSize As Long
                volumeFormat = 0 : volumeName = "" : dataSize = 0 : freeSize = 0
                returnCode = DI_GetVolumeInfo(VolumeNum, volumeFormat, volumeName, dataSize, freeSize)
                If volumeName = "" Then
                    volumeName = "Volume" & VolumeNum
                End If
                If returnCode <> 0 Then
                    Throw New ApplicationException(gLocalize.GetString("CanNotGetVolumeInfo") & "(Error=" & returnCode & ")")
                End If
                DI_CloseDiskImage()
                FoldersInVolume.Clear()
                ' BaseDirectory goes first so that its own files are copied before the subfolders
                ' CollectAllFolders adds.
                FoldersInVolume.Add(BaseDirectory)
                CollectAllFolders(diskNum, diskImageFileName, VolumeNum, BaseDirectory)
                ' An empty volume name adds no subfolder, and extractFullFolders passes through as
                ' extractFullPath.
                CopyFoldersToHardDiskEx(diskNum, diskImageFileName, VolumeNum, DestFolder, "", FoldersInVolume, BaseDirectory, True, extractFullFolders)

            End If
            If showDialogs = True Then
                MsgBox(gLocalize.GetString("CopiedSuccessFully"), MsgBoxStyle.Information, gLocalize.GetString("AppName"))
            End If
        Catch ex As Exception
            ' Because everything is caught here, a caller looping over several folders carries on
            ' after a failure.
            MsgBox(ex.Message, MsgBoxStyle.Critical, gLocalize.GetString("AppName"))
        End Try
    End Sub

    Public Sub CopyVolumeToHardDisk(ByVal diskNum As Integer, _
                                    ByVal diskImageFileName As String, _
                                    ByVal VolumeNum As Integer, _
                                    ByVal BaseDirectory As String, _
                                    ByVal DestFolder As String)


        ' Copies a whole volume into DestFolder\VolumeName, keeping the full folder paths. A
        ' cancel ends the copy without any message.
        Try

            Dim fhelper As FileAndFolderHelper
            Dim returnCode As Integer
            Dim mediaType As Integer, diskSize As Long, logicalDrives As Integer, partCount As Integer, heads As Integer, sectorsPerTrack As Integer, bytesPerSector As Integer
            returnCode = 0
            If Not DestFolder.EndsWith("\") Then
                DestFolder = DestFolder + "\"
            End If
            If Directory.Exists(DestFolder) = True Then
                fhelper = New FileAndFolderHelper
                If fhelper.FolderIsEmpty(DestFolder) = False Then
                    If MsgBox(gLocalize.GetString("FolderNotEmpty1") & " """ & fhelper.FolderName(DestFolder) & """ " & gLocalize.GetString("FolderNotEmpty2") & vbCrLf & vbCrLf & gLocalize.GetString("VolumeNotEmpty3"), _
                              MsgBoxStyle.Question + MsgBoxStyle.YesNo, gLocalize.GetString("AppName")) = MsgBoxResult.No Then
                        Exit Sub
                    End If
                End If
            End If
            If Directory.Exists(DestFolder) = False Then
                MkDir(DestFolder)
            End If
            DI_CloseDiskImage()
            DI_ProgressFuncReset()
            If DI_OpenDiskImage(diskNum, True, True) <> 0 Then
                Throw New ApplicationException(gLocalize.GetString("CanNotOpenDiskImage"))
            End If
            'First get all information stored in a collection.
            If DI_GetDiskInfo(diskNum, mediaType, logicalDrives, diskSize, heads, sectorsPerTrack, bytesPerSector, partCount) <> 0 Then
                Throw New ApplicationException(gLocalize.GetString("CanNotGetDiskInfo"))
            End If
            Dim partType As Integer
            Dim partitionSize As Long
            Dim volumeSize As Long
            FoldersInVolume.Clear()
            If DI_GetPartitionInfo(VolumeNum, partType, partitionSize, volumeSize) <> 0 Then
                Throw New ApplicationException(gLocalize.GetString("CanNotGetPartitionInfo"))
            End If
            If volumeSize > 0 Then
                Dim volumeFormat As Integer
                Dim volumeName As String
                Dim dataSize As Long
                Dim freeSize As Long
                volumeFormat = 0 : volumeName = "" : dataSize = 0 : freeSize = 0
                returnCode = DI_GetVolumeInfo(VolumeNum, volumeFormat, volumeName, dataSize, freeSize)
                If volumeName = "" Then
                    volumeName = "Volume" & VolumeNum
                End If
                If returnCode <> 0 Then
                    Throw New ApplicationException(gLocalize.GetString("CanNotGetVolumeInfo") & "(Error=" & returnCode & ")")
                End If
                DI_CloseDiskImage()
                FoldersInVolume.Clear()
                FoldersInVolume.Add(BaseDirectory)
                CollectAllFolders(diskNum, diskImageFileName, VolumeNum, BaseDirectory)
                ' With extractFullPath True and a volume name, a volume folder "\A\C" lands in
                ' DestFolder & VolumeName & "\A\C\".
                CopyFoldersToHardDiskEx(diskNum, diskImageFileName, VolumeNum, DestFolder, volumeName, FoldersInVolume, "", True, True)

            End If
            ' A cancel thrown by CopyFoldersToHardDiskEx lands in the empty
            ' OperationCanceledException handler below, so this success message is skipped.
            MsgBox(gLocalize.GetString("CopiedSuccessFully"), MsgBoxStyle.Information, gLocalize.GetString("AppName"))
        Catch exOpCanErr As OperationCanceledException
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, gLocalize.GetString("AppName"))
        End Try
    End Sub

    ''' <summary>
    ''' Appends every folder below BaseFolder to FoldersInVolume, level by level. With "\" holding A
    ''' and B, and A holding C, it appends "\A", "\B" and then "\A\C". The image must already be
    ''' open, which CollectAllFolders ensures.
    ''' </summary>
    Private Sub CollectAllFoldersFromVolumeEx(ByVal VolumeNum As Integer, _
                                              ByVal BaseFolder As String)

        Dim returnCode As Integer
        Dim attributes As Integer
        Dim result As String
        Dim AllFolders As New Collection
        result = ""
        'Add a backslash at the end if it does not exist
        returnCode = 0
        If Not BaseFolder.EndsWith("\") Then
            BaseFolder = BaseFolder & "\"
        End If
        ' The find calls take no handle of their own, so they list the current directory set here.
        returnCode = DI_SetCurrentVolumeDir(VolumeNum, BaseFolder)
        returnCode = DI_FindNextVolumeDirEntry(VolumeNum, True, FILE_ATTRIBUTE_DIRECTORY, result, attributes)
        Do Until returnCode <> 0
            FoldersInVolume.Add(BaseFolder & result)
            ' The children are kept in a local list, and the recursion waits until this listing
            ' ends, because each recursive call moves the current directory.
            AllFolders.Add(BaseFolder & result)
            returnCode = DI_FindNextVolumeDirEntry(VolumeNum, False, FILE_ATTRIBUTE_DIRECTORY, result, attributes)
        Loop
        For Each folders As Object In AllFolders
            CollectAllFoldersFromVolumeEx(VolumeNum, folders.ToString)
        Next
    End Sub

    ''' <summary>
    ''' Appends every folder below BaseFolder to FoldersInVolume; the caller seeds the collection
    ''' with the base folder itself. An error is shown and passed on to the caller, which stops the
    ''' copy.
    ''' </summary>
    Public Sub CollectAllFolders(ByVal diskNum As Integer, _
                                 ByVal diskImageFileName As String, _
                                 ByVal VolumeNum As Integer, _
                                 ByVal BaseFolder As String)

        ' Opens the image, naming the file first when one is given, and walks the folders below
        ' BaseFolder, then closes the image again.
        Try

            'Add a backslash at the end if it does not exist
            If Not BaseFolder.EndsWith("\") Then
                BaseFolder = BaseFolder + "\"
            End If

            DI_CloseDiskImage()
            DI_ProgressFuncReset()
            If diskImageFileName <> "" Then
                DI_SetImageFilename(diskImageFileName)
            End If
            If DI_OpenDiskImage(diskNum, True, True) <> 0 Then
                Throw New ApplicationException(gLocalize.GetString("CanNotOpenDiskImage"))
            End If
            CollectAllFoldersFromVolumeEx(VolumeNum, BaseFolder)
            DI_CloseDiskImage()


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, New StackTrace().GetFrame(0).GetMethod.Name)
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Runs the folder copy with the given folder list, either behind the progress dialog or
    ''' directly on the calling thread. It then turns the outcome in ProgressError into exceptions:
    ''' an error becomes ApplicationException and a cancel becomes OperationCanceledException.
    ''' </summary>
    Public Sub CopyFoldersToHardDiskEx(ByVal diskNum As Integer, _
                                       ByVal diskImageFileName As String, _
                                       ByVal volumeNum As Integer, _
                                       ByVal destinationFolder As String, _
                                       ByVal volumeName As String, _
                                       ByVal folders As Collection, _
                                       ByVal baseFolder As String, _
                                       ByVal useProgressDialog As Boolean, _
                                       ByVal extractFullPath As Boolean)

        Dim threadArgsTemp As New ThreadArgsCopyFiles

        threadArgsTemp.DestinationFolder = destinationFolder
        threadArgsTemp.VolumeName = volumeName
        threadArgsTemp.VolumeNum = volumeNum
        threadArgsTemp.DiskNum = diskNum
        threadArgsTemp.ImageFileName = diskImageFileName
        threadArgsTemp.Folders = folders
        threadArgsTemp.extractFullPath = extractFullPath
        threadArgsTemp.BaseFolder = baseFolder

        If useProgressDialog = True Then
            FormProgressDeviceAccess.LabelProgressPartialDescription.Text = gLocalize.GetString("CopyFilesToHardDisk")
            FormProgressDeviceAccess.Caption = gLocalize.GetString("CopyFilesToHardDiskCaption")
            FormProgressDeviceAccess.BackgroundWorker = BackgroundWorkerCopyFoldersToHardDiskEx
            FormProgressDeviceAccess.Titel = gLocalize.GetString("CopyFilesToHardDiskTitle")
            FormProgressDeviceAccess.DialogType = FormProgressDeviceAccess.ProgressDialogType.Read
            FormProgressDeviceAccess.ProgressBarCompleteProgress.Maximum = 100
            FormProgressDeviceAccess.ThreadArgument = threadArgsTemp
            FormProgressDeviceAccess.ShowDialog(Me)
        Else
            ' Without the dialog (the size-adapting restore, on its own worker thread) the copy
            ' runs on this thread: its completion must see this thread's FormProgressDeviceAccess,
            ' where Mono would post it to the UI thread and close the visible dialog.
            Dim work As New System.ComponentModel.DoWorkEventArgs(threadArgsTemp), failure As Exception = Nothing
            ' The direct path calls the same handlers by hand: an exception from DoWork becomes
            ' the completion's Error, and work.Cancel becomes Cancelled, so ProgressError is set
            ' the same way as with the dialog.
            Try
                BackgroundWorkerCopyFilesFromVolumeToHardDrive_DoWork(BackgroundWorkerCopyFoldersToHardDiskEx, work)
            Catch ex As Exception
                failure = ex
            End Try
            BackgroundWorkerCopyFilesFromVolumeToHardDrive_RunWorkerCompleted(BackgroundWorkerCopyFoldersToHardDiskEx, New System.ComponentModel.RunWorkerCompletedEventArgs(Nothing, failure, work.Cancel))
        End If
        ' Messages keep being pumped while the worker still reports busy.
        While BackgroundWorkerCopyFoldersToHardDiskEx.IsBusy = True
            Application.DoEvents()
        End While
        If FormProgressDeviceAccess.ProgressError = FormProgressDeviceAccess.ProgressErrorType.ErrorOccured Then
            Throw New ApplicationException(gLocalize.GetString("CanNotCopyFilesToDisk"))
        ElseIf FormProgressDeviceAccess.ProgressError = FormProgressDeviceAccess.ProgressErrorType.Canceled Then
            Throw New OperationCanceledException
        End If

    End Sub

    ''' <summary>
    ''' Copies the files of each folder in args.Folders to its mapped destination and reports
    ''' progress after each folder. Any exception ends the worker with e.Error; the completion
    ''' handler closes the image on error or cancel.
    ''' </summary>
    Private Sub BackgroundWorkerCopyFilesFromVolumeToHardDrive_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerCopyFoldersToHardDiskEx.DoWork

        Dim totalPercent As Double
        Dim returnCode As Integer
        Dim item As String
        Dim attributes As Integer
        Dim fileSize As Long
        Dim creationTime As Long
        Dim accessTime As Long
        Dim writeTime As Long
        returnCode = 0 : item = "" : fileSize = 0 : creationTime = 0 : accessTime = 0 : writeTime = 0

        Dim threadHelper As New ThreadHelper
        Dim args As ThreadArgsCopyFiles = e.Argument
        ' Each folder adds an equal share, e.g. 4 folders give 25 each. The callers always seed
        ' the list with the base folder, so the count is at least 1.
        Dim incPercent As Double = 100.0 / args.Folders.Count
        totalPercent = 0.0
        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)
        Dim currentFolder As String
        Dim folderCoppy As String
        Dim VolumeDestFolder As String

        If args.VolumeName <> "" Then
            VolumeDestFolder = args.DestinationFolder & args.VolumeName
            If VolumeDestFolder.EndsWith("\") = False Then
                VolumeDestFolder = VolumeDestFolder & "\"
            End If
            ' A volume name that would leave the destination, such as "..", is rejected.
            If Not IsPathInsideFolder(args.DestinationFolder, VolumeDestFolder) Then
                Throw New ApplicationException(gLocalize.GetString("CopyError") & VolumeDestFolder)
            End If
            If Directory.Exists(VolumeDestFolder) = False Then
                Directory.CreateDirectory(VolumeDestFolder)
            End If
        End If
        If args.ImageFileName <> "" Then
            DI_SetImageFilename(args.ImageFileName)
        End If
        If DI_OpenDiskImage(args.DiskNum, True, True) <> 0 Then
            Throw New ApplicationException(gLocalize.GetString("CanNotOpenDiskImage"))
        End If
        For Each folderObject As Object In args.Folders
            currentFolder = folderObject.ToString
            ' This sets the directory that the find and copy calls below work in, so the entry
            ' names they use are relative to currentFolder.
            returnCode = DI_SetCurrentVolumeDir(args.VolumeNum, currentFolder)
            If returnCode <> 0 Then
                threadHelper.ThreadHelperThrowSaveException(sender, gLocalize.GetString("CanNotSetTheVolumeDir") & "Error=" & returnCode & ", Folder=" & currentFolder)
            End If
            If threadHelper.ThreadHelperCheckForCancel(sender, e) = True Then
                Exit Sub
            End If
            'Create the destination folder
            folderCoppy = ""
            Dim folder As String
            folder = currentFolder
            ' The leading "\" is dropped so the folder appends to a destination ending in "\"; the
            ' root "\" becomes "", which maps onto the destination itself.
            If folder.StartsWith("\") = True Then
                folder = folder.Substring(1)
            End If
            ' Full-path mapping: "\A\C" goes to DestinationFolder & VolumeName & "\A\C", or to
            ' DestinationFolder & "A\C" when no volume name is given.
            If args.extractFullPath = True Then
                If args.VolumeName <> "" Then
                    folderCoppy = args.DestinationFolder & args.VolumeName & "\" & folder
                Else
                    folderCoppy = args.DestinationFolder & folder
                End If
            Else
                Dim fhelp As New FileAndFolderHelper
                Dim parentFolder As String
                ' When the parent of BaseFolder is the volume root, the folder keeps its whole
                ' path. Otherwise Len(parentFolder) leading characters are cut from the path, after
                ' its leading "\" has been removed.
                parentFolder = CStr(fhelp.ParentFolder(args.BaseFolder))
                If parentFolder = "\" Then
                    'BaseFolder is in the volume root
                    folderCoppy = args.DestinationFolder & folder
                Else
                    folderCoppy = args.DestinationFolder & folder.Remove(0, Len(parentFolder))
                End If
            End If
            If folderCoppy.EndsWith("\") = False Then
                folderCoppy = folderCoppy & "\"
            End If
            ' The mapped folder must stay inside the destination, or the copy stops with an error.
            If Not IsPathInsideFolder(args.DestinationFolder, folderCoppy) Then
                Throw New ApplicationException(gLocalize.GetString("CopyError") & folderCoppy)
            End If
            If Directory.Exists(folderCoppy) = False Then
                Directory.CreateDirectory(folderCoppy)
            End If

            ' This filter also returns folders, as noted in RefreshFiles. Here they are only
            ' created empty; their contents are copied when their own entry in args.Folders comes
            ' up.
            returnCode = DI_FindNextVolumeDirEntry(args.VolumeNum, True, FILE_ATTRIBUTE_NORMAL, item, attributes)
            Do Until returnCode <> 0
                If threadHelper.ThreadHelperCheckForCancel(sender, e) = True Then
                    Exit Sub
                End If
                DI_GetVolumeDirEntryInfo(args.VolumeNum, item, attributes, fileSize, creationTime, accessTime, writeTime)

                ' Each entry name is checked so that no file or folder is written outside its
                ' destination folder.
                If Not IsPathInsideFolder(folderCoppy, folderCoppy & item) Then
                    Throw New ApplicationException(gLocalize.GetString("CopyError") & folderCoppy & item)
                End If

                If (attributes And FILE_ATTRIBUTE_DIRECTORY) = FILE_ATTRIBUTE_DIRECTORY Then
                    If Not Directory.Exists(folderCoppy & item) Then
                        Directory.CreateDirectory(folderCoppy & item)
                    End If
                Else
                    Dim exHelper As New FileAndFolderHelper
                    Dim destFile As String
                    destFile = folderCoppy & item
                    ' Existing targets are deleted without asking; the callers asked about
                    ' non-empty destinations beforehand.
                    If File.Exists(destFile) = True Then
                        exHelper.KillFile(destFile)
                    End If
                    If Not Directory.Exists(folderCoppy) Then
                        Directory.CreateDirectory(folderCoppy)
                    End If

                    ' The source is the bare entry name, resolved against the directory set for
                    ' this folder.
                    returnCode = DI_CopyFileFromVolume(args.VolumeNum, destFile, item, True)

                    If returnCode <> 0 Then
                        threadHelper.ThreadHelperThrowSaveException(sender, gLocalize.GetString("CopyError") & destFile)
                    End If
                End If
                returnCode = DI_FindNextVolumeDirEntry(args.VolumeNum, False, FILE_ATTRIBUTE_NORMAL, item, attributes)
            Loop
            ' Progress is cast to a whole percent after each folder; ProgressChanged ignores
            ' values above the bar's maximum.
            DI_ProgressFuncReset()
            totalPercent = totalPercent + incPercent
            worker.ReportProgress(CType(totalPercent, Int32), "CopyFilesToHardDisk")
        Next
        If threadHelper.ThreadHelperCheckForCancel(sender, e) = True Then
            Exit Sub
        End If


        ' Closed only when the loop finishes; the cancel exits leave closing to the completion
        ' handler.
        DI_CloseDiskImage()

    End Sub

    ''' <summary>
    ''' UserState carries a localization key, not display text, and is translated here.
    ''' </summary>
    Private Sub BackgroundWorkerCopyFoldersToHardDiskEx_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorkerCopyFoldersToHardDiskEx.ProgressChanged
        If e.ProgressPercentage <= FormProgressDeviceAccess.ProgressBarCompleteProgress.Maximum Then
            FormProgressDeviceAccess.ProgressBarCompleteProgress.Value = e.ProgressPercentage
        End If
        FormProgressDeviceAccess.LabelProgressPartialDescription.Text = gLocalize.GetString(CType(e.UserState, String))
    End Sub

    ''' <summary>
    ''' Writes the outcome to FormProgressDeviceAccess.ProgressError, which CopyFoldersToHardDiskEx
    ''' reads after the copy, and closes the image on cancel or error.
    ''' </summary>
    Private Sub BackgroundWorkerCopyFilesFromVolumeToHardDrive_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorkerCopyFoldersToHardDiskEx.RunWorkerCompleted
        FormProgressDeviceAccess.SingleProgressWatchStop()
        FormProgressDeviceAccess.ProgressBarCompleteProgress.Value = FormProgressDeviceAccess.ProgressBarCompleteProgress.Maximum
        If e.Cancelled = True Then
            FormProgressDeviceAccess.ProgressError = FormProgressDeviceAccess.ProgressErrorType.Canceled
            DI_CloseDiskImage()
        ElseIf Not (e.Error Is Nothing) Then
            FormProgressDeviceAccess.ProgressError = FormProgressDeviceAccess.ProgressErrorType.ErrorOccured
            DI_CloseDiskImage()
            MsgBox(gLocalize.GetString("CanNotCopyFilesToDisk"), MsgBoxStyle.Critical, gLocalize.GetString("AppName"))
        Else
            FormProgressDeviceAccess.ProgressError = FormProgressDeviceAccess.ProgressErrorType.Success
        End If
        ' The direct path has no visible dialog, so the form is closed only when it is showing.
        If FormProgressDeviceAccess.Visible = True Then
            FormProgressDeviceAccess.Close()
        End If
    End Sub


    ''' <summary>
    ''' A failure ends the worker with e.Error set, and RunWorkerCompleted shows its message. The
    ''' image is closed in Finally on every path.
    ''' </summary>
    Private Sub BackgroundWorkerCopyFileToVolume_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerCopyFileToVolume.DoWork
        ' Copies the chosen local file into the selected volume folder under its own file name.
        Dim threadHelper As New ThreadHelper
        Dim SourceFileName As String
        SourceFileName = ""
        Dim args As ThreadArgsCopyFileToVolume = e.Argument
        Dim Worker As BackgroundWorker = CType(sender, BackgroundWorker)
        ' The first report gives a 0 base value and starts the single-progress watch in
        ' ProgressChanged.
        Worker.ReportProgress(0, "CopyFilesToVolume")

        Try
            Dim returnCode As String
            returnCode = ""
            Dim Rc As Integer
            Rc = 0
            DI_CloseDiskImage()
            DI_ProgressFuncReset()
            If DI_OpenDiskImage(args.DiskNum, True, True) <> 0 Then
                Throw New ApplicationException(gLocalize.GetString("CanNotOpenDiskImage"))
            End If
            If threadHelper.ThreadHelperCheckForCancel(sender, e) = True Then
                Exit Sub
            End If

            ' The target is the folder plus the bare file name, e.g. "C:\x\a.txt" into "\Docs\"
            ' gives "\Docs\a.txt".
            Rc = DI_CopyFileToVolume(args.SelectedVolumeNumber, args.FileName, args.SelectedDirectory & Path.GetFileName(args.FileName), True)

            If threadHelper.ThreadHelperCheckForCancel(sender, e) = True Then
                Exit Sub
            End If
            ' This one code gets the not-enough-space message; other nonzero codes are shown with
            ' their number.
            If Rc = -2146959248 Then
                Throw New ApplicationException(gLocalize.GetString("NotEnoughDiskSpace"))
            ElseIf Rc <> 0 Then
                Throw New ApplicationException(gLocalize.GetString("CanNotCopyFile") & "Error:" & Rc)
            End If

        Finally
            DI_CloseDiskImage()
        End Try
        If threadHelper.ThreadHelperCheckForCancel(sender, e) = True Then
            Exit Sub
        End If

    End Sub

    Private Sub BackgroundWorkerCopyFileToVolume_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorkerCopyFileToVolume.ProgressChanged
        FormProgressDeviceAccess.BaseProgressValue = e.ProgressPercentage
        FormProgressDeviceAccess.SingleProgressWatchStart()
        FormProgressDeviceAccess.LabelProgressPartialDescription.Text = gLocalize.GetString(CType(e.UserState, String))
    End Sub

    ''' <summary>
    ''' Reloads the list whatever the outcome and marks the image modified after a copy.
    ''' </summary>
    Private Sub BackgroundWorkerCopyFileToVolume_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorkerCopyFileToVolume.RunWorkerCompleted
        ' The file went into mSelectedDirectory: a node moved onto a clicked folder item goes back to it.
        If NodeGetDirectory(mSelectedDirectoryNode).TrimEnd("\"c) & "\" <> mSelectedDirectory Then mSelectedDirectoryNode = mSelectedDirectoryNode.Parent
        RefreshFiles(mSelectedDirectoryNode)
        FormProgressDeviceAccess.SingleProgressWatchStop()
        FormProgressDeviceAccess.ProgressBarCompleteProgress.Value = FormProgressDeviceAccess.ProgressBarCompleteProgress.Maximum
        If e.Cancelled = True Then
            FormProgressDeviceAccess.ProgressError = FormProgressDeviceAccess.ProgressErrorType.Canceled
            DI_CloseDiskImage()
        ElseIf Not (e.Error Is Nothing) Then
            FormProgressDeviceAccess.ProgressError = FormProgressDeviceAccess.ProgressErrorType.ErrorOccured
            DI_CloseDiskImage()
            MsgBox(e.Error.Message, MsgBoxStyle.Critical, gLocalize.GetString("AppName"))
        Else
            FormProgressDeviceAccess.ProgressError = FormProgressDeviceAccess.ProgressErrorType.Success
            ' Only a completed copy marks the image modified; the file list was already reloaded
            ' above for every outcome.
            SetModifiedFlag()
        End If
        If FormProgressDeviceAccess.Visible = True Then
            FormProgressDeviceAccess.Close()
        End If
    End Sub


    ''' <summary>
    ''' Opens the working image file by name and writes it to the chosen output with the compression
    ''' setting. A failed open or save ends the worker with an error, which the completion handler
    ''' reports.
    ''' </summary>
    Private Sub BackgroundWorkerSaveDiskImage_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerSaveDiskImage.DoWork
        Dim threadHelper As New ThreadHelper
        Dim DestFileName As String
        DestFileName = ""
        Dim args As ThreadArgsSaveDiskImage = e.Argument
        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)
        worker.ReportProgress(0, "WrittingTheDiskImage")
        'close the old image
        DI_CloseDiskImage()
        ' Disk number -1 together with the file name set here selects the working image file.
        DI_SetImageFilename(args.inputFile)
        DI_ProgressFuncReset()
        If DI_OpenDiskImage(-1, True, False) <> 0 Then
            threadHelper.ThreadHelperThrowSaveException(sender, gLocalize.GetString("CanNotOpenDiskImage"))
        End If
        If threadHelper.ThreadHelperCheckForCancel(sender, e) = True Then
            Exit Sub
        End If

        Dim compression As Integer
        compression = My.Settings.Compression
        ' A Compression setting of 1 is passed as 2; every other value goes to DI_SaveDiskImage
        ' unchanged.
        If compression = 1 Then compression = 2
        If DI_SaveDiskImage(args.outputFile, compression, True) <> 0 Then
            threadHelper.ThreadHelperThrowSaveException(sender, gLocalize.GetString("CanNotSaveDiskImage"))
        End If
        If threadHelper.ThreadHelperCheckForCancel(sender, e) = True Then
            Exit Sub
        End If
        DI_CloseDiskImage()
        If threadHelper.ThreadHelperCheckForCancel(sender, e) = True Then
            Exit Sub
        End If

    End Sub


    Private Sub BackgroundWorkerSaveDiskImage_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorkerSaveDiskImage.ProgressChanged
        FormProgressDeviceAccess.BaseProgressValue = e.ProgressPercentage
        FormProgressDeviceAccess.SingleProgressWatchStart()
        FormProgressDeviceAccess.LabelProgressPartialDescription.Text = gLocalize.GetString(CType(e.UserState, String))
    End Sub

    ''' <summary>
    ''' Sets ProgressError only for a successful save, which SaveDiskImageAs reads, and always
    ''' closes the progress form.
    ''' </summary>
    Private Sub BackgroundWorkerSaveDiskImage_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorkerSaveDiskImage.RunWorkerCompleted
        FormProgressDeviceAccess.SingleProgressWatchStop()
        FormProgressDeviceAccess.ProgressBarCompleteProgress.Value = FormProgressDeviceAccess.ProgressBarCompleteProgress.Maximum
        If e.Cancelled = True Then
            DI_CloseDiskImage()
        ElseIf Not (e.Error Is Nothing) Then
            DI_CloseDiskImage()
            MsgBox(gLocalize.GetString("CanNotSaveDiskImage"), MsgBoxStyle.Critical, gLocalize.GetString("AppName"))
        Else
            FormProgressDeviceAccess.ProgressError = FormProgressDeviceAccess.ProgressErrorType.Success
            MsgBox(gLocalize.GetString("DiskImageSavesSuccessFully"), MsgBoxStyle.Information, gLocalize.GetString("AppName"))
        End If
        FormProgressDeviceAccess.Close()
    End Sub
    ''' <summary>
    ''' Hands the single selected file to FormStartFile together with the volume, folder, disk and
    ''' working folder it needs. With more than one file selected it only shows a message.
    ''' </summary>
    Private Sub RunFile(ByVal startMethod As FormStartFile.startMethods)
        If ListView.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        If ListView.SelectedItems.Count = 1 Then
            Dim startFormular As FormStartFile
            startFormular = New FormStartFile
            startFormular.FileName = ListView.SelectedItems.Item(0).Text
            startFormular.SelectedDirectory = mSelectedDirectory
            startFormular.VolumeNum = mSelectedVolumeNumber
            startFormular.WorkingFolder = mWorkingFolder
            startFormular.DiskNum = mDiskNum
            startFormular.StartMethod = startMethod
            ' OK means an edited file was written back to the volume.
            If startFormular.ShowDialog(Me) = DialogResult.OK Then
                SetModifiedFlag()
                RefreshFiles(mSelectedDirectoryNode)
            End If
        Else
            MsgBox(gLocalize.GetString("SelectOnlyOneFile"), MsgBoxStyle.Information, gLocalize.GetString("AppName"))
        End If
    End Sub

    ''' <summary>
    ''' Selecting every item raises SelectedIndexChanged for each one, so ActivateListViewItem ends
    ''' in the multi-selection menu state.
    ''' </summary>
    Private Sub ToolStripMenuItemDeleteSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemDeleteSelectAll.Click
        Dim selectedItem As ListViewItem
        For Each selectedItem In ListView.Items
            selectedItem.Selected = True
        Next
    End Sub

    Private Sub ContextMenuItemOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContextMenuItemOpen.Click
        RunFile(FormStartFile.startMethods.Open)
    End Sub

    Private Sub ContextMenuItemCopyToHardDisk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContextMenuItemCopyToHardDisk.Click
        CopyItemToHardDisk()
    End Sub

    Private Sub ContextMenuItemEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContextMenuItemEdit.Click
        RunFile(FormStartFile.startMethods.Edit)
    End Sub

    Private Sub ContextMenuItemEditWithNotepad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContextMenuItemEditWithNotepad.Click
        RunFile(FormStartFile.startMethods.EditWithNotepad)
    End Sub

    Private Sub ContextMenuItemEditWithOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContextMenuItemEditWithOpen.Click
        RunFile(FormStartFile.startMethods.EditWithOpen)
    End Sub
#End Region

End Class
