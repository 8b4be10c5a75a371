Imports System.Windows.Forms

''' <summary>The Partitions tab of the main window in advanced mode and its partition properties
''' dialog, run through the program's own handlers on drive files in a temporary SELNEDOR_DRIVES
''' folder.</summary>
Public Class PartitionTests

    <Fact>
    Public Sub AdvancedLayoutWithApplicationDataIsInstalled()
        ' One 48 MB drive file. The second partition's data holds a file and a subfolder, so the
        ' copy can be checked to keep the folder tree.
        Using drives As New TempDrives()
            drives.AddDrive(0, 48L << 20)
            Dim appData = drives.NewFolder("appdata")
            File.WriteAllText(Path.Combine(appData, "a.txt"), "alpha")
            Directory.CreateDirectory(Path.Combine(appData, "sub"))
            File.WriteAllText(Path.Combine(appData, "sub", "b.txt"), "beta")

            Using form = StartMainForm()
                ' The refresh lists the new drive file so that it can be selected.
                RunWorker(form, "BackgroundWorkerRefreshDriveList")
                ' With format device as the action, the whole disk is laid out anew from the
                ' partitions set up below.
                SelectDriveInAdvancedMode(form, gEOIActions(EOIActionNumTypes.eEOIActionFormatDevice).Name)

                ' Add: the first partition takes the whole disk; shrink it in its properties.
                CallPrivate(form, "ButtonAdd_Click", form, EventArgs.Empty)
                ' The first partition is given all 48 MB of the disk.
                Assert.Equal(1, gDriveInformationTable(0).PartitionCnt)
                Assert.Equal(48L << 20, gDriveInformationTable(0).Partitions(0).PartitionSize)
                ' Focus marks item 0 as the one the Properties button edits.
                form.ListViewPartitions.Items(0).Focused = True
                EditPartition(Sub() CallPrivate(form, "ButtonProperties_Click", form, EventArgs.Empty),
                              Sub(dialog)
                                  dialog.TextBoxVolumeName.Text = "BOOT"
                                  ' The size is entered in MB, so 16 means 16 MB.
                                  dialog.TextBoxPartitionSize.Text = "16"
                              End Sub)

                ' Add: the second partition takes the rest; after a click on the first, Enter on the
                ' second, reached by keyboard, edits the second.
                CallPrivate(form, "ButtonAdd_Click", form, EventArgs.Empty)
                Assert.Equal(2, gDriveInformationTable(0).PartitionCnt)
                ' 48 - 16 = 32 MB, the space left after the first partition was shrunk.
                Assert.Equal(32L << 20, gDriveInformationTable(0).Partitions(1).PartitionSize)
                form.ListViewPartitions.Items(0).Focused = True
                ' A click on item 0, then focus moved to item 1 as by keyboard, checks that Enter
                ' edits the focused item and not the clicked one.
                CallPrivate(form, "listViewPartitions_Click", form.ListViewPartitions, EventArgs.Empty)
                form.ListViewPartitions.Items(1).Focused = True
                Dim shownName = ""
                EditPartition(Sub() CallPrivate(form, "listViewPartitions_KeyDown", form.ListViewPartitions, New KeyEventArgs(Keys.Enter)),
                              Sub(dialog)
                                  ' The name is read before it is overwritten, to check the
                                  ' default a new partition is offered.
                                  shownName = dialog.TextBoxVolumeName.Text
                                  dialog.TextBoxVolumeName.Text = "DATA"
                                  dialog.chkHidePartitions.Checked = True
                                  ' Tag holds the full source path and Text what the box shows;
                                  ' both are set as the folder button would set them.
                                  dialog.TextBoxApplicationDataOnLocalHardDrive.Tag = appData
                                  dialog.TextBoxApplicationDataOnLocalHardDrive.Text = appData
                                  ' The folder is typed with no backslash at either end; OK stores
                                  ' it as \apps\cfg\.
                                  dialog.TextBoxApplicationDataTargetDirectory.Text = "apps\cfg"
                              End Sub)
                ' The second partition is offered VOLUME2 as its default name.
                Assert.Equal("VOLUME2", shownName)
                Assert.Equal({"BOOT", "DATA"}, {gDriveInformationTable(0).Volumes(0).VolumeName, gDriveInformationTable(0).Volumes(1).VolumeName})
                Assert.Equal("\apps\cfg\", gDriveInformationTable(0).Partitions(1).ApplicationDataTargetFolder)

                ' Install, which refreshes the drive list from the written drive file.
                Dim messages = AnswerMessageBoxes(Sub() form.EOI_InstallOperatingSystem())
                ' The success text is the only message, so the install neither failed nor stopped
                ' to ask anything.
                Assert.Equal({gLocalize.GetString("OSSuccessFullyInstalled")}, messages.ToArray())

                Dim drive = gDriveInformationTable(0)
                Assert.Equal(2, drive.PartitionCnt)
                ' The size read back from the written disk may be up to 1 MB above the 16 MB
                ' entered.
                Assert.InRange(drive.Partitions(0).PartitionSize, 16L << 20, 17L << 20)
                Assert.Equal({"BOOT", "DATA"}, {drive.Volumes(0).VolumeName, drive.Volumes(1).VolumeName})
                ' Hidden was set only on the second partition, and the written disk keeps it that
                ' way.
                Assert.Equal({False, True}, {drive.Partitions(0).Hidden, drive.Partitions(1).Hidden})
            End Using

            ' The volumes are read from the drive file after the form is gone: the first is empty,
            ' and the second holds the data under apps\cfg.
            Assert.Empty(drives.ListVolume(0, 0, "\"))
            Assert.Equal({"apps"}, drives.ListVolume(0, 1, "\"))
            Assert.Equal({"a.txt", "sub"}, drives.ListVolume(0, 1, "\apps\cfg"))
            Assert.Equal("alpha", drives.ReadVolumeFile(0, 1, "\apps\cfg\a.txt"))
            Assert.Equal("beta", drives.ReadVolumeFile(0, 1, "\apps\cfg\sub\b.txt"))
        End Using
    End Sub

    <Fact>
    Public Sub PartitionPropertiesRefuseWhatTheRulesForbid()
        ' A 32 MB disk, with a 2 MB file that will later not fit a 1 MB partition.
        Using drives As New TempDrives()
            drives.AddDrive(0, 32L << 20)
            Dim bigData = drives.NewFolder("bigdata")
            ' New Byte(n - 1) has n elements, so this is 2 << 20 bytes, 2 MB of zeros.
            File.WriteAllBytes(Path.Combine(bigData, "big.bin"), New Byte((2 << 20) - 1) {})

            Using form = StartMainForm()
                RunWorker(form, "BackgroundWorkerRefreshDriveList")
                SelectDriveInAdvancedMode(form, gEOIActions(EOIActionNumTypes.eEOIActionFormatDevice).Name)
                CallPrivate(form, "ButtonAdd_Click", form, EventArgs.Empty)
                ' The sizes are set in the table directly: two partitions of 8 MB each, leaving 16
                ' MB unallocated.
                gDriveInformationTable(0).Partitions(0).PartitionSize = 8L << 20
                CallPrivate(form, "ButtonAdd_Click", form, EventArgs.Empty)
                gDriveInformationTable(0).Partitions(1).PartitionSize = 8L << 20
                ' GlobalSelectedPartition picks the partition the dialog edits; 0 is the first.
                GlobalSelectedPartition = 0

                Using dialog As New FormPreferencesPartition()
                    ' Load fills the dialog from partition 0 before any input is tried.
                    CallPrivate(dialog, "frmPreferencesPartition_Load", dialog, EventArgs.Empty)
                    ' refused fills in name and size, clicks OK, and returns every message shown,
                    ' joined by |; a single message means one rule refused the input.
                    Dim refused = Function(name As String, size As String)
                                      dialog.TextBoxVolumeName.Text = name
                                      dialog.TextBoxPartitionSize.Text = size
                                      Return String.Join("|", AnswerMessageBoxes(Sub() CallPrivate(dialog, "ButtonOK_Click", dialog, EventArgs.Empty)))
                                  End Function
                    ' An empty volume name is refused, even though the size is valid.
                    Assert.Equal(gLocalize.GetString("DefineVolumeName"), refused("", "8"))
                    ' A size that is not a number is refused.
                    Assert.Equal(gLocalize.GetString("SizeOfPartitionHasToBeAValue"), refused("BOOT", "eight"))
                    ' 0.25 MB, that is 256 KB, is below the smallest partition; StartsWith is used
                    ' because the message goes on with more text.
                    Assert.StartsWith(gLocalize.GetString("PartitionToSmall"), refused("BOOT", "0.25"))
                    ' 33 MB is bigger than the 32 MB disk itself.
                    Assert.StartsWith(gLocalize.GetString("PartitionToBig"), refused("BOOT", "33"))
                    ' 32 MB disk less the other 8 MB partition leaves 24 MB for this one.
                    Assert.Equal(gLocalize.GetString("PartitionToBigForFreeSpace"), refused("BOOT", "25"))
                    ' None of the refusals changed partition 0's size or its volume name.
                    Assert.Equal(8L << 20, gDriveInformationTable(0).Partitions(0).PartitionSize)
                    Assert.Equal("VOLUME1", gDriveInformationTable(0).Volumes(0).VolumeName)

                    ' Application data bigger than the partition: the folder chosen before (Tag, the
                    ' full path behind the shortened text) is offered again and refused.
                    dialog.TextBoxPartitionSize.Text = "1"
                    dialog.TextBoxApplicationDataOnLocalHardDrive.Tag = bigData
                    dialog.TextBoxApplicationDataOnLocalHardDrive.Text = "..." & Path.DirectorySeparatorChar & "bigdata"
                    ' The folder dialog is answered with OK on the folder it offers, and that
                    ' folder is then checked against the 1 MB partition.
                    Dim messages = AnswerFolderDialog(Sub() CallPrivate(dialog, "ButtonSelectApplicationData_Click", dialog, EventArgs.Empty))
                    Assert.Equal({gLocalize.GetString("AppDataDoesNotFit")}, messages.ToArray())
                    ' After the refusal, the chosen folder is cleared from Tag.
                    Assert.Equal("", dialog.TextBoxApplicationDataOnLocalHardDrive.Tag)
                End Using
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub AddAndRemoveKeepToFreeSpaceAndTheLastSlot()
        Using drives As New TempDrives()
            ' A 16 MB disk, so the free space is easy to drive to the limits.
            drives.AddDrive(0, 16L << 20)
            Using form = StartMainForm()
                RunWorker(form, "BackgroundWorkerRefreshDriveList")
                SelectDriveInAdvancedMode(form, gEOIActions(EOIActionNumTypes.eEOIActionFormatDevice).Name)
                ' add clicks Add and returns the messages it showed, joined by |; an empty string
                ' means the partition was added without complaint.
                Dim add = Function() String.Join("|", AnswerMessageBoxes(Sub() CallPrivate(form, "ButtonAdd_Click", form, EventArgs.Empty)))

                ' The first partition takes all 16 MB of the disk.
                Assert.Equal("", add())
                ' 256 KB left is below the smallest partition of 512 KB.
                gDriveInformationTable(0).Partitions(0).PartitionSize = (16L << 20) - (256L << 10)
                ' Add is refused, and no partition is added.
                Assert.Equal(gLocalize.GetString("NotEnoughFreeSpace"), add())
                Assert.Equal(1, gDriveInformationTable(0).PartitionCnt)

                ' A removed partition leaves nothing of itself to the one added next into its slot.
                gDriveInformationTable(0).Partitions(0).PartitionSize = 8L << 20
                ' With 8 MB free, a second partition is added.
                Assert.Equal("", add())
                ' Partition 1 is given the hidden flag and application data, so the next partition
                ' added into its slot can be checked for leftovers.
                gDriveInformationTable(0).Partitions(1).Hidden = True
                gDriveInformationTable(0).Partitions(1).ApplicationDataSourceFolder = drives.Folder
                gDriveInformationTable(0).Partitions(1).ApplicationDataTargetFolder = "\"
                ' Remove leaves one partition, since the next add brings the count back to 2.
                CallPrivate(form, "ButtonRemove_Click", form, EventArgs.Empty)
                Assert.Equal("", add())
                Assert.Equal(2, gDriveInformationTable(0).PartitionCnt)
                ' The new partition starts unhidden with no source folder, and its list row shows
                ' an empty fourth column.
                Assert.False(gDriveInformationTable(0).Partitions(1).Hidden)
                Assert.Equal("", gDriveInformationTable(0).Partitions(1).ApplicationDataSourceFolder)
                Assert.Equal("", form.ListViewPartitions.Items(1).SubItems(3).Text)

                ' Ten partitions are the most.
                gDriveInformationTable(0).PartitionCnt = 10
                Assert.Equal(gLocalize.GetString("MaximumAmountOfPartitions"), add())
                ' The count stays at 10 after the refused add.
                Assert.Equal(10, gDriveInformationTable(0).PartitionCnt)
            End Using
        End Using
    End Sub

    ''' <summary>Selects drive 0 in the tree, the action by name and advanced mode.</summary>
    Private Shared Sub SelectDriveInAdvancedMode(form As FormMain, action As String)
        ' After a refresh with one drive file, drive 0 is the first child of the first root node.
        Dim node = form.TreeView.Nodes(0).Nodes(0)
        CallPrivate(form, "TreeView_NodeClick", form.TreeView, New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 1, 0, 0))
        form.ComboBoxActions.Text = action
        ' Checking the toolbar button turns on advanced mode for the selected drive.
        form.ToolStripButtonAdvancedOSConfig.Checked = True
    End Sub

    ''' <summary>
    ''' Runs open, which shows the partition properties dialog; edit fills it in as the user would,
    ''' then OK is clicked. Fails if the dialog shows a message or never opens.
    ''' </summary>
    Private Shared Sub EditPartition(open As Action, edit As Action(Of FormPreferencesPartition))
        ' While open runs, a WinForms timer polls every 50 ms for the visible dialog; the modal
        ' dialog's message loop keeps the timer ticking.
        Dim shown = False
        Using watch As New Timer With {.Interval = 50}
            AddHandler watch.Tick, Sub()
                                       Dim dialog = Application.OpenForms.OfType(Of FormPreferencesPartition)().FirstOrDefault(Function(f) f.Visible)
                                       ' shown keeps a later tick from acting again, for example
                                       ' if a dialog of the same type is open once more.
                                       If dialog Is Nothing OrElse shown Then Return
                                       shown = True
                                       watch.Stop()
                                       edit(dialog)
                                       ' PerformClick goes through the dialog's OK handler, so its
                                       ' checks run just as for a real click.
                                       dialog.ButtonOK.PerformClick()
                                   End Sub
            watch.Start()
            ' No message may appear: a refused edit would show one and fail here.
            Assert.Empty(AnswerMessageBoxes(open))
        End Using
        ' Fails when the dialog never became visible, so edit never ran.
        Assert.True(shown)
    End Sub

    ''' <summary>
    ''' Runs action, answering the folder dialog it shows with OK (keeping the folder it offers)
    ''' and every message box with OK; returns the message texts.
    ''' </summary>
    Private Shared Function AnswerFolderDialog(action As Action) As List(Of String)
        ' Each tick closes every visible form whose type name starts with
        ' System.Windows.Forms.CommonDialog by giving it the OK result, which keeps the folder it
        ' offers.
        Using watch As New Timer With {.Interval = 50}
            AddHandler watch.Tick, Sub()
                                       For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible AndAlso f.GetType().FullName.StartsWith("System.Windows.Forms.CommonDialog")).ToList()
                                           box.DialogResult = DialogResult.OK
                                       Next
                                   End Sub
            watch.Start()
            ' Message boxes are answered by AnswerMessageBoxes while the timer closes the folder
            ' dialog; the timer stops when Using disposes it.
            Return AnswerMessageBoxes(action)
        End Using
    End Function
End Class
