Option Strict Off
Option Explicit On

Imports System.IO
Imports ICSharpCode.SharpZipLib.Zip

Partial Friend Class FormMain
  Inherits System.Windows.Forms.Form

#Region "Configuration"
  ''' <summary>
  ''' Configures the global defined OS actions.
  ''' Do not modify the entries in between.
  ''' </summary>
  Public Sub ConfigureAllActions()
    ' Fills every action entry field by field; any failure is rethrown as one ApplicationException
    ' with a localized message.
    Try
      ' CShort turns the enum value into the array index; a value outside the bounds of
      ' gEOIActions raises an exception that the Catch below rewraps.
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallBrWindowsCE)).Name = _
        gLocalize.GetString("ActionInstallIxneZaCE")
      ' Each action's OS string matches the Name of one entry in ConfigureAllOS character for
      ' character ("MS-DOS", "EMPTY" and so on); keep both sides identical when renaming either.
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallBrWindowsCE)).OS = _
        "DALVIRO Windows CE 5.0/6.0"
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallBrWindowsCE)).Description = _
        gLocalize.GetString("ActionInstallIxneZaCEDescr")
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallBrWindowsCE)).OSFilesDescription = _
        gLocalize.GetString("ActionInstallIxneZaCEOSText")
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallBrWindowsCE)).BIOSUpdateSupport = False
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallBrWindowsCE)).ForceUsedGeometry = _
        eoiForcedUsedDiskGeometry.EOI
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallBrWindowsCE)).ExtendedOSCopy = False
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallBrWindowsCE)).InstallOS = True
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallBrWindowsCE)).MaxSizeOfDeviceMB =
        32868
      ' Only this action asks for the first partition to be hidden; it goes with the DALVIRO OS,
      ' whose layout requires two partitions.
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallBrWindowsCE)).HidePartitionOne = _
        eoiHidePartition.Yes
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallBrWindowsCE)).ExtendedAction = False

      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallStandardWindowsCE)).Name = _
        gLocalize.GetString("ActionInstallStandardWindowsCE")
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallStandardWindowsCE)).OS = _
        "Microsoft Windows CE"
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallStandardWindowsCE)).Description = _
        gLocalize.GetString("ActionInstallStandardWindowsCEDescr")
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallStandardWindowsCE)).OSFilesDescription = _
        gLocalize.GetString("ActionInstallStandardWindowsCEOSText")
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallStandardWindowsCE)).BIOSUpdateSupport = False
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallStandardWindowsCE)).ForceUsedGeometry = _
        eoiForcedUsedDiskGeometry.EOI
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallStandardWindowsCE)).ExtendedOSCopy = True
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallStandardWindowsCE)).InstallOS = True
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallStandardWindowsCE)).MaxSizeOfDeviceMB = _
        32868
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallStandardWindowsCE)).HidePartitionOne = _
        eoiHidePartition.DoesNotMatter
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallStandardWindowsCE)).ExtendedAction = True

      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallBrWindowsXPE)).Name = _
        gLocalize.GetString("ActionInstallIxneZaXPE")
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallBrWindowsXPE)).OS = _
        "Microsoft Windows XP Embedded"
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallBrWindowsXPE)).Description = _
        gLocalize.GetString("ActionInstallIxneZaXPEDescr")
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallBrWindowsXPE)).OSFilesDescription = _
        gLocalize.GetString("ActionInstallIxneZaXPEOSText")
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallBrWindowsXPE)).BIOSUpdateSupport = False
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallBrWindowsXPE)).ForceUsedGeometry = _
        eoiForcedUsedDiskGeometry.EOI
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallBrWindowsXPE)).ExtendedOSCopy = True
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallBrWindowsXPE)).InstallOS = True
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallBrWindowsXPE)).MaxSizeOfDeviceMB = _
        32868
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallBrWindowsXPE)).HidePartitionOne = _
        eoiHidePartition.No
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallBrWindowsXPE)).ExtendedAction = False

      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallBrWindowsXPESecondaryPartition)).Name = _
        gLocalize.GetString("ActionInstallIxneZaXPESec")
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallBrWindowsXPESecondaryPartition)).OS = _
        "Microsoft Windows XP Embedded"
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallBrWindowsXPESecondaryPartition)).Description = _
        gLocalize.GetString("ActionInstallIxneZaXPESecDescr")
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallBrWindowsXPESecondaryPartition)).OSFilesDescription = _
        gLocalize.GetString("ActionInstallIxneZaXPESecOSText")
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallBrWindowsXPESecondaryPartition)).BIOSUpdateSupport = False
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallBrWindowsXPESecondaryPartition)).ForceUsedGeometry = _
        eoiForcedUsedDiskGeometry.EOI
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallBrWindowsXPESecondaryPartition)).ExtendedOSCopy = False
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallBrWindowsXPESecondaryPartition)).InstallOS = True
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallBrWindowsXPESecondaryPartition)).MaxSizeOfDeviceMB = _
        32868
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallBrWindowsXPESecondaryPartition)).HidePartitionOne = _
        eoiHidePartition.No
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallBrWindowsXPESecondaryPartition)).ExtendedAction = True

      gEOIActions(CShort(EOIActionNumTypes.eEOIActionCreateBIOSUpdate)).Name = _
        gLocalize.GetString("ActionCreateBIOSUpdate")
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionCreateBIOSUpdate)).OS = _
        "MS-DOS"
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionCreateBIOSUpdate)).Description = _
        gLocalize.GetString("ActionCreateBIOSUpdateDescr")
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionCreateBIOSUpdate)).OSFilesDescription = _
        gLocalize.GetString("ActionCreateBIOSUpdateOSText")
      ' Among the actions that assign this flag, only this one and the BIOS CF action support BIOS
      ' updates.
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionCreateBIOSUpdate)).BIOSUpdateSupport = True
      ' Only this action and the MS-DOS stick action use Windows geometry; all other actions force
      ' EOI geometry.
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionCreateBIOSUpdate)).ForceUsedGeometry = _
        eoiForcedUsedDiskGeometry.Windows
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionCreateBIOSUpdate)).ExtendedOSCopy = False
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionCreateBIOSUpdate)).InstallOS = True
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionCreateBIOSUpdate)).MaxSizeOfDeviceMB = _
        0
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionCreateBIOSUpdate)).HidePartitionOne = _
        eoiHidePartition.No
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionCreateBIOSUpdate)).ExtendedAction = True

      gEOIActions(CShort(EOIActionNumTypes.eEOIActionCreateMSDOSStick)).Name = _
        gLocalize.GetString("ActionCreateMSDOSStick")
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionCreateMSDOSStick)).OS = _
        "MS-DOS"
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionCreateMSDOSStick)).Description = _
        gLocalize.GetString("ActionCreateMSDOSStickDescr")
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionCreateMSDOSStick)).OSFilesDescription = _
        gLocalize.GetString("ActionCreateMSDOSStickOSText")
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionCreateMSDOSStick)).BIOSUpdateSupport = False
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionCreateMSDOSStick)).ForceUsedGeometry = _
        eoiForcedUsedDiskGeometry.Windows
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionCreateMSDOSStick)).ExtendedOSCopy = True
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionCreateMSDOSStick)).InstallOS = True
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionCreateMSDOSStick)).MaxSizeOfDeviceMB = 0
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionCreateMSDOSStick)).HidePartitionOne = _
        eoiHidePartition.No
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionCreateMSDOSStick)).ExtendedAction = True

      gEOIActions(CShort(EOIActionNumTypes.eEOIActionFormatDevice)).Name = _
        gLocalize.GetString("ActionFormatDevice")
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionFormatDevice)).OS = _
        "EMPTY"
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionFormatDevice)).Description = _
        gLocalize.GetString("ActionFormatDeviceDescr")
      ' The format action installs no OS (InstallOS is False below), so it has no OS file text;
      ' this matches the EMPTY layout with zero OS files.
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionFormatDevice)).OSFilesDescription = _
        ""
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionFormatDevice)).BIOSUpdateSupport = False
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionFormatDevice)).ForceUsedGeometry = _
        eoiForcedUsedDiskGeometry.EOI
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionFormatDevice)).ExtendedOSCopy = False
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionFormatDevice)).InstallOS = False
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionFormatDevice)).MaxSizeOfDeviceMB = 0
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionFormatDevice)).HidePartitionOne = _
        eoiHidePartition.No
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionFormatDevice)).ExtendedAction = False

      gEOIActions(CShort(EOIActionNumTypes.eEOIActionCreateMSDOSCF)).Name = _
        gLocalize.GetString("ActionCreateMSDOSCF")
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionCreateMSDOSCF)).OS = _
        "MS-DOS"
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionCreateMSDOSCF)).Description = _
        gLocalize.GetString("ActionCreateMSDOSCFDescr")
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionCreateMSDOSCF)).OSFilesDescription = _
        gLocalize.GetString("ActionCreateMSDOSCFOSText")
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionCreateMSDOSCF)).BIOSUpdateSupport = False
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionCreateMSDOSCF)).ForceUsedGeometry = _
        eoiForcedUsedDiskGeometry.EOI
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionCreateMSDOSCF)).ExtendedOSCopy = True
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionCreateMSDOSCF)).InstallOS = True
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionCreateMSDOSCF)).MaxSizeOfDeviceMB = 32868
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionCreateMSDOSCF)).HidePartitionOne = _
        eoiHidePartition.No
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionCreateMSDOSCF)).ExtendedAction = False

      gEOIActions(CShort(EOIActionNumTypes.eEOIActionCreateBIOSCF)).Name = _
        gLocalize.GetString("ActionCreateBIOSCF")
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionCreateBIOSCF)).OS = _
        "MS-DOS"
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionCreateBIOSCF)).Description = _
        gLocalize.GetString("ActionCreateBIOSCFDescr")
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionCreateBIOSCF)).OSFilesDescription = _
        gLocalize.GetString("ActionCreateBIOSCFOSText")
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionCreateBIOSCF)).BIOSUpdateSupport = True
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionCreateBIOSCF)).ForceUsedGeometry = _
        eoiForcedUsedDiskGeometry.EOI
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionCreateBIOSCF)).ExtendedOSCopy = True
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionCreateBIOSCF)).InstallOS = True
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionCreateBIOSCF)).MaxSizeOfDeviceMB = 32868
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionCreateBIOSCF)).HidePartitionOne = _
        eoiHidePartition.No
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionCreateBIOSCF)).ExtendedAction = False

      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallWES7)).Name = _
        gLocalize.GetString("ActionInstallWES7")
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallWES7)).OS = _
        "Windows Embedded Standard 7"
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallWES7)).Description = _
        gLocalize.GetString("ActionInstallWES7Descr")
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallWES7)).OSFilesDescription = _
        gLocalize.GetString("ActionInstallWES7Text")
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallWES7)).ForceUsedGeometry = _
        eoiForcedUsedDiskGeometry.EOI
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallWES7)).ExtendedOSCopy = True
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallWES7)).InstallOS = True
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallWES7)).MaxSizeOfDeviceMB = 32868
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallWES7)).HidePartitionOne = _
        eoiHidePartition.No
      gEOIActions(CShort(EOIActionNumTypes.eEOIActionInstallWES7)).ExtendedAction = False

    Catch ex As Exception
      ' The localized prefix is joined directly to the inner message, so the resource text must
      ' supply its own separator; the original exception is kept as InnerException.
      Throw New ApplicationException(gLocalize.GetString("CanNotConfigureActions") & ex.Message, ex)
    End Try
  End Sub
  ''' <summary>
  ''' Configures all OS
  ''' </summary>
  Public Sub ConfigureAllOS()
    ' Builds the boot layout of each OS: boot sector files, files to copy, bootloader and
    ' partition rules.
    Try
      ' Every entry is reset to its default first, so any eEOIOSNumTypes slot not configured below
      ' is left with Nothing strings, zero counts and False flags, not with values from an earlier
      ' call.
      Array.Clear(gApplicationDefinedOSConfig, 0, gApplicationDefinedOSConfig.Count())

      ' The same index variable is reused for every OS block below, so each block must assign i
      ' before calling Initialize(); a block that skipped it would overwrite the entry configured
      ' before it.
      Dim i As Integer = eEOIOSNumTypes.eEOIOSWinCE40
      gApplicationDefinedOSConfig(i).Initialize()
      'OS name
      gApplicationDefinedOSConfig(i).Name = "Microsoft Windows CE"
      'Bootsector configuration
      gApplicationDefinedOSConfig(i).BootsectorType = eoiBootSectorType.FromFile
      gApplicationDefinedOSConfig(i).FixedBootSectorType = eEOIFileSystemTypes.eEOIFileSystemFAT16
      gApplicationDefinedOSConfig(i).BootsectorFileName.FAT16 = "WINCE50.SEC"
      gApplicationDefinedOSConfig(i).BootsectorFileName.FAT32 = "WINCE50.SEC"
      gApplicationDefinedOSConfig(i).BootsectorFileName.FAT32ExtSector = ""
      'OS files
      gApplicationDefinedOSConfig(i).nOSFiles = 4
      gApplicationDefinedOSConfig(i).OSFiles(0) = "NK.BIN"
      gApplicationDefinedOSConfig(i).OSFiles(1) = "BLDR"
      gApplicationDefinedOSConfig(i).OSFiles(2) = "LOGOXRES.BMP"
      gApplicationDefinedOSConfig(i).OSFiles(3) = "LOGOQVGA.BMP"
      'Standard OS do not modify the following code
      gApplicationDefinedOSConfig(i).CompressionSupport = True
      ' Standard CE needs only one partition and no calculated first-partition size; compare the
      ' DALVIRO entry below.
      gApplicationDefinedOSConfig(i).MinPartitionCount = 1
      gApplicationDefinedOSConfig(i).ShowWindowsCEConfigTab = True
      ' The bootloader file is also listed in OSFiles above; in every FromFile entry here the two
      ' names agree, so change them together.
      gApplicationDefinedOSConfig(i).Bootloader.FAT16 = "BLDR"
      gApplicationDefinedOSConfig(i).Bootloader.FAT32 = "BLDR"
      gApplicationDefinedOSConfig(i).CalculateMinPart1Size = False
      gApplicationDefinedOSConfig(i).HideSystemFiles = True
      gApplicationDefinedOSConfig(i).RemainingFreeSpaceOnDisk = 0
      gApplicationDefinedOSConfig(i).UseLBA = False
      gApplicationDefinedOSConfig(i).MasterBootRecordFileName = ""

      i = eEOIOSNumTypes.eEOIOSBRWinCE50
      gApplicationDefinedOSConfig(i).Initialize()
      'OS name
      gApplicationDefinedOSConfig(i).Name = "DALVIRO Windows CE 5.0/6.0"
      'Bootsector configuration
      gApplicationDefinedOSConfig(i).BootsectorType = eoiBootSectorType.FromFile
      gApplicationDefinedOSConfig(i).FixedBootSectorType = eEOIFileSystemTypes.eEOIFileSystemFAT16
      gApplicationDefinedOSConfig(i).BootsectorFileName.FAT16 = "WINCE50.SEC"
      gApplicationDefinedOSConfig(i).BootsectorFileName.FAT32 = "WINCE50.SEC"
      gApplicationDefinedOSConfig(i).BootsectorFileName.FAT32ExtSector = ""
      'OS files
      gApplicationDefinedOSConfig(i).nOSFiles = 4
      gApplicationDefinedOSConfig(i).OSFiles(0) = "NK.BIN"
      gApplicationDefinedOSConfig(i).OSFiles(1) = "BLDR"
      gApplicationDefinedOSConfig(i).OSFiles(2) = "LOGOXRES.BMP"
      gApplicationDefinedOSConfig(i).OSFiles(3) = "LOGOQVGA.BMP"
      'DALVIRO Windows CE do not modify the following code
      gApplicationDefinedOSConfig(i).CompressionSupport = True
      ' Unlike the standard CE entry (one partition, no size calculation), this layout needs at
      ' least two partitions and has the minimum size of the first partition calculated.
      gApplicationDefinedOSConfig(i).MinPartitionCount = 2
      gApplicationDefinedOSConfig(i).ShowWindowsCEConfigTab = True
      gApplicationDefinedOSConfig(i).Bootloader.FAT16 = "BLDR"
      gApplicationDefinedOSConfig(i).Bootloader.FAT32 = "BLDR"
      gApplicationDefinedOSConfig(i).CalculateMinPart1Size = True
      gApplicationDefinedOSConfig(i).HideSystemFiles = True
      gApplicationDefinedOSConfig(i).RemainingFreeSpaceOnDisk = 0
      gApplicationDefinedOSConfig(i).UseLBA = False
      gApplicationDefinedOSConfig(i).MasterBootRecordFileName = ""

      'Windows XP Embedded (partition 1)
      i = eEOIOSNumTypes.eEOIOSWinXPE
      gApplicationDefinedOSConfig(i).Initialize()
      'Bootsector configuration
      gApplicationDefinedOSConfig(i).BootsectorType = eoiBootSectorType.FromFile
      gApplicationDefinedOSConfig(i).FixedBootSectorType = eEOIFileSystemTypes.eEOIFileSystemFAT16
      gApplicationDefinedOSConfig(i).BootsectorFileName.FAT16 = "XPEFAT16.SEC"
      gApplicationDefinedOSConfig(i).BootsectorFileName.FAT32 = "XPEFAT32.SEC"
      gApplicationDefinedOSConfig(i).BootsectorFileName.FAT32ExtSector = "XPEFAT32_EXT.SEC"
      'OS files
      gApplicationDefinedOSConfig(i).nOSFiles = 3
      gApplicationDefinedOSConfig(i).OSFiles(0) = "NTLDR"
      gApplicationDefinedOSConfig(i).OSFiles(1) = "NTDETECT.COM"
      gApplicationDefinedOSConfig(i).OSFiles(2) = "BOOT.INI"
      'Standard OS do not modify the following code
      gApplicationDefinedOSConfig(i).Name = "Microsoft Windows XP Embedded"
      gApplicationDefinedOSConfig(i).CompressionSupport = False
      gApplicationDefinedOSConfig(i).MinPartitionCount = 1
      gApplicationDefinedOSConfig(i).ShowWindowsCEConfigTab = False
      gApplicationDefinedOSConfig(i).Bootloader.FAT16 = "NTLDR"
      gApplicationDefinedOSConfig(i).Bootloader.FAT32 = "NTLDR"
      gApplicationDefinedOSConfig(i).CalculateMinPart1Size = False
      gApplicationDefinedOSConfig(i).HideSystemFiles = False
      gApplicationDefinedOSConfig(i).RemainingFreeSpaceOnDisk = 1                           'Default 1 MB free space
      gApplicationDefinedOSConfig(i).UseLBA = False
      gApplicationDefinedOSConfig(i).MasterBootRecordFileName = ""

      'MS-DOS OS
      i = eEOIOSNumTypes.eEOIOSDOS
      gApplicationDefinedOSConfig(i).Initialize()
      'Bootsector configuration
      gApplicationDefinedOSConfig(i).BootsectorType = eoiBootSectorType.FromFile
      gApplicationDefinedOSConfig(i).FixedBootSectorType = eEOIFileSystemTypes.eEOIFileSystemFAT32
      ' FAT32ExtSector is not assigned in this block, so it keeps whatever Initialize() leaves,
      ' unlike the XPE and WES7 entries that name an extension sector file.
      gApplicationDefinedOSConfig(i).BootsectorFileName.FAT16 = "MSDOSFAT16.SEC"
      gApplicationDefinedOSConfig(i).BootsectorFileName.FAT32 = "MSDOSFAT32.SEC"
      'OS files
      gApplicationDefinedOSConfig(i).nOSFiles = 3
      gApplicationDefinedOSConfig(i).OSFiles(0) = "IO.SYS"
      gApplicationDefinedOSConfig(i).OSFiles(1) = "MSDOS.SYS"
      gApplicationDefinedOSConfig(i).OSFiles(2) = "COMMAND.COM"
      'Standard OS do not modify the following code
      gApplicationDefinedOSConfig(i).Name = "MS-DOS"
      gApplicationDefinedOSConfig(i).CompressionSupport = False
      gApplicationDefinedOSConfig(i).MinPartitionCount = 1
      gApplicationDefinedOSConfig(i).ShowWindowsCEConfigTab = False
      gApplicationDefinedOSConfig(i).Bootloader.FAT16 = "IO.SYS"
      gApplicationDefinedOSConfig(i).Bootloader.FAT32 = "IO.SYS"
      gApplicationDefinedOSConfig(i).CalculateMinPart1Size = False
      gApplicationDefinedOSConfig(i).HideSystemFiles = False
      gApplicationDefinedOSConfig(i).RemainingFreeSpaceOnDisk = 0    'No more remaining free space on disk
      gApplicationDefinedOSConfig(i).UseLBA = True
      ' MS-DOS is the only layout that names a master boot record file; all others set an empty
      ' string.
      gApplicationDefinedOSConfig(i).MasterBootRecordFileName = "MSDOSMASTERBOOTRECORD.SEC"

      'EMPTY HD OS
      i = eEOIOSNumTypes.eEOIOSEmpty
      gApplicationDefinedOSConfig(i).Initialize()
      'Bootsector configuration
      gApplicationDefinedOSConfig(i).BootsectorType = eoiBootSectorType.Fixed
      gApplicationDefinedOSConfig(i).FixedBootSectorType = eEOIFileSystemTypes.eEOIFileSystemFAT16
      gApplicationDefinedOSConfig(i).BootsectorFileName.FAT16 = ""
      gApplicationDefinedOSConfig(i).BootsectorFileName.FAT32 = ""
      'OS files
      gApplicationDefinedOSConfig(i).nOSFiles = 0
      ' With nOSFiles at 0 the three slots are set to empty strings so none holds a file name;
      ' this layout also has no boot sector file and no bootloader.
      gApplicationDefinedOSConfig(i).OSFiles(0) = ""
      gApplicationDefinedOSConfig(i).OSFiles(1) = ""
      gApplicationDefinedOSConfig(i).OSFiles(2) = ""
      'Standard OS do not modify the following code
      gApplicationDefinedOSConfig(i).Name = "EMPTY"
      gApplicationDefinedOSConfig(i).CompressionSupport = False
      gApplicationDefinedOSConfig(i).MinPartitionCount = 1
      gApplicationDefinedOSConfig(i).ShowWindowsCEConfigTab = False
      gApplicationDefinedOSConfig(i).Bootloader.FAT16 = ""
      gApplicationDefinedOSConfig(i).Bootloader.FAT32 = ""
      gApplicationDefinedOSConfig(i).CalculateMinPart1Size = False
      gApplicationDefinedOSConfig(i).HideSystemFiles = False
      gApplicationDefinedOSConfig(i).RemainingFreeSpaceOnDisk = 0           'No more remaining free space on disk
      gApplicationDefinedOSConfig(i).UseLBA = True
      gApplicationDefinedOSConfig(i).MasterBootRecordFileName = ""

      'WES7 USB Recovery & EnhancedWriteFilter Stick
      i = eEOIOSNumTypes.eEOIOSWES7
      gApplicationDefinedOSConfig(i).Initialize()
      'Bootsector configuration
      gApplicationDefinedOSConfig(i).BootsectorType = eoiBootSectorType.FromFile
      gApplicationDefinedOSConfig(i).FixedBootSectorType = eEOIFileSystemTypes.eEOIFileSystemFAT16
      gApplicationDefinedOSConfig(i).BootsectorFileName.FAT16 = ""
      gApplicationDefinedOSConfig(i).BootsectorFileName.FAT32 = "WES7FAT32.SEC"
      gApplicationDefinedOSConfig(i).BootsectorFileName.FAT32ExtSector = "WES7FAT32_EXT.SEC"
      'OS files
      gApplicationDefinedOSConfig(i).nOSFiles = 1
      gApplicationDefinedOSConfig(i).OSFiles(0) = "BOOTMGR"
      'Standard OS do not modify the following code
      gApplicationDefinedOSConfig(i).Name = "Windows Embedded Standard 7"
      gApplicationDefinedOSConfig(i).CompressionSupport = False
      gApplicationDefinedOSConfig(i).MinPartitionCount = 1
      gApplicationDefinedOSConfig(i).ShowWindowsCEConfigTab = False
      gApplicationDefinedOSConfig(i).Bootloader.FAT16 = "BOOTMGR"
      gApplicationDefinedOSConfig(i).Bootloader.FAT32 = "BOOTMGR"
      gApplicationDefinedOSConfig(i).CalculateMinPart1Size = False
      gApplicationDefinedOSConfig(i).HideSystemFiles = False
      gApplicationDefinedOSConfig(i).RemainingFreeSpaceOnDisk = 0           'No more remaining free space on disk
      gApplicationDefinedOSConfig(i).UseLBA = True
      gApplicationDefinedOSConfig(i).MasterBootRecordFileName = ""


    Catch ex As Exception
      ' Unlike ConfigureAllActions, the inner message is not appended here; the details are only
      ' reachable through InnerException.
      Throw New ApplicationException(gLocalize.GetString("CanNotConfigureTheOS"), ex)
    End Try
  End Sub
#End Region

#Region "BIOS and START.DAT selection"
  ''' <summary>
  ''' Lets the user select the BIOS update zip archive.
  ''' </summary>
  Private Sub ButtonBIOSUpdateZIPArchive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBIOSUpdateZIPArchive.Click
    Try
      ' InitialDirectory is not set in this handler, so it keeps the folder last assigned by the
      ' START.DAT handler.
      With CommonDialogOpen
        ' RestoreDirectory puts the process's current directory back after the dialog closes, so
        ' relative paths used elsewhere are not shifted.
        .RestoreDirectory = True
        .AutoUpgradeEnabled = True
        .CheckFileExists = True
        .CheckPathExists = True
        .DefaultExt = "zip"
        ' Filter needs "label|pattern" pairs; the localized label must not contain a "|" or the
        ' setter throws, which ends in the message box below.
        .Filter = gLocalize.GetString("ZIPFilter") & "|*.zip"
        .Title = gLocalize.GetString("SelectBIOSZip")
        ' Passing Me makes this form the owner of the dialog. On Cancel the text box keeps its
        ' previous path.
        If .ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then
          Exit Sub
        End If
        ' CheckFileExists means only an existing file is returned; the archive itself is not
        ' opened or checked here.
        TextBoxBIOSFiles.Text = .FileName
      End With
    Catch ex As Exception
      MsgBox(ex.Message, MsgBoxStyle.Critical, gLocalize.GetString("AppName"))
    End Try
  End Sub
  ''' <summary>
  ''' Lets the user select the START.DAT file.
  ''' </summary>
  Private Sub ButtonSelectSTARTDATPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSelectSTARTDATPath.Click
    Try
      With CommonDialogOpen
        .RestoreDirectory = True
        .AutoUpgradeEnabled = True
        .CheckFileExists = True
        .CheckPathExists = True
        .DefaultExt = "dat"
        ' An empty text leaves the dialog at its default starting folder.
        .InitialDirectory = TextBoxStartDatPath.Text
        .Title = gLocalize.GetString("SelectSTARTDAT")
        .Filter = "START.DAT (*.dat)|*.dat"
        ' Cancelling keeps the current START.DAT path; CheckFileExists makes sure the returned
        ' name pointed to an existing file when it was chosen.
        If .ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
          Exit Sub
        End If
        TextBoxStartDatPath.Text = .FileName
      End With
    Catch ex As Exception
      MsgBox(ex.Message, MsgBoxStyle.Information, gLocalize.GetString("AppName"))
    End Try
  End Sub
#End Region

End Class
