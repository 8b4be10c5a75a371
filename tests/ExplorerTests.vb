Imports System.Reflection
Imports System.Windows.Forms

''' <summary>The device explorer's jobs, run through its own routines on a drive file (view only,
''' as the Explorer button opens it) or an extracted image (editable, as Open disk image opens it)
''' in a temporary SELNEDOR_DRIVES folder.</summary>
Public Class ExplorerTests
    Implements IDisposable

    ''' <summary>
    ''' These flags find instance fields and methods of any visibility, for the reflection on the
    ''' form's and the file dialog's private members.
    ''' </summary>
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
    ''' <summary>
    ''' MB is 1,048,576 as a Long, so values like 13 * MB stay Long.
    ''' </summary>
    Private Const MB As Long = 1L << 20
    ''' <summary>
    ''' Holds the working folder of each explorer opened in this test, which Dispose removes
    ''' afterwards.
    ''' </summary>
    Private ReadOnly mWorkingFolders As New List(Of String)

    ''' <summary>Removes the explorers' working folders, which only closing the form deletes.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' xUnit makes a new instance for each test and disposes it afterwards; the Exists filter
        ' skips folders that have already been deleted.
        For Each folder In mWorkingFolders.Where(AddressOf Directory.Exists)
            Directory.Delete(folder, True)
        Next
    End Sub

    ''' <summary>Drive 0 (32 MB) with volumes of 12 and 18 MB: README.TXT, \Docs\big.dat,
    ''' \Docs\small.txt and \Docs\Old\note.txt on the first, \Data\config.ini on the second.</summary>
    Private Shared Sub MakeCard(drives As TempDrives)
        DI_ProgressFuncReset()
        drives.AddDrive(0, 32 * MB)
        ' The two volumes take 12 + 18 = 30 MB of the 32 MB drive; they show up as VOLUME0 and
        ' VOLUME1.
        drives.FormatDrive(0, 12 * MB, 18 * MB)
        Assert.Equal(0, DI_OpenDiskImage(0, True, True))
        ' Parent folders are made before their children: \Docs first, then \Docs\Old.
        Assert.Equal(0, DI_CreateVolumeDir(0, "\Docs"))
        Assert.Equal(0, DI_CreateVolumeDir(0, "\Docs\Old"))
        Assert.Equal(0, DI_CreateVolumeDir(1, "\Data"))
        DI_CloseDiskImage()
        drives.WriteVolumeFile(0, 0, "\README.TXT", "hello")
        ' At 5000 bytes, big.dat is far bigger than small.txt (1 byte), so a sort by size has a
        ' plain order.
        drives.WriteVolumeFile(0, 0, "\Docs\big.dat", New String("x"c, 5000))
        drives.WriteVolumeFile(0, 0, "\Docs\small.txt", "s")
        drives.WriteVolumeFile(0, 0, "\Docs\Old\note.txt", "old note")
        ' VOLUME1 holds only Data\config.ini, so a copy of volume 0 alone leaves it out.
        drives.WriteVolumeFile(0, 1, "\Data\config.ini", "[x]")
    End Sub

    ''' <summary>
    ''' The explorer after its Load and Shown: on drive 0 as the Explorer button opens it (view
    ''' only), or on an extracted image as Open disk image opens it (editable).
    ''' </summary>
    Private Function OpenExplorer(Optional image As String = "") As FormDeviceExplorer
        ' When no image is given, the explorer works on this drive.
        GlobalSelectedDriveNumber = 0
        If image <> "" Then DI_SetImageFilename(image)
        Dim explorer As New FormDeviceExplorer()
        ' Selection and sorting work on the list's window.
        Assert.NotEqual(IntPtr.Zero, explorer.ListView.Handle)
        ' The same path serves as the original and the extracted image; an empty string leaves the
        ' explorer on the drive in view-only mode.
        explorer.OriginalDiskImageFileName = image
        explorer.ExtractedDiskImageFileName = image
        CallPrivate(explorer, "FormDeviceExplorer_Load", explorer, EventArgs.Empty)
        ' mWorkingFolder is read after Load, which creates it, and before Shown, so Dispose can
        ' delete it later.
        mWorkingFolders.Add(CStr(GetType(FormDeviceExplorer).GetField("mWorkingFolder", Flags).GetValue(explorer)))
        CallPrivate(explorer, "FormDeviceExplorer_Shown", explorer, EventArgs.Empty)
        Return explorer
    End Function

    ''' <summary>Drive 0 as the raw image that Open disk image extracts for the explorer.</summary>
    Private Shared Function ExtractImage(drives As TempDrives) As String
        ' The copy is what the editing tests change and what ListImage reads back; drive0.img
        ' itself stays as MakeCard left it.
        Dim image = Path.Combine(drives.Folder, "extracted.img")
        File.Copy(Path.Combine(drives.Folder, "drive0.img"), image)
        Return image
    End Function

    ''' <summary>The tree node of the volume and folders named.</summary>
    Private Shared Function Node(explorer As FormDeviceExplorer, ParamArray names() As String) As TreeNode
        ' Node is also the return variable; it walks down from the root, and First throws, failing
        ' the test, when a name is missing.
        Node = explorer.TreeView.Nodes(0)
        For Each name In names
            Dim parent = Node
            Node = parent.Nodes.Cast(Of TreeNode)().First(Function(child) child.Text = name)
        Next
    End Function

    ''' <summary>Activates the tree nodes of the volume and folders named in turn, as clicks do.</summary>
    Private Shared Sub Activate(explorer As FormDeviceExplorer, ParamArray names() As String)
        ' For names A, B, C this activates [A], then [A, B], then [A, B, C], so each level is
        ' clicked before its child is looked up.
        For i = 1 To names.Length
            Dim clicked = Node(explorer, names.Take(i).ToArray())
            explorer.TreeView.SelectedNode = clicked
            CallPrivate(explorer, "TreeView_AfterSelect", explorer.TreeView, New TreeViewEventArgs(clicked))
        Next
    End Sub

    ''' <summary>Selects the list items named, as clicks do.</summary>
    Private Shared Sub SelectItems(explorer As FormDeviceExplorer, ParamArray names() As String)
        ' Items not named are deselected, so no selection is left over from an earlier step.
        For Each item As ListViewItem In explorer.ListView.Items
            item.Selected = names.Contains(item.Text)
        Next
        ' This runs what a click on an item runs; on a folder item it moves mSelectedDirectoryNode
        ' onto that folder's node, as a later test relies on.
        CallPrivate(explorer, "ActivateListViewItem")
    End Sub

    ''' <summary>
    ''' The texts come in display order, which the sort checks compare directly.
    ''' </summary>
    Private Shared Function Listed(explorer As FormDeviceExplorer) As String()
        Return explorer.ListView.Items.Cast(Of ListViewItem)().Select(Function(item) item.Text).ToArray()
    End Function

    Private Shared Function FilesBelow(folder As String) As String()
        ' Strips the folder and its separator and sorts by ordinal order, so
        ' "VOLUME0/Docs/Old/note.txt" comes before "VOLUME0/Docs/big.dat" because 'O' (&H4F) is
        ' lower than 'b' (&H62).
        Return Directory.GetFiles(folder, "*", SearchOption.AllDirectories).Select(Function(f) f.Substring(folder.Length + 1)).OrderBy(Function(f) f, StringComparer.Ordinal).ToArray()
    End Function

    ''' <summary>
    ''' Runs action on this thread and answers the dialogs it shows meanwhile: the file dialog
    ''' chooses fileName, an input box gets input (Nothing cancels it) and message boxes get answer.
    ''' Returns the texts of the message boxes.
    ''' </summary>
    Private Shared Function AnswerDialogs(action As Action, Optional fileDialog As FileDialog = Nothing, Optional fileName As String = "",
                                          Optional input As String = Nothing, Optional answer As DialogResult = DialogResult.OK) As List(Of String)
        ' The timer is created inside the action that AnswerMessageBoxes runs, so its ticks fire
        ' in the message loops of the modal dialogs that action opens.
        Return AnswerMessageBoxes(
            Sub()
                Using watch As New Timer With {.Interval = 50}
                    AddHandler watch.Tick,
                        Sub()
                            ' The dialog's private form field holds its window; while that window
                            ' is visible, the dialog is waiting for a file name.
                            Dim shownDialog = If(fileDialog Is Nothing, Nothing, CType(GetType(CommonDialog).GetField("form", Flags).GetValue(fileDialog), Form))
                            If shownDialog IsNot Nothing AndAlso shownDialog.Visible Then
                                ' The file name is typed into the dialog's name box and the
                                ' Open/Save button is clicked, as a user would do.
                                CType(GetType(FileDialog).GetField("fileNameComboBox", Flags).GetValue(fileDialog), ComboBox).Text = fileName
                                CType(GetType(FileDialog).GetField("openSaveButton", Flags).GetValue(fileDialog), Button).PerformClick()
                            End If
                            ' An input box is taken to be any visible form with a TextBox and an
                            ' AcceptButton; ToList copies the list first, because closing a box
                            ' changes Application.OpenForms while it is being looked at.
                            For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible AndAlso f.Controls.OfType(Of TextBox)().Any() AndAlso f.AcceptButton IsNot Nothing).ToList()
                                If input Is Nothing Then
                                    ' Setting DialogResult on a modal form closes it, which
                                    ' cancels the input box.
                                    box.DialogResult = DialogResult.Cancel
                                Else
                                    box.Controls.OfType(Of TextBox)().First().Text = input
                                    box.AcceptButton.PerformClick()
                                End If
                            Next
                        End Sub
                    ' The timer is started before the action, so it is already ticking when the
                    ' first dialog blocks; the Using block stops it once the action returns.
                    watch.Start()
                    action()
                End Using
            End Sub, answer)
    End Function

    <Fact>
    Public Sub BrowsingListsVolumesFoldersAndFilesWithIconsAndSortsByAColumn()
        Using drives As New TempDrives()
            MakeCard(drives)
            Using explorer = OpenExplorer()
                ' Opening a volume must show no message box.
                Dim messages = AnswerMessageBoxes(Sub() Activate(explorer, "VOLUME0"))
                Assert.Empty(messages)
                Assert.Equal({"VOLUME0", "VOLUME1"}, explorer.TreeView.Nodes(0).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
                Assert.Equal({"Docs"}, Node(explorer, "VOLUME0").Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
                ' The list is not in sorted order here, so it is sorted before the comparison.
                Assert.Equal({"Docs", "README.TXT"}, Listed(explorer).OrderBy(Function(n) n))
                Dim readme = explorer.ListView.Items.Cast(Of ListViewItem)().First(Function(item) item.Text = "README.TXT")
                Assert.EndsWith(" KB", readme.SubItems(1).Text)
                ' The size column shows rounded KB text, while its Tag holds the exact byte count:
                ' 5 for "hello".
                Assert.Equal(5L, readme.SubItems(1).Tag)
                Assert.NotEqual("", readme.SubItems(2).Text)
                ' Each file has its own icon after the folder icon.
                Assert.Equal(1, readme.ImageIndex)
                ' Two images: the folder icon at index 0 and README.TXT's icon at index 1.
                Assert.Equal(2, explorer.ImageListFileIcons.Images.Count)
                Assert.Equal(4, explorer.ListView.Columns.Count)

                Activate(explorer, "VOLUME0", "Docs")
                Assert.Equal("Device > VOLUME0 > Docs", explorer.TextBoxAddress.Text)
                ' Column 1 is the size column; the first click sorts ascending (Old, small.txt at
                ' 1 byte, big.dat at 5000 bytes) and the second click reverses that order.
                CallPrivate(explorer, "ListView_ColumnClick", explorer.ListView, New ColumnClickEventArgs(1))
                Assert.Equal({"Old", "small.txt", "big.dat"}, Listed(explorer))
                CallPrivate(explorer, "ListView_ColumnClick", explorer.ListView, New ColumnClickEventArgs(1))
                Assert.Equal({"big.dat", "small.txt", "Old"}, Listed(explorer))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub CopyToTheHardDiskLandsInTheChosenFolder()
        Using drives As New TempDrives()
            MakeCard(drives)
            Using explorer = OpenExplorer()
                ' Each copy route gets its own empty folder, so each FilesBelow check sees only
                ' that route's files.
                Dim device = drives.NewFolder("device"), volume = drives.NewFolder("volume"), folder = drives.NewFolder("folder"), items = drives.NewFolder("items")
                Dim success = gLocalize.GetString("CopiedSuccessFully")
                ' A copy of the whole device puts each volume under a folder with its volume name.
                Assert.Equal({success}, AnswerMessageBoxes(Sub() explorer.CopyDeviceOrDiskImageToHardDisk(0, "", device, True)))
                Assert.Equal({"VOLUME0/Docs/Old/note.txt", "VOLUME0/Docs/big.dat", "VOLUME0/Docs/small.txt", "VOLUME0/README.TXT", "VOLUME1/Data/config.ini"}, FilesBelow(device))
                Assert.Equal({success}, AnswerMessageBoxes(Sub() explorer.CopyVolumeToHardDisk(0, "", 0, "\", volume)))
                Assert.Equal({"VOLUME0/Docs/Old/note.txt", "VOLUME0/Docs/big.dat", "VOLUME0/Docs/small.txt", "VOLUME0/README.TXT"}, FilesBelow(volume))
                ' A folder lands under its own name in the chosen one.
                Assert.Equal({success}, AnswerMessageBoxes(Sub() explorer.CopyFolderToHardDisk(0, "", 0, "\Docs\Old\", folder, True, False)))
                ' Only Old and its note land in the chosen folder, not Docs, the folder above it.
                Assert.Equal({"Old/note.txt"}, FilesBelow(folder))
                Assert.Equal("old note", File.ReadAllText(Path.Combine(folder, "Old", "note.txt")))

                Activate(explorer, "VOLUME0")
                SelectItems(explorer, "README.TXT", "Docs")
                ' The selected Docs folder is copied with its subfolders, and without the VOLUME0
                ' level above it.
                Assert.Equal({success}, AnswerMessageBoxes(Sub() CallPrivate(explorer, "CopyListViewItemsToHardDisk", 0, "", 0, items)))
                Assert.Equal({"Docs/Old/note.txt", "Docs/big.dat", "Docs/small.txt", "README.TXT"}, FilesBelow(items))
            End Using
        End Using
    End Sub

    ''' <summary>The names in folder directory of a volume of an image file, sorted.</summary>
    Private Shared Function ListImage(drives As TempDrives, image As String, volume As Integer, directory As String) As String()
        ' Drive number -1, as in the direct DI_OpenDiskImage(-1, ...) call below, works on the
        ' file just set here.
        DI_SetImageFilename(image)
        Return drives.ListVolume(-1, volume, directory)
    End Function

    <Fact>
    Public Sub CopyIntoAVolumeWritesTheFileAndMarksTheImageModified()
        Using drives As New TempDrives()
            MakeCard(drives)
            Dim image = ExtractImage(drives), hostFile = Path.Combine(drives.NewFolder("host"), "new.txt")
            File.WriteAllText(hostFile, "new")
            Using explorer = OpenExplorer(image)
                Activate(explorer, "VOLUME0", "Docs")
                ' The open dialog is given hostFile; no message box may appear.
                Assert.Empty(AnswerDialogs(Sub() CallPrivate(explorer, "CopyFileToVolume"), explorer.OpenFileDialog, hostFile))
                Assert.Contains("new.txt", Listed(explorer))
                ' A trailing "*" in the title marks the image as changed.
                Assert.EndsWith("*", explorer.Text)
                ' After a click on a folder item the list still shows the folder copied into.
                SelectItems(explorer, "Old")
                ' The same file is copied a second time, and afterwards new.txt appears only once
                ' in the list.
                Assert.Empty(AnswerDialogs(Sub() CallPrivate(explorer, "CopyFileToVolume"), explorer.OpenFileDialog, hostFile))
                Assert.Equal({"big.dat", "new.txt", "Old", "small.txt"}, Listed(explorer).OrderBy(Function(n) n))
            End Using
            ' The image file holds the copy even after the explorer is gone, so the file was
            ' written into the image itself.
            Assert.Equal({"big.dat", "new.txt", "Old", "small.txt"}, ListImage(drives, image, 0, "\Docs"))
        End Using
    End Sub

    <Fact>
    Public Sub NewFolderIsMadeOnlyWhenNamed()
        Using drives As New TempDrives()
            MakeCard(drives)
            Dim image = ExtractImage(drives)
            Using explorer = OpenExplorer(image)
                Activate(explorer, "VOLUME1")
                ' Cancelled: nothing changes.
                Assert.Empty(AnswerDialogs(Sub() CallPrivate(explorer, "NewFolder")))
                ' Cancelling the name leaves the image unchanged, so the title gets no "*".
                Assert.False(explorer.Text.EndsWith("*"))
                Assert.Empty(AnswerDialogs(Sub() CallPrivate(explorer, "NewFolder"), input:="Neu"))
                ' The new folder gets a node under VOLUME1, next to Data.
                Assert.Equal({"Data", "Neu"}, Node(explorer, "VOLUME1").Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).OrderBy(Function(n) n))
                Assert.Contains("Neu", Listed(explorer))
                Assert.EndsWith("*", explorer.Text)
            End Using
            Assert.Equal({"Data", "Neu"}, ListImage(drives, image, 1, "\"))
        End Using
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheFolderOfTheTreeOrTheSelectedItemsAfterYes()
        Using drives As New TempDrives()
            MakeCard(drives)
            Dim image = ExtractImage(drives)
            Using explorer = OpenExplorer(image)
                Activate(explorer, "VOLUME0", "Docs")
                ' Select all is offered once an item is selected.
                SelectItems(explorer, "big.dat")
                ' Select all selects all three items in Docs: Old, big.dat and small.txt.
                explorer.ToolStripMenuItemDeleteSelectAll.PerformClick()
                Assert.Equal(3, explorer.ListView.SelectedItems.Count)
                Dim question = gLocalize.GetString("DeleteFiles")
                ' Answering No to the question deletes nothing and leaves the image unchanged.
                Assert.Equal({question}, AnswerMessageBoxes(Sub() CallPrivate(explorer, "DeleteFileOrFolder"), DialogResult.No))
                Assert.False(explorer.Text.EndsWith("*"))

                Activate(explorer, "VOLUME0", "Docs", "Old")
                ' With no items selected, Delete acts on the folder selected in the tree,
                ' \Docs\Old.
                AnswerMessageBoxes(Sub() CallPrivate(explorer, "DeleteFileOrFolder"), DialogResult.Yes)
                Assert.EndsWith("*", explorer.Text)
                ' The image is read while the explorer is still open, so the delete has already
                ' been written to it.
                Assert.Equal({"big.dat", "small.txt"}, ListImage(drives, image, 0, "\Docs"))
                Assert.Equal({"big.dat", "small.txt"}, Listed(explorer).OrderBy(Function(n) n))

                SelectItems(explorer, "big.dat")
                explorer.ToolStripMenuItemDeleteSelectAll.PerformClick()
                ' The Delete key asks the same question as the menu; answering Yes removes both
                ' remaining files.
                Assert.Equal({question}, AnswerMessageBoxes(Sub() CallPrivate(explorer, "ListView_KeyDown", explorer.ListView, New KeyEventArgs(Keys.Delete)), DialogResult.Yes))
                Assert.Empty(Listed(explorer))
            End Using
            Assert.Empty(ListImage(drives, image, 0, "\Docs"))
        End Using
    End Sub

    <Fact>
    Public Sub DeletingListedFoldersKeepsTheShownFolder()
        Using drives As New TempDrives()
            MakeCard(drives)
            Dim image = ExtractImage(drives)
            DI_SetImageFilename(image)
            Assert.Equal(0, DI_OpenDiskImage(-1, True, True))
            ' A \Docs\Docs folder and \Docs\z.txt are added straight on the image, before the
            ' explorer opens it.
            Assert.Equal(0, DI_CreateVolumeDir(0, "\Docs\Docs"))
            DI_CloseDiskImage()
            drives.WriteVolumeFile(-1, 0, "\Docs\z.txt", "z")
            Using explorer = OpenExplorer(image)
                Activate(explorer, "VOLUME0", "Docs")
                ' A folder named like the shown one, listed before another item.
                SelectItems(explorer, "Docs", "z.txt")
                ' The only message box is the question; after the delete the list still shows
                ' \Docs.
                Assert.Single(AnswerMessageBoxes(Sub() CallPrivate(explorer, "DeleteFileOrFolder"), DialogResult.Yes))
                Assert.Equal({"big.dat", "Old", "small.txt"}, Listed(explorer).OrderBy(Function(n) n))
                ' A folder alone, onto whose node the click moved mSelectedDirectoryNode.
                SelectItems(explorer, "Old")
                Assert.Single(AnswerMessageBoxes(Sub() CallPrivate(explorer, "DeleteFileOrFolder"), DialogResult.Yes))
                ' The address stays on Docs, and does not move to the deleted folder's node.
                Assert.Equal("Device > VOLUME0 > Docs", explorer.TextBoxAddress.Text)
                Assert.Equal({"big.dat", "small.txt"}, Listed(explorer).OrderBy(Function(n) n))
            End Using
            Assert.Equal({"big.dat", "small.txt"}, ListImage(drives, image, 0, "\Docs"))
        End Using
    End Sub

    <Fact>
    Public Sub ClosingAChangedImageOffersTheSaveAndWritesTheImage()
        Using drives As New TempDrives()
            MakeCard(drives)
            ' The image is saved under a new name, saved.eo2, in the drives folder.
            Dim image = ExtractImage(drives), saved = Path.Combine(drives.Folder, "saved.eo2")
            Using explorer = OpenExplorer(image)
                Activate(explorer, "VOLUME1")
                ' The new folder marks the image as changed, so closing the form asks about
                ' saving.
                AnswerDialogs(Sub() CallPrivate(explorer, "NewFolder"), input:="Saved")
                Dim closing As New FormClosingEventArgs(CloseReason.UserClosing, False)
                ' The closing handler is called directly: Yes answers the question, and the save
                ' dialog gets the saved path.
                Dim messages = AnswerDialogs(Sub() CallPrivate(explorer, "FormDeviceExplorer_FormClosing", explorer, closing), explorer.SaveFileDialog, saved, answer:=DialogResult.Yes)
                ' The two messages come in this order: the unsaved question, then the success
                ' message.
                Assert.Equal({gLocalize.GetString("DiskImageNotSaved"), gLocalize.GetString("DiskImageSavesSuccessFully")}, messages)
                Assert.False(closing.Cancel)
                Assert.False(explorer.Text.EndsWith("*"))
            End Using
            ' Once the image is saved, the extracted copy no longer exists.
            Assert.False(File.Exists(image))
            Assert.Equal({"Data", "Saved"}, ListImage(drives, saved, 1, "\"))
        End Using
    End Sub

    <Fact>
    Public Sub AnEditWithNotepadIsWrittenBackAndMarksTheImageModified()
        Using drives As New TempDrives()
            MakeCard(drives)
            Dim image = ExtractImage(drives), host = drives.NewFolder("host"), folder = Environment.CurrentDirectory
            ' The editor that the start finds in the current folder: open for a moment, it adds a
            ' line to the file.
            Dim editor = Path.Combine(host, "Notepad.exe")
            ' This shell script waits one second, then appends a line "edited" to the file passed
            ' as its first argument.
            File.WriteAllText(editor, "#!/bin/sh" & vbLf & "sleep 1" & vbLf & "echo edited >> ""$1""" & vbLf)
            ' The script needs the execute bit to run; WaitForExit makes sure chmod has finished
            ' before the explorer starts it.
            Process.Start("chmod", "+x " & editor).WaitForExit()
            Try
                Environment.CurrentDirectory = host
                Using explorer = OpenExplorer(image)
                    Activate(explorer, "VOLUME0")
                    SelectItems(explorer, "README.TXT")
                    ' No message box may appear, and the title's "*" shows that the editor's
                    ' change was written back into the image.
                    Assert.Empty(AnswerMessageBoxes(Sub() CallPrivate(explorer, "RunFile", FormStartFile.startMethods.EditWithNotepad)))
                    Assert.EndsWith("*", explorer.Text)
                End Using
            Finally
                ' The current folder is restored even when an assertion fails, so later tests run
                ' in the usual folder.
                Environment.CurrentDirectory = folder
            End Try
            Dim edited = Path.Combine(host, "README.TXT")
            DI_SetImageFilename(image)
            Assert.Equal(0, DI_OpenDiskImage(-1, True, True))
            ' README.TXT is copied back out of the image into the host folder, so its contents can
            ' be checked.
            Assert.Equal(0, DI_CopyFileFromVolume(0, edited, "\README.TXT", True))
            DI_CloseDiskImage()
            ' "hello" has no newline, so echo's "edited" plus a line feed gives "helloedited"
            ' followed by vbLf.
            Assert.Equal("hello" & "edited" & vbLf, File.ReadAllText(edited))
        End Using
    End Sub

    <Fact>
    Public Sub ViewOnlyDeviceOffersNoChanges()
        Using drives As New TempDrives()
            MakeCard(drives)
            Using explorer = OpenExplorer()
                Activate(explorer, "VOLUME0")
                SelectItems(explorer, "README.TXT")
                ' In view-only mode, Open and Copy to hard disk stay enabled, while every editing
                ' item is disabled.
                Assert.True(explorer.ContextMenuItemOpen.Enabled)
                Assert.True(explorer.ContextMenuItemCopyToHardDisk.Enabled)
                Assert.False(explorer.ContextMenuItemDelete.Enabled)
                Assert.False(explorer.ContextMenuItemEdit.Enabled)
                Assert.False(explorer.ContextMenuItemEditWithNotepad.Enabled)
                Assert.False(explorer.ContextMenuItemEditWithOpen.Enabled)
                ' Nor does the Delete key.
                Assert.Empty(AnswerMessageBoxes(Sub() CallPrivate(explorer, "ListView_KeyDown", explorer.ListView, New KeyEventArgs(Keys.Delete)), DialogResult.Yes))
            End Using
            ' The drive file is unchanged: its root still holds only Docs and README.TXT.
            Assert.Equal({"Docs", "README.TXT"}, drives.ListVolume(0, 0, "\"))
        End Using
    End Sub

    <Fact>
    Public Sub PathsOutsideTheWorkingFolderAreRefused()
        ' A working folder as the explorer's Load makes it.
        Dim work = Path.Combine(Path.GetTempPath(), "work") & Path.DirectorySeparatorChar
        ' IsPathInsideFolder is a private Shared method, so it is invoked with Nothing as the
        ' target and takes the folder first, then the candidate path.
        Dim check = GetType(FormDeviceExplorer).GetMethod("IsPathInsideFolder", BindingFlags.Static Or BindingFlags.NonPublic)
        Dim inside = Function(candidate As String) CBool(check.Invoke(Nothing, {work, candidate}))
        Assert.True(inside(work & "README.TXT"))
        ' The folder itself counts as inside.
        Assert.True(inside(work))
        ' The path climbs out through "..", so it is refused even though its text starts with the
        ' folder.
        Assert.False(inside(work & ".." & Path.DirectorySeparatorChar & "README.TXT"))
        ' work2 starts with the same letters as "work" but is a sibling folder, so a plain prefix
        ' match would not be enough to refuse it.
        Assert.False(inside(Path.Combine(Path.GetTempPath(), "work2", "README.TXT")))
    End Sub

    <Fact>
    Public Sub AFullVolumeRefusesTheCopyAndLeavesTheImageUnmodified()
        Using drives As New TempDrives()
            MakeCard(drives)
            Dim image = ExtractImage(drives), hostFile = Path.Combine(drives.NewFolder("host"), "huge.bin")
            Using huge = File.Create(hostFile)
                ' At 13 MB, this file is bigger than the whole 12 MB of VOLUME0.
                huge.SetLength(13 * MB)
            End Using
            Using explorer = OpenExplorer(image)
                Activate(explorer, "VOLUME0")
                Dim messages = AnswerDialogs(Sub() CallPrivate(explorer, "CopyFileToVolume"), explorer.OpenFileDialog, hostFile)
                ' The only message box is the not-enough-space message.
                Assert.Equal({gLocalize.GetString("NotEnoughDiskSpace")}, messages)
                Assert.False(explorer.Text.EndsWith("*"))
            End Using
            ' The root of volume 0 on the image is unchanged.
            Assert.Equal({"Docs", "README.TXT"}, ListImage(drives, image, 0, "\"))
        End Using
    End Sub
End Class
