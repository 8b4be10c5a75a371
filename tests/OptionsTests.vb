Imports System.ComponentModel
Imports System.Threading
Imports System.Windows.Forms
Imports SelneDor.My

''' <summary>Options, drive properties and help, run through the program's own dialogs and the
''' main window's routines on drive files in a temporary SELNEDOR_DRIVES folder.</summary>
Public Class OptionsTests

    ''' <summary>The main window after a refresh, with the drive of the given number selected.</summary>
    Private Shared Function MainFormWithDrive(number As Integer) As FormMain
        ' Runs the drive list refresh to its end through RunWorker, then selects the drive's node
        ' as a left click would, so that the test's later steps act on that drive.
        Dim form = StartMainForm()
        RunWorker(form, "BackgroundWorkerRefreshDriveList")
        ' Find searches every level of the tree; indexing with (0) throws when no node of that key
        ' was listed, so a missing drive fails the test here.
        Dim node = form.TreeView.Nodes.Find("DRIVE:" & number, True)(0)
        CallPrivate(form, "TreeView_NodeClick", form.TreeView, New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 1, 0, 0))
        Return form
    End Function

    ''' <summary>
    ''' Returns the names of the nodes under the first root node in list order; each name is
    ''' "DRIVE:" followed by the drive number.
    ''' </summary>
    Private Shared Function Listed(form As FormMain) As String()
        Return form.TreeView.Nodes(0).Nodes.Cast(Of TreeNode)().Select(Function(node) node.Name).ToArray()
    End Function

    <Fact>
    Public Sub FixedDriveChoiceInOptionsShowsInTheDriveList()
        ' ShowFixedDrives is a shared setting that the Options dialog writes, so its value is kept
        ' here and put back in Finally.
        Dim previous = MySettings.Default.ShowFixedDrives
        Try
            ' All three objects are disposed when the block ends. The two drives added next exist
            ' only in the temporary folder, so just the refresh run below can find them.
            Using drives As New TempDrives(), form = StartMainForm(), options As New FormOptions()
                drives.AddDrive(0, 16L << 20)
                drives.AddDrive(1, 16L << 20)
                ' Load is called directly so that the dialog is set up as when it is shown, before
                ' the radio choice is changed.
                CallPrivate(options, "frmOptions_Load", options, EventArgs.Empty)
                options.RadioButtonFixedDrivesNeverShow.Checked = True
                CallPrivate(options, "ButtonOk_Click", options, EventArgs.Empty)
                ' OK only records that the drive list needs rebuilding; the test then rebuilds the
                ' list itself through the worker handlers.
                Assert.True(options.NeedDriveListRefresh)

                ' The drive files are removable media: drive 1 is made a fixed disk before the list is built.
                Dim work As New DoWorkEventArgs(Nothing)
                ' DoWork and RunWorkerCompleted are called one after the other on this thread,
                ' with a fresh worker that accepts progress reports. This lets the drive table be
                ' changed between gathering the drives and building the list from them.
                CallPrivate(form, "BackgroundWorkerRefreshDriveList_DoWork", New BackgroundWorker With {.WorkerReportsProgress = True}, work)
                ' DRIVE_FIXED puts drive 1 under the ShowFixedDrives choice, while drive 0 stays
                ' removable.
                gDriveInformationTable(1).MediaType = DRIVE_FIXED
                CallPrivate(form, "BackgroundWorkerRefreshDriveList_RunWorkerCompleted", form, New RunWorkerCompletedEventArgs(Nothing, Nothing, False))

                ' With never-show chosen, only the removable drive 0 is left in the list.
                Assert.Equal({"DRIVE:0"}, Listed(form))
                ' Drives in the list enable the toolbar.
                Assert.True(form.ToolStripButtonInstall.Enabled)
            End Using
        Finally
            ' Puts the shared setting back even when an assertion failed.
            MySettings.Default.ShowFixedDrives = previous
        End Try
    End Sub

    <Fact>
    Public Sub ManualGeometryFromAKnownCardReachesTheInstall()
        ' A 64 MB drive file is used because its detected geometry differs from the chosen card's,
        ' so the read-back shows which geometry the install used.
        Using drives As New TempDrives()
            drives.AddDrive(0, 64L << 20)
            Using form = MainFormWithDrive(0), properties As New FormDriveProperties()
                CallPrivate(properties, "frmDriveProperties_Load", properties, EventArgs.Empty)
                properties.RadioButtonManualDiskGeometry.Checked = True
                ' The combo text names a card entry. ButtonSetGeometry applies that entry's
                ' geometry, and OK keeps it for the selected drive.
                properties.ComboBoxManualGeometrie.Text = "SanDisk CF 256 MB"
                CallPrivate(properties, "ButtonSetGeometry_Click", properties, EventArgs.Empty)
                CallPrivate(properties, "ButtonOK_Click", properties, EventArgs.Empty)

                ' With format device as the action, the install lays the disk out anew with the
                ' manual geometry.
                form.ComboBoxActions.Text = gEOIActions(EOIActionNumTypes.eEOIActionFormatDevice).Name
                ' The install's message boxes are answered, so it runs to the end without anyone
                ' at the screen.
                AnswerMessageBoxes(Sub() form.EOI_InstallOperatingSystem())
            End Using
            ' Detected for 64 MB: 32 sectors, 8 heads; the card's geometry: 32 sectors, 16 heads.
            Dim mediaType, drivesMask, heads, sectors, sectorSize, partitions As Integer, size As Long
            ' The drive file is opened again only after the form is disposed, and read back
            ' through the disk-image calls; the test takes 0 from them as success.
            Assert.Equal(0, DI_OpenDiskImage(0, False, True))
            Assert.Equal(0, DI_GetDiskInfo(0, mediaType, drivesMask, size, heads, sectors, sectorSize, partitions))
            ' The image is closed before the asserts, so a failing assert does not leave it open
            ' for the next test.
            DI_CloseDiskImage()
            ' 16 heads, rather than the detected 8, shows that the card's geometry reached the
            ' disk.
            Assert.Equal({16, 32}, {heads, sectors})
            ' A partition on the disk shows that the format went through.
            Assert.True(partitions > 0)
        End Using
    End Sub

    <Fact>
    Public Sub HelpContentsOpensTheHelpFileBesideTheProgram()
        ' A unique temporary path for a shell script used as the help viewer; the script writes
        ' its arguments to this path plus .out.
        Dim viewer = Path.Combine(Path.GetTempPath(), "SelneDorViewer-" & Guid.NewGuid().ToString("N"))
        Dim previous = Environment.GetEnvironmentVariable("MONO_HELP_VIEWER")
        Try
            ' The script echoes its arguments, which should be the help file's path, into the .out
            ' file, so the test can see which file was opened.
            File.WriteAllText(viewer, "#!/bin/sh" & vbLf & "echo ""$@"" > """ & viewer & ".out""" & vbLf)
            ' The script is run directly, so it needs the execute bit; WaitForExit makes sure
            ' chmod has finished before help is opened.
            Process.Start("chmod", "+x " & viewer).WaitForExit()
            ' The help routine is expected to start the program named by MONO_HELP_VIEWER; the
            ' variable's old value is put back in Finally.
            Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", viewer)
            Using drives As New TempDrives(), form = StartMainForm()
                ' Opening help must show no message box at all.
                Assert.Empty(AnswerMessageBoxes(Sub() form.OpenOnlineHelp(0)))
            End Using
            ' The viewer runs as its own process, so its output is polled every 100 ms, 50 times,
            ' for about five seconds, until the file exists and is not empty.
            For i = 1 To 50
                If File.Exists(viewer & ".out") AndAlso File.ReadAllText(viewer & ".out") <> "" Then Exit For
                Thread.Sleep(100)
            Next
            Dim helpFile = File.ReadAllText(viewer & ".out").Trim()
            ' The path must be CalneBex.chm in the folder of the assembly that holds FormMain.
            Assert.Equal(Path.Combine(Path.GetDirectoryName(GetType(FormMain).Assembly.Location), "CalneBex.chm"), helpFile)
            ' ITSF opens every compiled HTML Help file, so this checks that the path names a real
            ' .chm file.
            Assert.Equal("ITSF", Text.Encoding.ASCII.GetString(File.ReadAllBytes(helpFile), 0, 4))
        Finally
            ' Cleanup runs whether or not the viewer ever wrote its output.
            Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", previous)
            File.Delete(viewer)
            File.Delete(viewer & ".out")
        End Try
    End Sub

    <Fact>
    Public Sub FixedDrivesAreShownAlwaysNeverOrOnlyOnUsb()
        Using form = StartMainForm()
            ' Bus types are set straight on table entries 4 and 5, which ShowThisFixedDrive looks
            ' up by drive number; lowercase usb still counts as USB.
            gDriveInformationTable(4).strBusType = "usb"
            gDriveInformationTable(5).strBusType = "ATA"
            ' shown calls the private ShowThisFixedDrive with a FixedDisks choice and a drive
            ' number, and turns the result into a Boolean.
            Dim shown = Function(choice As Integer, drive As Integer) CBool(CallPrivate(form, "ShowThisFixedDrive", choice, drive))
            Assert.Equal({True, True}, {shown(FixedDisks._Show, 4), shown(FixedDisks._Show, 5)})
            Assert.Equal({False, False}, {shown(FixedDisks._NeverShow, 4), shown(FixedDisks._NeverShow, 5)})
            ' The bus type matters only under this choice: drive 4 on usb is shown, and drive 5 on
            ' ATA is not.
            Assert.Equal({True, False}, {shown(FixedDisks._ShowIfUSBorPCMCIA, 4), shown(FixedDisks._ShowIfUSBorPCMCIA, 5)})
            ' Fixes the setting's default value at 3.
            Assert.Equal(3, CInt(MySettings.Default.Properties("ShowFixedDrives").DefaultValue))
        End Using
    End Sub

    <Fact>
    Public Sub GeometryComesFromTheCardDatabaseByDeviceNameElseBySizeOfThePreferredMakersCards()
        ' PreferredCFManufacturer is changed below and is shared by other tests, so it is put back
        ' in Finally.
        Dim previous = MySettings.Default.PreferredCFManufacturer
        Try
            Using form = StartMainForm()
                ' detect builds a drive entry from vendor, product and size in MB, runs
                ' AutoDetectDriveGeometry on it, and returns description/method/sectors per
                ' track/heads. The entry is read back from args(0) because the method changes the
                ' entry it is given.
                Dim detect = Function(vendor As String, product As String, megabytes As Long)
                                 Dim drive As New DriveInformation With {.strVendorID = vendor, .strProductID = product, .DiskSize = megabytes << 20}
                                 Dim args() As Object = {drive}
                                 Assert.Equal(0, CInt(CallPrivate(form, "AutoDetectDriveGeometry", args)))
                                 drive = CType(args(0), DriveInformation)
                                 Return String.Join("/", drive.strDescription, drive.AutoDetectGeometryMethod, drive.DiskGeometry.DetectedByEOI.SectorsPerTracks, drive.DiskGeometry.DetectedByEOI.TracksPerCylinder)
                             End Function
                Dim byDatabase = eoiDiskGeometryAutodetectionMethod.Database.ToString(), bySize = eoiDiskGeometryAutodetectionMethod.Size.ToString()

                ' By product name, else by vendor name; the shortest matching name that holds the drive wins.
                Assert.Equal("Transcend CF 1 GB/" & byDatabase & "/63/16", detect("X", "TS1GCF", 990))
                ' The product is not known, so vendor SDCFB chooses among the SanDisk cards, and
                ' 200 MB fits the 256 MB card.
                Assert.Equal("SanDisk CF 256 MB/" & byDatabase & "/32/16", detect("SDCFB", "unknown", 200))
                ' 1000 MB is too big for the smaller SanDisk cards, so the 2 GB card is chosen.
                Assert.Equal("SanDisk CF 2 GB/" & byDatabase & "/63/16", detect("SDCFB", "unknown", 1000))

                ' By size: the smallest card of the preferred maker that holds the drive, if the
                ' drive has half its size, else a geometry by size alone.
                MySettings.Default.PreferredCFManufacturer = "Silicon Systems"
                ' 64 MB is half of 128 MB, so the Silicon Systems 128 MB card's 32/8 geometry is
                ' used, with Size as the method.
                Assert.Equal("Silicon Systems CF 128 MB/" & bySize & "/32/8", detect("SelneDor", "drive0.img", 64))
                Assert.Equal("Silicon Systems CF 1 GB/" & bySize & "/63/16", detect("SelneDor", "drive0.img", 600))
                ' 32 MB is less than half of the smallest Silicon Systems card that holds it, so
                ' no card is named and the size alone gives 32/4.
                Assert.Equal("Unknown/" & bySize & "/32/4", detect("SelneDor", "drive0.img", 32))
                MySettings.Default.PreferredCFManufacturer = "SanDisk"
                ' Under SanDisk, 64 MB is also less than half of the smallest card that holds it,
                ' so the size alone decides once more.
                Assert.Equal("Unknown/" & bySize & "/32/4", detect("SelneDor", "drive0.img", 64))
                ' 200 MB is more than half of 256 MB, so the SanDisk CF 256 MB entry is used,
                ' still with Size as the method.
                Assert.Equal("SanDisk CF 256 MB/" & bySize & "/32/16", detect("SelneDor", "drive0.img", 200))
            End Using
        Finally
            MySettings.Default.PreferredCFManufacturer = previous
        End Try
    End Sub

    <Fact>
    Public Sub GeometryFallsBackToTheSizeTableWhenNoCardHoldsTheDriveOrACardEntryIsBad()
        Dim previous = MySettings.Default.PreferredCFManufacturer
        ' cfcards.config beside the program is the card database. It is rewritten below and put
        ' back byte for byte in Finally.
        Dim database = Path.Combine(Path.GetDirectoryName(GetType(FormMain).Assembly.Location), "cfcards.config")
        Dim original = File.ReadAllBytes(database)
        Try
            Using form = StartMainForm()
                Dim detect = Function(vendor As String, product As String, megabytes As Long)
                                 Dim args() As Object = {New DriveInformation With {.strVendorID = vendor, .strProductID = product, .DiskSize = megabytes << 20}}
                                 ' Any message boxes shown during detection are answered so the
                                 ' call cannot block; detection must still return 0.
                                 AnswerMessageBoxes(Sub() Assert.Equal(0, CInt(CallPrivate(form, "AutoDetectDriveGeometry", args))))
                                 Dim drive = CType(args(0), DriveInformation)
                                 Return String.Join("/", drive.strDescription, drive.AutoDetectGeometryMethod, drive.DiskGeometry.DetectedByEOI.SectorsPerTracks, drive.DiskGeometry.DetectedByEOI.TracksPerCylinder)
                             End Function
                ' Cards of the name and of the preferred maker exist, but none holds 3000 MB.
                MySettings.Default.PreferredCFManufacturer = "SanDisk"
                ' No SDCFB card holds 3000 MB, so the size alone gives 63 sectors and 128 heads.
                Assert.Equal("Unknown/Size/63/128", detect("SDCFB", "unknown", 3000))
                ' The same happens through the size route: no SanDisk card holds 3000 MB.
                Assert.Equal("Unknown/Size/63/128", detect("SelneDor", "drive0.img", 3000))
                ' A matching card whose sectors per track is no number.
                File.WriteAllText(database, "<CFCardDatabase><CFCard ManufacturerID=""SDK"" name=""SanDisk CF 256 MB""><DeviceName>SDCFB-256</DeviceName><size>256</size>" &
                                  "<gemoSectorsPerTrack>n/a</gemoSectorsPerTrack><gemoTracksPerCylinder>16</gemoTracksPerCylinder><gemoBytesPerSector>512</gemoBytesPerSector></CFCard></CFCardDatabase>")
                ' The only card would hold 200 MB, but its sectors per track cannot be read, so
                ' the size alone gives 32/16 and no card is named.
                Assert.Equal("Unknown/Size/32/16", detect("SDCFB", "unknown", 200))
            End Using
        Finally
            ' The database is restored from the bytes read before, even if an assertion failed.
            File.WriteAllBytes(database, original)
            MySettings.Default.PreferredCFManufacturer = previous
        End Try
    End Sub

    <Fact>
    Public Sub SettingsKeepTheirDefaultsWhenSavedAndReloaded()
        ' Settings with no stored values yet start at their defaults; as Options does, they are
        ' saved before the dialog and reloaded on Cancel.
        Dim previous = Environment.GetEnvironmentVariable("XDG_DATA_HOME")
        ' TempDrives is used here only to supply a fresh, empty folder.
        Using drives As New TempDrives()
            ' Pointing XDG_DATA_HOME at an empty folder leaves the settings with no stored values.
            Environment.SetEnvironmentVariable("XDG_DATA_HOME", drives.NewFolder("settings"))
            Try
                ' A new MySettings instance is used rather than MySettings.Default, so the shared
                ' settings other tests rely on are not touched.
                Dim settings As New MySettings()
                Assert.Equal("\Windows\Explorer.exe", settings.DefaultApplicationPath)
                settings.Save()
                ' After unchanged defaults are saved, Reload must give them back and not empty
                ' values.
                settings.Reload()
                Assert.Equal("\Windows\Explorer.exe", settings.DefaultApplicationPath)
                Assert.Equal("Silicon Systems", settings.PreferredCFManufacturer)
                Assert.True(settings.RefreshDriveListAutomatically)
            Finally
                ' Puts back the environment variable before TempDrives disposes its folder.
                Environment.SetEnvironmentVariable("XDG_DATA_HOME", previous)
            End Try
        End Using
    End Sub
End Class
