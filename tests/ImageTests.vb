Imports System.ComponentModel
Imports System.Reflection
Imports System.Windows.Forms

''' <summary>Get image, restore image and open image of the main window, run through its own
''' routines and dialogs on drive files in a temporary SELNEDOR_DRIVES folder.</summary>
Public Class ImageTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
    ''' <summary>
    ''' One mebibyte: 1L &lt;&lt; 20 = 1,048,576 bytes. Because it is a Long, products such as 32 *
    ''' MB and 17 * MB are worked out in Long arithmetic.
    ''' </summary>
    Private Const MB As Long = 1L << 20

    ''' <summary>What the dialogs of one run showed.</summary>
    Private Class DialogRun
        ''' <summary>
        ''' The texts of the message boxes shown during the run, as AnswerMessageBoxes returns them.
        ''' The list is set only after the action has returned.
        ''' </summary>
        Public Messages As List(Of String)
        ''' <summary>
        ''' Set by the timer as soon as a visible FormRestoreImage is found, so a test can tell
        ''' whether the program asked for the restore method.
        ''' </summary>
        Public RestoreDialogShown As Boolean
        Public ExplorerShown As Boolean
        ''' <summary>
        ''' Filled on the explorer's Shown event: first the volume names, then the names in the
        ''' first volume's root.
        ''' </summary>
        Public Explorer As New List(Of String)
    End Class

    ''' <summary>
    ''' Runs action on this thread and answers the program's dialogs meanwhile: the file dialog
    ''' chooses fileName, FormRestoreImage takes the method and OK, the explorer (once shown and
    ''' filled) gives the names of its volumes and of the first volume's root, then closes;
    ''' message boxes get answer.
    ''' </summary>
    Private Shared Function RunDialogs(action As Action, Optional fileDialog As FileDialog = Nothing, Optional fileName As String = "",
                                       Optional adaptSize As Boolean = False, Optional answer As DialogResult = DialogResult.OK) As DialogRun
        ' fileChosen makes the file dialog be filled and confirmed at most once per run. The timer
        ' keeps ticking while the dialog may still read as visible.
        Dim run As New DialogRun, fileChosen = False
        ' This is the default instance of the explorer form, which the program also uses, so the
        ' Shown handler below sees the explorer that the program itself shows.
        Dim explorer = Global.SelneDor.My.MyProject.Forms.FormDeviceExplorer
        Dim listExplorer As EventHandler = Sub()
                                               run.ExplorerShown = True
                                               ' The first top-level tree node is taken as the
                                               ' device. Its child nodes are the volumes whose
                                               ' texts are collected.
                                               Dim device = explorer.TreeView.Nodes(0)
                                               run.Explorer.AddRange(device.Nodes.Cast(Of TreeNode)().Select(Function(node) node.Text))
                                               If device.Nodes.Count > 0 Then
                                                   ' Fills the list view with the root of the first
                                                   ' volume before its items are read. If there is no
                                                   ' volume, this step is skipped and Explorer holds
                                                   ' only the volume names.
                                                   explorer.RefreshFiles(device.Nodes(0))
                                                   run.Explorer.AddRange(explorer.ListView.Items.Cast(Of ListViewItem)().Select(Function(item) item.Text))
                                               End If
                                               ' Close is posted instead of called, so it runs
                                               ' after the Shown handler has returned and the form
                                               ' has finished showing.
                                               explorer.BeginInvoke(New Action(AddressOf explorer.Close))
                                           End Sub
        AddHandler explorer.Shown, listExplorer
        Try
            run.Messages = AnswerMessageBoxes(
                Sub()
                    ' A Windows Forms timer ticks on this thread through the message loop that
                    ' modal dialogs and message boxes run. That lets it answer the dialogs the
                    ' action opens while the action itself is blocked inside them. It checks every
                    ' 50 ms.
                    Using watch As New Timer With {.Interval = 50}
                        AddHandler watch.Tick,
                            Sub()
                                ' Reads the dialog's form from the non-public field "form"
                                ' declared on CommonDialog. With no fileDialog given, shownDialog
                                ' stays Nothing and no file is chosen.
                                Dim shownDialog = If(fileDialog Is Nothing, Nothing, CType(GetType(CommonDialog).GetField("form", Flags).GetValue(fileDialog), Form))
                                If Not fileChosen AndAlso shownDialog IsNot Nothing AndAlso shownDialog.Visible Then
                                    fileChosen = True
                                    ' Types fileName into the dialog's name box and clicks its
                                    ' open/save button, the way a user would.
                                    CType(GetType(FileDialog).GetField("fileNameComboBox", Flags).GetValue(fileDialog), ComboBox).Text = fileName
                                    CType(GetType(FileDialog).GetField("openSaveButton", Flags).GetValue(fileDialog), Button).PerformClick()
                                End If
                                ' ToList copies the matching forms first, because clicking OK can
                                ' close a dialog and change Application.OpenForms during the loop.
                                For Each restoreDialog In Application.OpenForms.OfType(Of FormRestoreImage)().Where(Function(f) f.Visible).ToList()
                                    run.RestoreDialogShown = True
                                    ' Exactly one method is checked: adaptSize True picks "adapted
                                    ' to the size", False picks "bit by bit".
                                    restoreDialog.RadioButtonAdaptSize.Checked = adaptSize
                                    restoreDialog.RadioButtonBitByBit.Checked = Not adaptSize
                                    restoreDialog.ButtonOK.PerformClick()
                                Next
                            End Sub
                        ' The timer starts before the action, so the first tick can come while the
                        ' action waits in its first dialog. Using disposes the timer when the
                        ' action returns, so no tick outlives the run.
                        watch.Start()
                        action()
                    End Using
                End Sub, answer)
        Finally
            ' The handler is removed even when the action throws, so a later run on the shared
            ' explorer instance does not add to this run's list.
            RemoveHandler explorer.Shown, listExplorer
        End Try
        Return run
    End Function

    ''' <summary>Drive 0 (32 MB) with volumes of 12 and 18 MB and files on both.</summary>
    Private Shared Sub MakeCard(drives As TempDrives)
        ' Every close of a progress dialog leaves the library's cancel request set.
        DI_ProgressFuncReset()
        drives.AddDrive(0, 32 * MB)
        ' 12 + 18 = 30 MB of the 32 MB drive go to the two volumes.
        drives.FormatDrive(0, 12 * MB, 18 * MB)
        drives.WriteVolumeFile(0, 0, "\ALPHA.TXT", "alpha")
        ' The folder DOCS is made through the program's own disk-image calls, which return 0 on
        ' success, rather than through TempDrives.
        Assert.Equal(0, DI_OpenDiskImage(0, True, True))
        Assert.Equal(0, DI_CreateVolumeDir(0, "\DOCS"))
        ' The image is closed before TempDrives writes to drive 0 again, this time into the new
        ' DOCS folder.
        DI_CloseDiskImage()
        drives.WriteVolumeFile(0, 0, "\DOCS\NOTE.TXT", "note")
        ' The card now holds what AssertCardFiles expects: ALPHA.TXT and DOCS\NOTE.TXT on volume
        ' 0, and BETA.TXT on volume 1.
        drives.WriteVolumeFile(0, 1, "\BETA.TXT", "beta")
    End Sub

    ''' <summary>Gets an image of drive 0 as the toolbar does, the main window after a refresh.</summary>
    Private Shared Function GetImage(form As FormMain, image As String) As DialogRun
        ' The refresh worker fills gDriveInformationTable and the drive tree. The tests below read
        ' drive 0 from that table after taking the image.
        RunWorker(form, "BackgroundWorkerRefreshDriveList")
        GlobalSelectedDriveNumber = 0
        ' EOI_CreateImage opens CommonDialogSave, which RunDialogs answers with the image path.
        Return RunDialogs(Sub() CallPrivate(form, "EOI_CreateImage"), form.CommonDialogSave, image)
    End Function

    ''' <summary>Restores image onto drive number as the toolbar does.</summary>
    Private Shared Function RestoreImage(form As FormMain, number As Integer, image As String, adaptSize As Boolean, Optional answer As DialogResult = DialogResult.OK) As DialogRun
        GlobalSelectedDriveNumber = number
        ' CommonDialogOpen is answered with the image path. The restore dialog, if shown, gets the
        ' method from adaptSize, and any question box gets answer.
        Return RunDialogs(Sub() CallPrivate(form, "EOI_RestoreImage"), form.CommonDialogOpen, image, adaptSize, answer)
    End Function

    ''' <summary>
    ''' Checks that the drive holds the card MakeCard wrote: the root listings in the order shown
    ''' and each file's text.
    ''' </summary>
    Private Shared Sub AssertCardFiles(drives As TempDrives, number As Integer)
        Assert.Equal({"ALPHA.TXT", "DOCS"}, drives.ListVolume(number, 0, "\"))
        Assert.Equal("alpha", drives.ReadVolumeFile(number, 0, "\ALPHA.TXT"))
        Assert.Equal("note", drives.ReadVolumeFile(number, 0, "\DOCS\NOTE.TXT"))
        Assert.Equal({"BETA.TXT"}, drives.ListVolume(number, 1, "\"))
        Assert.Equal("beta", drives.ReadVolumeFile(number, 1, "\BETA.TXT"))
    End Sub

    ''' <summary>Writes the MBR partition type of partition index of drive number.</summary>
    Private Shared Sub SetPartitionType(drives As TempDrives, number As Integer, index As Integer, type As Byte)
        ' TempDrives keeps drive n as the file drive<n>.img in its folder.
        Using drive As New FileStream(Path.Combine(drives.Folder, "drive" & number & ".img"), FileMode.Open)
            ' The MBR partition table starts at 0x1BE, each entry is 16 bytes, and the type byte
            ' is at offset 4. For index 1 that gives 0x1BE + 16 + 4 = 466.
            drive.Position = &H1BE + 16 * index + 4
            drive.WriteByte(type)
        End Using
    End Sub

    ''' <summary>
    ''' Reads the first count bytes of a drive file. The tests use 1024 bytes to check that a
    ''' drive's start is still all zero, and 32 MB to compare whole cards.
    ''' </summary>
    Private Shared Function ReadBytes(drives As TempDrives, number As Integer, count As Integer) As Byte()
        Using drive As New FileStream(Path.Combine(drives.Folder, "drive" & number & ".img"), FileMode.Open, FileAccess.Read)
            Dim bytes(count - 1) As Byte
            drive.Read(bytes, 0, count)
            Return bytes
        End Using
    End Function

    <Fact>
    Public Sub GetImageThenRestoreBitByBitGivesTheCardBackOnABiggerDrive()
        ' Compression is a shared setting, so the old value is kept here and put back in the
        ' Finally below, even if the image step fails.
        Dim compression = SelneDor.My.MySettings.Default.Compression
        Using drives As New TempDrives()
            MakeCard(drives)
            drives.AddDrive(1, 48 * MB)
            Dim image = Path.Combine(drives.Folder, "card.eo2")
            Using form = StartMainForm()
                SelneDor.My.MySettings.Default.Compression = 1
                Try
                    Assert.Equal({gLocalize.GetString("ImageCreatedSuccessfully")}, GetImage(form, image).Messages)
                Finally
                    SelneDor.My.MySettings.Default.Compression = compression
                End Try
                ' Compressed as Options asks, with the card's own sizes in bytes in its description.
                Assert.InRange(New FileInfo(image).Length, 1, 4 * MB)
                ' The description file sits beside the image with ".TXT" appended, for example
                ' card.eo2.TXT.
                Dim description = File.ReadAllLines(image & ".TXT")
                Assert.Contains("Size:                              " & (32 * MB) & " bytes", description)
                ' The expected sizes come from the program's own table for drive 0, so the test
                ' does not depend on the exact format overhead.
                Assert.Contains("Volume size:                       " & gDriveInformationTable(0).Volumes(1).DataSize & " bytes", description)
                Assert.Contains("Free volume space:                 " & gDriveInformationTable(0).Volumes(1).FreeSize & " bytes", description)

                ' Drive 1 has 48 MB, which is 16 MB more than the card; False picks bit by bit.
                Dim run = RestoreImage(form, 1, image, False)
                Assert.True(run.RestoreDialogShown)
                Assert.Equal({gLocalize.GetString("RestoreImageSuccessFull")}, run.Messages)
                AssertCardFiles(drives, 1)
                ' Bit by bit: the partitions keep the image's sizes.
                Assert.Equal(2, gDriveInformationTable(1).PartitionCnt)
                Assert.Equal(gDriveInformationTable(0).Partitions(1).PartitionSize, gDriveInformationTable(1).Partitions(1).PartitionSize)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub GetImageThenRestoreAdaptedToTheSizeFillsABiggerDriveWithTheCard()
        Using drives As New TempDrives()
            MakeCard(drives)
            drives.AddDrive(1, 48 * MB)
            Dim image = Path.Combine(drives.Folder, "card.eo2")
            Using form = StartMainForm()
                GetImage(form, image)
                ' The sizes of the card's two partitions as imaged are kept as an array, to
                ' compare with drive 1 after the restore.
                Dim imagePartitions = gDriveInformationTable(0).Partitions.Take(2).Select(Function(p) p.PartitionSize).ToArray()

                Dim run = RestoreImage(form, 1, image, True)
                Assert.Equal({gLocalize.GetString("RestoreImageSuccessFull")}, run.Messages)
                AssertCardFiles(drives, 1)
                Assert.Equal({"VOLUME0", "VOLUME1"}, gDriveInformationTable(1).Volumes.Take(2).Select(Function(v) v.VolumeName))
                ' The first partition keeps its size (to a cylinder of the card), the last one takes the
                ' 16 MB more of the card.
                Assert.InRange(gDriveInformationTable(1).Partitions(0).PartitionSize, imagePartitions(0), imagePartitions(0) + MB)
                Assert.InRange(gDriveInformationTable(1).Partitions(1).PartitionSize, imagePartitions(1) + 16 * MB, imagePartitions(1) + 17 * MB)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub OpenImageShowsItsVolumesAndFilesInTheExplorerAndACancelledOneShowsNothing()
        Using drives As New TempDrives()
            MakeCard(drives)
            Dim image = Path.Combine(drives.Folder, "card.eo2")
            Using form = StartMainForm()
                GetImage(form, image)

                ' As the command-line argument opens it.
                Dim run = RunDialogs(Sub() CallPrivate(form, "EOI_OpenDiskImage", image))
                ' A successful open shows no message box.
                Assert.Empty(run.Messages)
                ' The first two entries are the volume names. The root names come from the list
                ' view in an order the test does not rely on, so they are sorted before comparing.
                Assert.Equal({"VOLUME0", "VOLUME1", "ALPHA.TXT", "DOCS"}, run.Explorer.Take(2).Concat(run.Explorer.Skip(2).OrderBy(Function(name) name)))

                ' Cancel closes the progress dialog at once: the explorer must not open the last image.
                Dim progress = Global.SelneDor.My.MyProject.Forms.FormProgressDeviceAccess
                ' Clicks Cancel as soon as the progress form is shown.
                Dim cancel As EventHandler = Sub() progress.ButtonCancel.PerformClick()
                AddHandler progress.Shown, cancel
                Try
                    run = RunDialogs(Sub() CallPrivate(form, "EOI_OpenDiskImage", image))
                Finally
                    RemoveHandler progress.Shown, cancel
                End Try
                Assert.False(run.ExplorerShown)
                ' Waits for the extract worker, pumping messages so its completion can run, before
                ' End Using disposes the form.
                While form.BackgroundWorkerExtractDiskImage.IsBusy
                    Application.DoEvents()
                End While
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub AnUnsupportedCardIsSavedAndRestoredOnlyWhenTheUserAgrees()
        Using drives As New TempDrives()
            MakeCard(drives)
            ' Gives partition 1 of drive 0 type 0x83. The question asserted below shows that the
            ' program then treats the card as unsupported.
            SetPartitionType(drives, 0, 1, &H83)
            drives.AddDrive(1, 48 * MB)
            Dim image = Path.Combine(drives.Folder, "card.eo2")
            Using form = StartMainForm()
                Dim question = gLocalize.GetString("DeviceNotSupported") & vbCrLf & vbCrLf & gLocalize.GetString("ImageWarning")
                RunWorker(form, "BackgroundWorkerRefreshDriveList")
                GlobalSelectedDriveNumber = 0
                ' Answering No gives only the question, and no image file is written.
                Assert.Equal({question}, RunDialogs(Sub() CallPrivate(form, "EOI_CreateImage"), form.CommonDialogSave, image, answer:=DialogResult.No).Messages)
                Assert.False(File.Exists(image))
                ' Answering Yes gives the question followed by the success message.
                Assert.Equal({question, gLocalize.GetString("ImageCreatedSuccessfully")}, RunDialogs(Sub() CallPrivate(form, "EOI_CreateImage"), form.CommonDialogSave, image, answer:=DialogResult.Yes).Messages)

                ' Restoring asks a different question than getting the image.
                question = gLocalize.GetString("DiskImageNotSupported") & vbCrLf & vbCrLf & gLocalize.GetString("ImageWarning")
                Dim run = RestoreImage(form, 1, image, True, DialogResult.No)
                Assert.Equal({question}, run.Messages)
                ' Drive 1 is new, so its first 1024 bytes staying zero shows that nothing, not
                ' even an MBR, was written after No.
                Assert.All(ReadBytes(drives, 1, 1024), Sub(b) Assert.Equal(0, b))
                ' Yes restores it bit by bit, without asking for the method.
                run = RestoreImage(form, 1, image, True, DialogResult.Yes)
                Assert.False(run.RestoreDialogShown)
                Assert.Equal({question, gLocalize.GetString("RestoreImageSuccessFull")}, run.Messages)
                ' Compares the 32 MB card with the first 32 MB of the 48 MB drive 1, byte for
                ' byte. CInt works because 33,554,432 fits in an Integer.
                Assert.True(ReadBytes(drives, 0, CInt(32 * MB)).SequenceEqual(ReadBytes(drives, 1, CInt(32 * MB))))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub RestoreRefusesAnImageThatDoesNotFitTheCard()
        Using drives As New TempDrives()
            MakeCard(drives)
            ' A 17 MB file on the 18 MB volume 1 puts more data in the volumes than the 16 MB
            ' drive 2 can hold.
            drives.WriteVolumeFile(0, 1, "\BIG.BIN", New String("x"c, CInt(17 * MB)))
            drives.AddDrive(2, 16 * MB)
            Dim image = Path.Combine(drives.Folder, "card.eo2")
            ' The expected text puts the size, here 17 MB, between the two localized halves.
            Dim tooSmall = gLocalize.GetString("DeviceToSmall_1") & " 17 MB " & gLocalize.GetString("DeviceToSmall_2")
            Using form = StartMainForm()
                GetImage(form, image)
                ' A supported image needs room for the data in its volumes.
                Dim run = RestoreImage(form, 2, image, True)
                ' The program refuses before asking for the method.
                Assert.False(run.RestoreDialogShown)
                Assert.Equal({tooSmall}, run.Messages)

                ' An unsupported one needs room for its whole disk.
                SetPartitionType(drives, 0, 1, &H83)
                Assert.Equal(0, DI_OpenDiskImage(0, True, True))
                ' Saves the image again, overwriting it, so that it now holds the card with the
                ' unsupported partition type.
                Assert.Equal(0, DI_SaveDiskImage(image, 0, True))
                DI_CloseDiskImage()
                ' Yes answers the unsupported question. The whole 32 MB disk is then needed, and
                ' drive 2 has only 16 MB.
                run = RestoreImage(form, 2, image, False, DialogResult.Yes)
                ' Last() is used because the question comes before the refusal.
                Assert.Equal(gLocalize.GetString("DeviceToSmall_1") & " 32 MB " & gLocalize.GetString("DeviceToSmall_2"), run.Messages.Last())
                ' Nothing was written to drive 2.
                Assert.All(ReadBytes(drives, 2, 1024), Sub(b) Assert.Equal(0, b))
            End Using
        End Using
    End Sub

    ''' <summary>Open image and restore adapted to the size each unpack the image to a temporary
    ''' file, which a cancel after the unpack deletes.</summary>
    <Fact>
    Public Sub ACancelAfterTheUnpackLeavesNoTemporaryImage()
        Using drives As New TempDrives(), form = StartMainForm()
            ' A 1 MB drive keeps the image and its unpack small.
            drives.AddDrive(0, MB)
            Dim image = Path.Combine(drives.Folder, "card.eo2")
            Assert.Equal(0, DI_OpenDiskImage(0, True, True))
            Assert.Equal(0, DI_SaveDiskImage(image, 0, True))
            DI_CloseDiskImage()
            Dim worker As New BackgroundWorker With {.WorkerReportsProgress = True, .WorkerSupportsCancellation = True}
            ' CancelAsync runs before DoWork, so CancellationPending is already set when the
            ' handler checks it. WorkerSupportsCancellation is True so that this call is allowed.
            worker.CancelAsync()
            Dim work As New DoWorkEventArgs(image)
            ' The DoWork handler is called directly on this thread, with the image path as its
            ' Argument.
            CallPrivate(form, "BackgroundWorkerExtractDiskImage_DoWork", worker, work)
            ' Cancel set on the event args shows that the handler stopped because of the cancel.
            Assert.True(work.Cancel)
            ' The unpacked file, the current image file, is gone.
            Assert.NotEqual(0, DI_OpenDiskImage(-1, True, True))

            GlobalSelectedDriveNumber = 0
            work = New DoWorkEventArgs(Nothing)
            ' Restores adapted to the size onto drive 0, with the same already-cancelled worker.
            CallPrivate(form, "EOI_RestoreDiskImageAdaptSize", image, eoiForcedUsedDiskGeometry.EOI, worker, work)
            Assert.True(work.Cancel)
            Assert.NotEqual(0, DI_OpenDiskImage(-1, True, True))
        End Using
    End Sub

    <Fact>
    Public Sub OpenImageReportsAMissingFileAndAFileThatIsNoImage()
        Using drives As New TempDrives()
            ' missing is never created; notAnImage exists but holds only text.
            Dim missing = Path.Combine(drives.Folder, "missing.eo2"), notAnImage = Path.Combine(drives.Folder, "text.eo2")
            File.WriteAllText(notAnImage, "no image")
            Using form = StartMainForm()
                Dim run = RunDialogs(Sub() CallPrivate(form, "EOI_OpenDiskImage", missing))
                ' The message puts the missing path between the two localized halves.
                Assert.Equal({gLocalize.GetString("DiskImageNotFound1") & " " & missing & " " & gLocalize.GetString("DiskImageNotFound2")}, run.Messages)
                run = RunDialogs(Sub() CallPrivate(form, "EOI_OpenDiskImage", notAnImage))
                Assert.Equal({gLocalize.GetString("RestoreImageError")}, run.Messages)
                ' A file that is not an image must not open the explorer.
                Assert.False(run.ExplorerShown)
            End Using
        End Using
    End Sub
End Class
