Imports System.Windows.Forms

''' <summary>The drive-list refresh of the main window, run through its own worker handlers on
''' drive files in a temporary SELNEDOR_DRIVES folder.</summary>
Public Class DriveListTests

    <Fact>
    Public Sub RefreshListsBothDriveFilesWithThePartitionsOfTheFormattedOne()
        Using drives As New TempDrives()
            ' Drives 0 and 3 get files and slot 1 gets none, so the refresh has to skip the gap;
            ' 64L << 20 is 67,108,864 bytes, the DiskSize checked below.
            drives.AddDrive(0, 64L << 20)
            drives.AddDrive(3, 32L << 20)
            ' Drive 0 gets two FAT partitions, the second one hidden, by the calls the install makes.
            DI_PresetPartitionSize(0, 24L << 20)
            DI_PresetVolumePartition(0, 0)
            DI_PresetVolumeName(0, "VOLUME0")
            DI_PresetVolumeFatConf(0, True, False, False, 0, 0, 0)
            ' The second partition takes 40 MB, so the two presets add up to the 64 MB of the
            ' drive.
            DI_PresetPartitionSize(1, 40L << 20)
            DI_PresetVolumePartition(1, 1)
            DI_PresetVolumeName(1, "VOLUME1")
            DI_PresetVolumeFatConf(1, True, False, False, 0, 0, 0)
            ' The zero-size entry named END follows the last partition, and the refresh then
            ' counts two partitions on drive 0.
            DI_PresetPartitionSize(2, 0)
            DI_PresetVolumeName(2, "END")
            DI_SetDiskGeometry(0, 0, 512)
            ' DI_CreateDiskImage returns 0 when it succeeds; checking it here stops the test at a
            ' failed format rather than at a later, less clear assertion.
            Assert.Equal(0, DI_CreateDiskImage(0, True, 64L << 20, 1))
            DI_CloseDiskImage()

            Using form = StartMainForm()
                ' The checks below read gDriveInformationTable, the shared table that this refresh
                ' fills.
                RunWorker(form, "BackgroundWorkerRefreshDriveList")

                Dim drive0 = gDriveInformationTable(0), drive3 = gDriveInformationTable(3)
                ' A non-empty product ID marks a slot that has a drive file; slot 1, with no file,
                ' keeps an empty one.
                Assert.NotEqual("", drive0.strProductID)
                Assert.NotEqual("", drive3.strProductID)
                Assert.Equal("", gDriveInformationTable(1).strProductID)
                Assert.Equal(64L << 20, drive0.DiskSize)
                Assert.Equal(2, drive0.PartitionCnt)
                ' Drive 3 was never formatted, so it shows no partitions.
                Assert.Equal(0, drive3.PartitionCnt)
                Assert.False(drive0.Partitions(0).Hidden)
                Assert.True(drive0.Partitions(1).Hidden)
                ' The hidden partition still keeps CreateVolume and its preset name VOLUME1.
                Assert.True(drive0.Partitions(1).CreateVolume)
                Assert.Equal("VOLUME1", drive0.Volumes(1).VolumeName)

                ' The first root node holds one child for each drive, named "DRIVE:n", in drive
                ' order and without the empty slot.
                Dim listed = form.TreeView.Nodes(0).Nodes.Cast(Of TreeNode)().Select(Function(node) node.Name).ToArray()
                Assert.Equal({"DRIVE:0", "DRIVE:3"}, listed)
            End Using
        End Using
    End Sub

    ''' <summary>A card that held data before: the folders that the install creates on the new
    ''' volume keep their files.</summary>
    <Fact>
    Public Sub MsDosInstallOnAUsedDriveKeepsTheFilesOfItsFolders()
        Using drives As New TempDrives()
            ' The 64 MB drive is filled with &HFF bytes, so the card looks used and the install
            ' has to format over it.
            File.WriteAllBytes(drives.AddDrive(0, 64L << 20), Enumerable.Repeat(CByte(&HFF), 64 << 20).ToArray())
            Dim os = drives.NewFolder("dos")
            Directory.CreateDirectory(Path.Combine(os, "UTIL"))
            ' The forward slash in "UTIL/EDIT.COM" puts the file in the UTIL subfolder; its text,
            ' "fake UTIL/EDIT.COM", is what is read back from the volume at the end.
            For Each name In {"IO.SYS", "MSDOS.SYS", "COMMAND.COM", "UTIL/EDIT.COM"}
                File.WriteAllText(Path.Combine(os, name), "fake " & name)
            Next

            Using form = StartMainForm()
                RunWorker(form, "BackgroundWorkerRefreshDriveList")
                Dim node = form.TreeView.Nodes.Find("DRIVE:0", True)(0)
                ' A left click on the drive node goes through the form's private handler, which
                ' makes drive 0 the target of the action.
                CallPrivate(form, "TreeView_NodeClick", form.TreeView, New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 1, 0, 0))
                ' The action is picked by its display name from gEOIActions, the same way the
                ' combo box shows it.
                form.ComboBoxActions.Text = gEOIActions(EOIActionNumTypes.eEOIActionCreateMSDOSCF).Name
                form.ComboBoxOperatingSystemFiles.Text = os
                ' The success text must be the only message box shown during the install.
                Assert.Equal({"The operating system was installed successfully."}, AnswerMessageBoxes(Sub() form.EOI_InstallOperatingSystem()))

                ' The names come back sorted, and the UTIL folder appears beside the three system
                ' files.
                Assert.Equal({"COMMAND.COM", "IO.SYS", "MSDOS.SYS", "UTIL"}, drives.ListVolume(0, 0, "\"))
                Assert.Equal({"EDIT.COM"}, drives.ListVolume(0, 0, "\UTIL"))
                Assert.Equal("fake UTIL/EDIT.COM", drives.ReadVolumeFile(0, 0, "\UTIL\EDIT.COM"))
            End Using
        End Using
    End Sub
End Class
