Imports System.ComponentModel
Imports System.Windows.Forms
Imports ICSharpCode.SharpZipLib.Zip

''' <summary>The install of the main window (drive, action, OS files, Install), run through the
''' program's own routine on drive files in a temporary SELNEDOR_DRIVES folder; the written card is
''' read back through the program's drive list and the disk-image calls.</summary>
Public Class InstallTests

    ''' <summary>
    ''' The default settings instance, shared with the program under test. Tests that change it
    ''' restore the old values in Finally.
    ''' </summary>
    Private Shared ReadOnly Settings As SelneDor.My.MySettings = SelneDor.My.MySettings.Default

    ''' <summary>A folder of fake OS files (relative names, "/" for sub-folders) with "fake NAME" in each.</summary>
    Private Shared Function OsFolder(drives As TempDrives, name As String, ParamArray files() As String) As String
        ' NewFolder makes the folder inside the temporary drive folder, so it is cleaned up with
        ' the drives.
        Dim folder = drives.NewFolder(name)
        For Each relativeName In files
            ' The "/" in names is kept by Path.Combine and accepted by the file APIs as a
            ' separator. For example, "UTIL/EDIT.COM" gets a sub-folder UTIL and the text "fake
            ' UTIL/EDIT.COM".
            Dim fileName = Path.Combine(folder, relativeName)
            Directory.CreateDirectory(Path.GetDirectoryName(fileName))
            File.WriteAllText(fileName, "fake " & relativeName)
        Next
        Return folder
    End Function

    Private Shared Function ZipOf(folder As String) As String
        ' The zip is put beside the folder, not inside it, so it is not among the files being
        ' zipped.
        Dim zipName = folder & ".zip"
        ' Recurses through the folder, with entries named relative to it, so "OS/NK.BIN" stays in
        ' the sub-folder OS inside the zip.
        Call New FastZip().CreateZip(zipName, folder, True, "")
        Return zipName
    End Function

    ''' <summary>Selects the drive node as a click does, chooses the action and the OS files, then
    ''' installs; returns the texts of the message boxes shown.</summary>
    Private Shared Function Install(form As FormMain, drive As Integer, action As EOIActionNumTypes, osPath As String) As List(Of String)
        ' Tree nodes are keyed "DRIVE:" & number. Find searches every level, and the first match
        ' is used; an unrefreshed tree has no match and the index fails.
        Dim node = form.TreeView.Nodes.Find("DRIVE:" & drive, True)(0)
        ' Calls the window's private click handler with a left click on the node, so the drive is
        ' selected as the program's own click would select it.
        CallPrivate(form, "TreeView_NodeClick", form.TreeView, New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 1, 0, 0))
        ' The action is chosen by its display name from gEOIActions.
        form.ComboBoxActions.Text = gEOIActions(action).Name
        form.ComboBoxOperatingSystemFiles.Text = osPath
        Return AnswerMessageBoxes(Sub() form.EOI_InstallOperatingSystem())
    End Function

    Private Shared Function StartWithDriveList() As FormMain
        Dim form = StartMainForm()
        ' Install needs the drive nodes in the tree, so the refresh worker is run to its end
        ' first.
        RunWorker(form, "BackgroundWorkerRefreshDriveList")
        Return form
    End Function

    Private Shared Function DiskBytes(drives As TempDrives, drive As Integer, offset As Long, count As Integer) As Byte()
        ' FileShare.ReadWrite lets the drive file open even while another handle has it open for
        ' reading or writing.
        Using disk As New FileStream(Path.Combine(drives.Folder, "drive" & drive & ".img"), FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            Dim bytes(count - 1) As Byte
            disk.Position = offset
            disk.Read(bytes, 0, count)
            Return bytes
        End Using
    End Function

    ''' <summary>The boot code of the first FAT16 volume: jump and OEM name, and the code after the BPB.</summary>
    Private Shared Function BootCode(drives As TempDrives, drive As Integer) As Byte()
        ' Offset 454 = 0x1BE + 8 is the little-endian start sector of the first MBR entry.
        ' Multiplying by 512 gives the byte offset; for example, sector 63 gives 32,256.
        Dim volumeStart = BitConverter.ToUInt32(DiskBytes(drives, drive, 454, 4), 0) * 512L
        Return BootCodeOf(DiskBytes(drives, drive, volumeStart, 512))
    End Function

    Private Shared Function BootCodeOf(bootSector As Byte()) As Byte()
        ' Keeps bytes 0–10 (jump and OEM name) and the 448 code bytes from 62 to 509, stopping
        ' before the boot signature. The BPB in bytes 11–61 describes each volume's own layout, so
        ' it is left out of the comparison.
        Return bootSector.Take(11).Concat(bootSector.Skip(62).Take(448)).ToArray()
    End Function

    Private Shared Function BootSectorFile(name As String) As Byte()
        ' The sector files are in a Bootsectors folder beside the test assembly.
        Return BootCodeOf(File.ReadAllBytes(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Bootsectors", name)))
    End Function

    <Fact>
    Public Sub FormatDeviceReplacesTheLayoutByOneEmptyVolumeWithBuiltInBootCode()
        Using drives As New TempDrives()
            drives.AddDrive(0, 64L << 20)
            ' The old layout has two volumes, 24 and 40 MB, with a file on the first.
            drives.FormatDrive(0, 24L << 20, 40L << 20)
            drives.WriteVolumeFile(0, 0, "\OLD.TXT", "old")
            Using form = StartWithDriveList()
                ' An empty OS path is passed, because formatting takes no OS files.
                Assert.Equal({"The operating system was installed successfully."}, Install(form, 0, EOIActionNumTypes.eEOIActionFormatDevice, ""))

                ' Basic mode: one visible partition over the whole card, the old first size is not kept.
                Dim drive = gDriveInformationTable(0)
                Assert.Equal(1, drive.PartitionCnt)
                ' More than 60 of the 64 MB: one partition spans the card, and the old 24 MB first
                ' size is gone.
                Assert.True(drive.Partitions(0).PartitionSize > 60L << 20)
                Assert.False(drive.Partitions(0).Hidden)
                Assert.Equal("VOLUME0", drive.Volumes(0).VolumeName)
                Assert.Empty(drives.ListVolume(0, 0, "\"))
                ' Formatting writes boot code different from the MS-DOS sector file.
                Assert.NotEqual(BootSectorFile("MSDOSFAT16.SEC"), BootCode(drives, 0))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub MsDosCardFromAFolderGetsTheBootSectorFilesTheOsFilesAndTheRestOfTheFolder()
        Using drives As New TempDrives()
            drives.AddDrive(0, 64L << 20)
            Dim os = OsFolder(drives, "dos", "IO.SYS", "MSDOS.SYS", "COMMAND.COM", "CONFIG.SYS", "UTIL/EDIT.COM")
            Using form = StartWithDriveList()
                Assert.Equal({"The operating system was installed successfully."}, Install(form, 0, EOIActionNumTypes.eEOIActionCreateMSDOSCF, os))

                Assert.Equal(1, gDriveInformationTable(0).PartitionCnt)
                ' Every file and sub-folder of the OS folder reaches the root of volume 0.
                Assert.Equal({"COMMAND.COM", "CONFIG.SYS", "IO.SYS", "MSDOS.SYS", "UTIL"}, drives.ListVolume(0, 0, "\"))
                Assert.Equal({"EDIT.COM"}, drives.ListVolume(0, 0, "\UTIL"))
                Assert.Equal("fake IO.SYS", drives.ReadVolumeFile(0, 0, "\IO.SYS"))
                ' The boot code matches the MS-DOS FAT16 sector file shipped with the program.
                Assert.Equal(BootSectorFile("MSDOSFAT16.SEC"), BootCode(drives, 0))
                ' The patched files go back to the folder as they were.
                Assert.Equal("fake IO.SYS", File.ReadAllText(Path.Combine(os, "IO.SYS")))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub DalviroCeFromAZipSubFolderGetsAHiddenSizedFirstPartitionCompressedNkBinAndBasicStartDat()
        Using drives As New TempDrives()
            drives.AddDrive(0, 64L << 20)
            Dim os = OsFolder(drives, "ce", "OS/NK.BIN", "OS/BLDR", "OS/LOGOXRES.BMP", "OS/LOGOQVGA.BMP")
            ' A boot loader large enough for a first partition the FAT formatter accepts.
            File.WriteAllText(Path.Combine(os, "OS", "BLDR"), New String("B"c, 3 << 20))
            Dim zip = ZipOf(os)
            ' The setting is shared, so its old value is kept and put back in Finally.
            Dim compress = Settings.WinCeDefaultCompression
            Settings.WinCeDefaultCompression = True
            Try
                Using form = StartWithDriveList()
                    ' The zip is passed as the OS path; its OS sub-folder holds the files.
                    Assert.Equal({"The operating system was installed successfully."}, Install(form, 0, EOIActionNumTypes.eEOIActionInstallBrWindowsCE, zip))

                    Dim drive = gDriveInformationTable(0)
                    Assert.Equal(2, drive.PartitionCnt)
                    Assert.True(drive.Partitions(0).Hidden)
                    Assert.False(drive.Partitions(1).Hidden)
                    ' The hidden first partition is sized from its files, about 3 MB of boot
                    ' loader plus the rest, which lands between 4 and 6 MB.
                    Assert.InRange(drive.Partitions(0).PartitionSize, 4L << 20, 6L << 20)
                    Assert.Equal({"VOLUME0", "VOLUME1"}, {drive.Volumes(0).VolumeName, drive.Volumes(1).VolumeName})
                    ' The contents of the OS sub-folder land in the root of volume 0, and
                    ' START.DAT is added.
                    Assert.Equal({"BLDR", "LOGOQVGA.BMP", "LOGOXRES.BMP", "NK.BIN", "START.DAT"}, drives.ListVolume(0, 0, "\"))
                    ' The compressed NK.BIN starts with the byte 0x1F instead of the "f" of "fake
                    ' NK.BIN".
                    Assert.StartsWith(ChrW(&H1F), drives.ReadVolumeFile(0, 0, "\NK.BIN"))
                    Dim startDat = drives.ReadVolumeFile(0, 0, "\START.DAT")
                    Assert.Contains("TOUCHCAL=1", startDat)
                    Assert.Contains("RUN=""\Windows\Explorer""", startDat)
                    ' The second, visible volume stays empty.
                    Assert.Empty(drives.ListVolume(0, 1, "\"))
                End Using
            Finally
                Settings.WinCeDefaultCompression = compress
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub AdvancedCeKeepsTheCardLayoutAndWritesOwnStartDatSettingsRegAndImageId()
        Using drives As New TempDrives()
            drives.AddDrive(0, 64L << 20)
            ' The card already has a 24 and a 40 MB volume; advanced mode is to keep this layout.
            drives.FormatDrive(0, 24L << 20, 40L << 20)
            Dim os = OsFolder(drives, "ce", "NK.BIN", "BLDR", "LOGOXRES.BMP", "LOGOQVGA.BMP", "README.TXT")
            ' The user's START.DAT and SETTINGS.REG lie outside the OS folder.
            Dim startDat = Path.Combine(drives.Folder, "START.DAT"), settingsReg = Path.Combine(drives.Folder, "SETTINGS.REG")
            File.WriteAllText(startDat, "RUN=""\Hmi\Hmi.exe""")
            File.WriteAllText(settingsReg, "[HKEY_LOCAL_MACHINE\Hmi]")
            ' The three Boolean settings are kept in order, so Finally restores them by index 0 to
            ' 2. STARTDATPath is a String, so it is kept on its own.
            Dim saved = {Settings.ShowExtendedAction, Settings.WinCeDefaultCompression, Settings.CreateIdentificationFile}
            Dim savedPath = Settings.STARTDATPath
            Settings.ShowExtendedAction = True
            Settings.WinCeDefaultCompression = True
            Try
                Using form = StartWithDriveList()
                    ' Switches on advanced mode. Its compression box then starts checked,
                    ' following WinCeDefaultCompression set True above.
                    form.ToolStripButtonAdvancedOSConfig.Checked = True
                    Assert.True(form.CheckBoxCompressImage.Checked)
                    ' Unchecking compression shows a warning, which AnswerMessageBoxes answers and
                    ' returns.
                    Assert.Equal({"Without compression the image may not fit / boot more slowly."}, AnswerMessageBoxes(Sub() form.CheckBoxCompressImage.Checked = False))
                    form.RadioButtonUseAUserDefinedSTARTDAT.Checked = True
                    form.TextBoxStartDatPath.Text = startDat
                    form.CheckBoxSETTINGSREG.Checked = True
                    form.TextBoxSETTINGSREG.Text = settingsReg
                    form.CheckBoxIdentificationFile.Checked = True
                    form.TextBoxUserSpecificIDText.Text = "Line 7, machine 42"

                    Assert.Equal({"The operating system was installed successfully."}, Install(form, 0, EOIActionNumTypes.eEOIActionInstallStandardWindowsCE, os))

                    Dim drive = gDriveInformationTable(0)
                    Assert.Equal(2, drive.PartitionCnt)
                    ' Between 24 and 25 MB: the existing first partition is kept instead of being
                    ' sized from the files.
                    Assert.InRange(drive.Partitions(0).PartitionSize, 24L << 20, 25L << 20)
                    Assert.Equal("VOLUME1", drive.Volumes(1).VolumeName)
                    ' README.TXT from the OS folder is copied too, and IMAGEID.TXT comes from the
                    ' identification option.
                    Assert.Equal({"BLDR", "IMAGEID.TXT", "LOGOQVGA.BMP", "LOGOXRES.BMP", "NK.BIN", "README.TXT", "SETTINGS.REG", "START.DAT"}, drives.ListVolume(0, 0, "\"))
                    ' NK.BIN is copied as is, because compression was unchecked.
                    Assert.Equal("fake NK.BIN", drives.ReadVolumeFile(0, 0, "\NK.BIN"))
                    Assert.Equal("RUN=""\Hmi\Hmi.exe""", drives.ReadVolumeFile(0, 0, "\START.DAT"))
                    Assert.Equal("[HKEY_LOCAL_MACHINE\Hmi]", drives.ReadVolumeFile(0, 0, "\SETTINGS.REG"))
                    Dim imageId = drives.ReadVolumeFile(0, 0, "\IMAGEID.TXT")
                    Assert.Contains("Operating system on disk: Microsoft Windows CE", imageId)
                    Assert.Contains("Line 7, machine 42", imageId)
                End Using
            Finally
                Settings.ShowExtendedAction = saved(0)
                Settings.WinCeDefaultCompression = saved(1)
                Settings.CreateIdentificationFile = saved(2)
                Settings.STARTDATPath = savedPath
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub BiosCardGetsTheWholeBiosZipBesideOsFilesFromAZipSubFolderAndNoFixedActionTakesIt()
        Using drives As New TempDrives()
            drives.AddDrive(0, 64L << 20)
            ' The OS files sit in a DOS sub-folder of their zip.
            Dim osZip = ZipOf(OsFolder(drives, "dos", "DOS/IO.SYS", "DOS/MSDOS.SYS", "DOS/COMMAND.COM"))
            Dim biosZip = ZipOf(OsFolder(drives, "bios", "FLASH.EXE", "BIOS.ROM"))
            Using form = StartWithDriveList()
                ' The BIOS zip is given through its own text box, apart from the OS path.
                form.TextBoxBIOSFiles.Text = biosZip
                Assert.Equal({"The operating system was installed successfully."}, Install(form, 0, EOIActionNumTypes.eEOIActionCreateBIOSCF, osZip))
                ' The BIOS zip's files and the OS files all end up in the root of volume 0.
                Assert.Equal({"BIOS.ROM", "COMMAND.COM", "FLASH.EXE", "IO.SYS", "MSDOS.SYS"}, drives.ListVolume(0, 0, "\"))

                ' An install with a fixed action (as restoring an image runs it) follows that
                ' action, not the BIOS action still chosen in the window.
                Dim node = form.TreeView.Nodes.Find("DRIVE:0", True)(0)
                CallPrivate(form, "TreeView_NodeClick", form.TreeView, New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 1, 0, 0))
                Dim worker As New BackgroundWorker With {.WorkerReportsProgress = True, .WorkerSupportsCancellation = True}
                ' Passes FormatDevice as the fixed action while the window still shows the BIOS
                ' action. The values 100 and True are passed as they stand.
                CallPrivate(form, "EOI_InstallOperatingSystemToDisk", worker, New DoWorkEventArgs(Nothing), 100, True, gEOIActions(EOIActionNumTypes.eEOIActionFormatDevice))
                ' An empty root shows that the format action ran and not the BIOS one.
                Assert.Empty(drives.ListVolume(0, 0, "\"))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub CardBeyondTheChsLimitGetsLbaPartitionTypes()
        Using drives As New TempDrives()
            ' 9 GiB = 9,663,676,416 bytes, more than the 1024 × 255 × 63 × 512 = 8,422,686,720
            ' bytes that CHS addressing reaches.
            drives.AddDrive(0, 9L << 30)
            Using form = StartWithDriveList()
                Assert.Equal({"The operating system was installed successfully."}, Install(form, 0, EOIActionNumTypes.eEOIActionFormatDevice, ""))
                ' Offset 450 = 0x1BE + 4 is the type byte of the first MBR entry.
                Assert.Equal(CByte(&HC), DiskBytes(drives, 0, 450, 1)(0))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub InstallAnswersItsChecksWithTheirMessages()
        Using drives As New TempDrives()
            ' An 8 MB drive is 8,388,608 bytes.
            drives.AddDrive(0, 8L << 20)
            ' This folder has no COMMAND.COM.
            Dim missing = OsFolder(drives, "missing", "IO.SYS", "MSDOS.SYS")
            Dim tooBig = OsFolder(drives, "big", "IO.SYS", "MSDOS.SYS", "COMMAND.COM")
            ' 9,000,000 bytes is more than the whole drive.
            File.WriteAllText(Path.Combine(tooBig, "DATA.BIN"), New String("x"c, 9000000))
            Dim almostFull = OsFolder(drives, "full", "IO.SYS", "MSDOS.SYS", "COMMAND.COM")
            ' 7,500,000 bytes fits on the drive but, as the message below shows, not in the first
            ' partition's free space.
            File.WriteAllText(Path.Combine(almostFull, "DATA.BIN"), New String("x"c, 7500000))
            Dim ceTooBig = OsFolder(drives, "ce", "NK.BIN", "BLDR", "LOGOXRES.BMP", "LOGOQVGA.BMP")
            ' A 9,000,000-byte boot loader makes the computed first partition larger than the 8 MB
            ' card.
            File.WriteAllText(Path.Combine(ceTooBig, "BLDR"), New String("B"c, 9000000))
            Using form = StartWithDriveList()
                form.ComboBoxActions.Text = gEOIActions(EOIActionNumTypes.eEOIActionCreateMSDOSCF).Name
                ' -1 means no drive is selected.
                GlobalSelectedDriveNumber = -1
                Assert.Equal({"No drive selected."}, AnswerMessageBoxes(Sub() form.EOI_InstallOperatingSystem()))

                Assert.Equal({"The operating system files are missing."}, Install(form, 0, EOIActionNumTypes.eEOIActionCreateMSDOSCF, missing))
                ' No BIOS file path is set in this window; almostFull serves only as the OS
                ' folder.
                Assert.Equal({"The BIOS update file was not found."}, Install(form, 0, EOIActionNumTypes.eEOIActionCreateBIOSCF, almostFull))
                Assert.Equal({"An error occurred while running the action. Not enough storage space on the device."},
                             Install(form, 0, EOIActionNumTypes.eEOIActionCreateMSDOSCF, tooBig))
                Assert.Equal({"An error occurred while running the action. Not enough free space on the first partition."},
                             Install(form, 0, EOIActionNumTypes.eEOIActionCreateMSDOSCF, almostFull))
                ' A calculated first partition larger than the card.
                Assert.Equal({"The device is too small for the selected operating system."}, Install(form, 0, EOIActionNumTypes.eEOIActionInstallBrWindowsCE, ceTooBig))
            End Using
        End Using
    End Sub
End Class
