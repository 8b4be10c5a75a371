' Fills two global, enum-indexed tables that describe what the program can write to a device.
' gEOIActions holds the user-facing actions and gApplicationDefinedOSConfig holds per-OS boot
' details: boot-sector files, files to copy, bootloader, and partition and addressing flags.
' ConfigureAllActions and ConfigureAllOS each write fixed values into their table. Each action's
' OS text is spelled exactly like the Name of one OS entry, and the two spellings are kept
' identical across both methods. Both methods turn any failure into an ApplicationException with a
' localized message and keep the cause as InnerException, while two click handlers reuse one
' open-file dialog to put a BIOS zip path and a START.DAT path into text boxes.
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
    ' Every assignment addresses an existing element by its enum index. An index past the end of
    ' gEOIActions, or a missing element, raises an exception that the Catch below wraps.
    Try
      ' Name, Description and OSFilesDescription come from gLocalize at the moment this runs, so
      ' they hold the language active then. The OS strings in this method are literals and are not
      ' localized.
      gEOIActions(EOIActionNumTypes.eEOIActionInstallBrWindowsCE).Name = _
        gLocalize.GetString("ActionInstallIxneZaCE")
      gEOIActions(EOIActionNumTypes.eEOIActionInstallBrWindowsCE).OS = _
        "DALVIRO Windows CE 5.0/6.0"
      gEOIActions(EOIActionNumTypes.eEOIActionInstallBrWindowsCE).Description = _
        gLocalize.GetString("ActionInstallIxneZaCEDescr")
      gEOIActions(EOIActionNumTypes.eEOIActionInstallBrWindowsCE).OSFilesDescription = _
        gLocalize.GetString("ActionInstallIxneZaCEOSText")
      gEOIActions(EOIActionNumTypes.eEOIActionInstallBrWindowsCE).BIOSUpdateSupport = False
      ' Every action here forces eoiForcedUsedDiskGeometry.EOI except eEOIActionCreateBIOSUpdate
      ' and eEOIActionCreateMSDOSStick, which force the Windows geometry.
      gEOIActions(EOIActionNumTypes.eEOIActionInstallBrWindowsCE).ForceUsedGeometry = _
        eoiForcedUsedDiskGeometry.EOI
      ' ExtendedOSCopy and ExtendedAction are set independently. eEOIActionCreateBIOSUpdate has
      ' ExtendedOSCopy False with ExtendedAction True, while eEOIActionCreateMSDOSCF has the
      ' reverse.
      gEOIActions(EOIActionNumTypes.eEOIActionInstallBrWindowsCE).ExtendedOSCopy = False
      gEOIActions(EOIActionNumTypes.eEOIActionInstallBrWindowsCE).InstallOS = True
      ' The CE, XP Embedded, CF and WES7 actions store COMPACTFLASH_SIZE_32GB_MB here. The
      ' BIOS-update, MS-DOS stick and format actions store 0 instead.
      gEOIActions(EOIActionNumTypes.eEOIActionInstallBrWindowsCE).MaxSizeOfDeviceMB =
        COMPACTFLASH_SIZE_32GB_MB
      ' Only this action asks for the first partition to be hidden; it goes with the DALVIRO OS,
      ' whose layout requires two partitions.
      gEOIActions(EOIActionNumTypes.eEOIActionInstallBrWindowsCE).HidePartitionOne = _
        eoiHidePartition.Yes
      ' ExtendedAction is True for four actions: standard CE, XP Embedded secondary partition,
      ' BIOS update and MS-DOS stick. The other six set it False.
      gEOIActions(EOIActionNumTypes.eEOIActionInstallBrWindowsCE).ExtendedAction = False

      gEOIActions(EOIActionNumTypes.eEOIActionInstallStandardWindowsCE).Name = _
        gLocalize.GetString("ActionInstallStandardWindowsCE")
      gEOIActions(EOIActionNumTypes.eEOIActionInstallStandardWindowsCE).OS = _
        "Microsoft Windows CE"
      gEOIActions(EOIActionNumTypes.eEOIActionInstallStandardWindowsCE).Description = _
        gLocalize.GetString("ActionInstallStandardWindowsCEDescr")
      gEOIActions(EOIActionNumTypes.eEOIActionInstallStandardWindowsCE).OSFilesDescription = _
        gLocalize.GetString("ActionInstallStandardWindowsCEOSText")
      gEOIActions(EOIActionNumTypes.eEOIActionInstallStandardWindowsCE).BIOSUpdateSupport = False
      gEOIActions(EOIActionNumTypes.eEOIActionInstallStandardWindowsCE).ForceUsedGeometry = _
        eoiForcedUsedDiskGeometry.EOI
      gEOIActions(EOIActionNumTypes.eEOIActionInstallStandardWindowsCE).ExtendedOSCopy = True
      gEOIActions(EOIActionNumTypes.eEOIActionInstallStandardWindowsCE).InstallOS = True
      gEOIActions(EOIActionNumTypes.eEOIActionInstallStandardWindowsCE).MaxSizeOfDeviceMB = _
        COMPACTFLASH_SIZE_32GB_MB
      ' Standard CE is the only action using DoesNotMatter, the third eoiHidePartition value.
      ' Every action after it states No explicitly.
      gEOIActions(EOIActionNumTypes.eEOIActionInstallStandardWindowsCE).HidePartitionOne = _
        eoiHidePartition.DoesNotMatter
      gEOIActions(EOIActionNumTypes.eEOIActionInstallStandardWindowsCE).ExtendedAction = True

      gEOIActions(EOIActionNumTypes.eEOIActionInstallBrWindowsXPE).Name = _
        gLocalize.GetString("ActionInstallIxneZaXPE")
      gEOIActions(EOIActionNumTypes.eEOIActionInstallBrWindowsXPE).OS = _
        "Microsoft Windows XP Embedded"
      gEOIActions(EOIActionNumTypes.eEOIActionInstallBrWindowsXPE).Description = _
        gLocalize.GetString("ActionInstallIxneZaXPEDescr")
      gEOIActions(EOIActionNumTypes.eEOIActionInstallBrWindowsXPE).OSFilesDescription = _
        gLocalize.GetString("ActionInstallIxneZaXPEOSText")
      gEOIActions(EOIActionNumTypes.eEOIActionInstallBrWindowsXPE).BIOSUpdateSupport = False
      gEOIActions(EOIActionNumTypes.eEOIActionInstallBrWindowsXPE).ForceUsedGeometry = _
        eoiForcedUsedDiskGeometry.EOI
      gEOIActions(EOIActionNumTypes.eEOIActionInstallBrWindowsXPE).ExtendedOSCopy = True
      gEOIActions(EOIActionNumTypes.eEOIActionInstallBrWindowsXPE).InstallOS = True
      gEOIActions(EOIActionNumTypes.eEOIActionInstallBrWindowsXPE).MaxSizeOfDeviceMB = _
        COMPACTFLASH_SIZE_32GB_MB
      gEOIActions(EOIActionNumTypes.eEOIActionInstallBrWindowsXPE).HidePartitionOne = _
        eoiHidePartition.No
      gEOIActions(EOIActionNumTypes.eEOIActionInstallBrWindowsXPE).ExtendedAction = False

      ' Same OS text as the preceding action. The two XP Embedded entries differ only in their
      ' localized texts, ExtendedOSCopy and ExtendedAction; every other field matches.
      gEOIActions(EOIActionNumTypes.eEOIActionInstallBrWindowsXPESecondaryPartition).Name = _
        gLocalize.GetString("ActionInstallIxneZaXPESec")
      gEOIActions(EOIActionNumTypes.eEOIActionInstallBrWindowsXPESecondaryPartition).OS = _
        "Microsoft Windows XP Embedded"
      gEOIActions(EOIActionNumTypes.eEOIActionInstallBrWindowsXPESecondaryPartition).Description = _
        gLocalize.GetString("ActionInstallIxneZaXPESecDescr")
      gEOIActions(EOIActionNumTypes.eEOIActionInstallBrWindowsXPESecondaryPartition).OSFilesDescription = _
        gLocalize.GetString("ActionInstallIxneZaXPESecOSText")
      gEOIActions(EOIActionNumTypes.eEOIActionInstallBrWindowsXPESecondaryPartition).BIOSUpdateSupport = False
      gEOIActions(EOIActionNumTypes.eEOIActionInstallBrWindowsXPESecondaryPartition).ForceUsedGeometry = _
        eoiForcedUsedDiskGeometry.EOI
      gEOIActions(EOIActionNumTypes.eEOIActionInstallBrWindowsXPESecondaryPartition).ExtendedOSCopy = False
      gEOIActions(EOIActionNumTypes.eEOIActionInstallBrWindowsXPESecondaryPartition).InstallOS = True
      gEOIActions(EOIActionNumTypes.eEOIActionInstallBrWindowsXPESecondaryPartition).MaxSizeOfDeviceMB = _
        COMPACTFLASH_SIZE_32GB_MB
      gEOIActions(EOIActionNumTypes.eEOIActionInstallBrWindowsXPESecondaryPartition).HidePartitionOne = _
        eoiHidePartition.No
      gEOIActions(EOIActionNumTypes.eEOIActionInstallBrWindowsXPESecondaryPartition).ExtendedAction = True

      ' Four actions share the MS-DOS OS text. BIOS update and BIOS CF set BIOSUpdateSupport True,
      ' and the two stick-style actions differ from the two CF ones by using Windows geometry and
      ' a size of 0.
      gEOIActions(EOIActionNumTypes.eEOIActionCreateBIOSUpdate).Name = _
        gLocalize.GetString("ActionCreateBIOSUpdate")
      gEOIActions(EOIActionNumTypes.eEOIActionCreateBIOSUpdate).OS = _
        "MS-DOS"
      gEOIActions(EOIActionNumTypes.eEOIActionCreateBIOSUpdate).Description = _
        gLocalize.GetString("ActionCreateBIOSUpdateDescr")
      gEOIActions(EOIActionNumTypes.eEOIActionCreateBIOSUpdate).OSFilesDescription = _
        gLocalize.GetString("ActionCreateBIOSUpdateOSText")
      gEOIActions(EOIActionNumTypes.eEOIActionCreateBIOSUpdate).BIOSUpdateSupport = True
      gEOIActions(EOIActionNumTypes.eEOIActionCreateBIOSUpdate).ForceUsedGeometry = _
        eoiForcedUsedDiskGeometry.Windows
      gEOIActions(EOIActionNumTypes.eEOIActionCreateBIOSUpdate).ExtendedOSCopy = False
      gEOIActions(EOIActionNumTypes.eEOIActionCreateBIOSUpdate).InstallOS = True
      gEOIActions(EOIActionNumTypes.eEOIActionCreateBIOSUpdate).MaxSizeOfDeviceMB = _
        0
      gEOIActions(EOIActionNumTypes.eEOIActionCreateBIOSUpdate).HidePartitionOne = _
        eoiHidePartition.No
      gEOIActions(EOIActionNumTypes.eEOIActionCreateBIOSUpdate).ExtendedAction = True

      ' Compared with the BIOS-update action above, this one differs only in its texts,
      ' BIOSUpdateSupport False and ExtendedOSCopy True.
      gEOIActions(EOIActionNumTypes.eEOIActionCreateMSDOSStick).Name = _
        gLocalize.GetString("ActionCreateMSDOSStick")
      gEOIActions(EOIActionNumTypes.eEOIActionCreateMSDOSStick).OS = _
        "MS-DOS"
      gEOIActions(EOIActionNumTypes.eEOIActionCreateMSDOSStick).Description = _
        gLocalize.GetString("ActionCreateMSDOSStickDescr")
      gEOIActions(EOIActionNumTypes.eEOIActionCreateMSDOSStick).OSFilesDescription = _
        gLocalize.GetString("ActionCreateMSDOSStickOSText")
      gEOIActions(EOIActionNumTypes.eEOIActionCreateMSDOSStick).BIOSUpdateSupport = False
      gEOIActions(EOIActionNumTypes.eEOIActionCreateMSDOSStick).ForceUsedGeometry = _
        eoiForcedUsedDiskGeometry.Windows
      gEOIActions(EOIActionNumTypes.eEOIActionCreateMSDOSStick).ExtendedOSCopy = True
      gEOIActions(EOIActionNumTypes.eEOIActionCreateMSDOSStick).InstallOS = True
      gEOIActions(EOIActionNumTypes.eEOIActionCreateMSDOSStick).MaxSizeOfDeviceMB = 0
      gEOIActions(EOIActionNumTypes.eEOIActionCreateMSDOSStick).HidePartitionOne = _
        eoiHidePartition.No
      gEOIActions(EOIActionNumTypes.eEOIActionCreateMSDOSStick).ExtendedAction = True

      ' This is the only action with InstallOS False and an empty OSFilesDescription. Its OS text
      ' "EMPTY" matches the OS entry that lists no OS files.
      gEOIActions(EOIActionNumTypes.eEOIActionFormatDevice).Name = _
        gLocalize.GetString("ActionFormatDevice")
      gEOIActions(EOIActionNumTypes.eEOIActionFormatDevice).OS = _
        "EMPTY"
      gEOIActions(EOIActionNumTypes.eEOIActionFormatDevice).Description = _
        gLocalize.GetString("ActionFormatDeviceDescr")
      gEOIActions(EOIActionNumTypes.eEOIActionFormatDevice).OSFilesDescription = _
        ""
      gEOIActions(EOIActionNumTypes.eEOIActionFormatDevice).BIOSUpdateSupport = False
      gEOIActions(EOIActionNumTypes.eEOIActionFormatDevice).ForceUsedGeometry = _
        eoiForcedUsedDiskGeometry.EOI
      gEOIActions(EOIActionNumTypes.eEOIActionFormatDevice).ExtendedOSCopy = False
      gEOIActions(EOIActionNumTypes.eEOIActionFormatDevice).InstallOS = False
      gEOIActions(EOIActionNumTypes.eEOIActionFormatDevice).MaxSizeOfDeviceMB = 0
      gEOIActions(EOIActionNumTypes.eEOIActionFormatDevice).HidePartitionOne = _
        eoiHidePartition.No
      gEOIActions(EOIActionNumTypes.eEOIActionFormatDevice).ExtendedAction = False

      ' This action and eEOIActionCreateBIOSCF below differ only in their texts and in
      ' BIOSUpdateSupport; all other fields are equal.
      gEOIActions(EOIActionNumTypes.eEOIActionCreateMSDOSCF).Name = _
        gLocalize.GetString("ActionCreateMSDOSCF")
      gEOIActions(EOIActionNumTypes.eEOIActionCreateMSDOSCF).OS = _
        "MS-DOS"
      gEOIActions(EOIActionNumTypes.eEOIActionCreateMSDOSCF).Description = _
        gLocalize.GetString("ActionCreateMSDOSCFDescr")
      gEOIActions(EOIActionNumTypes.eEOIActionCreateMSDOSCF).OSFilesDescription = _
        gLocalize.GetString("ActionCreateMSDOSCFOSText")
      gEOIActions(EOIActionNumTypes.eEOIActionCreateMSDOSCF).BIOSUpdateSupport = False
      gEOIActions(EOIActionNumTypes.eEOIActionCreateMSDOSCF).ForceUsedGeometry = _
        eoiForcedUsedDiskGeometry.EOI
      gEOIActions(EOIActionNumTypes.eEOIActionCreateMSDOSCF).ExtendedOSCopy = True
      gEOIActions(EOIActionNumTypes.eEOIActionCreateMSDOSCF).InstallOS = True
      gEOIActions(EOIActionNumTypes.eEOIActionCreateMSDOSCF).MaxSizeOfDeviceMB = COMPACTFLASH_SIZE_32GB_MB
      gEOIActions(EOIActionNumTypes.eEOIActionCreateMSDOSCF).HidePartitionOne = _
        eoiHidePartition.No
      gEOIActions(EOIActionNumTypes.eEOIActionCreateMSDOSCF).ExtendedAction = False

      gEOIActions(EOIActionNumTypes.eEOIActionCreateBIOSCF).Name = _
        gLocalize.GetString("ActionCreateBIOSCF")
      gEOIActions(EOIActionNumTypes.eEOIActionCreateBIOSCF).OS = _
        "MS-DOS"
      gEOIActions(EOIActionNumTypes.eEOIActionCreateBIOSCF).Description = _
        gLocalize.GetString("ActionCreateBIOSCFDescr")
      gEOIActions(EOIActionNumTypes.eEOIActionCreateBIOSCF).OSFilesDescription = _
        gLocalize.GetString("ActionCreateBIOSCFOSText")
      gEOIActions(EOIActionNumTypes.eEOIActionCreateBIOSCF).BIOSUpdateSupport = True
      gEOIActions(EOIActionNumTypes.eEOIActionCreateBIOSCF).ForceUsedGeometry = _
        eoiForcedUsedDiskGeometry.EOI
      gEOIActions(EOIActionNumTypes.eEOIActionCreateBIOSCF).ExtendedOSCopy = True
      gEOIActions(EOIActionNumTypes.eEOIActionCreateBIOSCF).InstallOS = True
      gEOIActions(EOIActionNumTypes.eEOIActionCreateBIOSCF).MaxSizeOfDeviceMB = COMPACTFLASH_SIZE_32GB_MB
      gEOIActions(EOIActionNumTypes.eEOIActionCreateBIOSCF).HidePartitionOne = _
        eoiHidePartition.No
      gEOIActions(EOIActionNumTypes.eEOIActionCreateBIOSCF).ExtendedAction = False

      gEOIActions(EOIActionNumTypes.eEOIActionInstallWES7).Name = _
        gLocalize.GetString("ActionInstallWES7")
      gEOIActions(EOIActionNumTypes.eEOIActionInstallWES7).OS = _
        "Windows Embedded Standard 7"
      gEOIActions(EOIActionNumTypes.eEOIActionInstallWES7).Description = _
        gLocalize.GetString("ActionInstallWES7Descr")
      gEOIActions(EOIActionNumTypes.eEOIActionInstallWES7).OSFilesDescription = _
        gLocalize.GetString("ActionInstallWES7Text")
      gEOIActions(EOIActionNumTypes.eEOIActionInstallWES7).ForceUsedGeometry = _
        eoiForcedUsedDiskGeometry.EOI
      gEOIActions(EOIActionNumTypes.eEOIActionInstallWES7).ExtendedOSCopy = True
      gEOIActions(EOIActionNumTypes.eEOIActionInstallWES7).InstallOS = True
      gEOIActions(EOIActionNumTypes.eEOIActionInstallWES7).MaxSizeOfDeviceMB = COMPACTFLASH_SIZE_32GB_MB
      gEOIActions(EOIActionNumTypes.eEOIActionInstallWES7).HidePartitionOne = _
        eoiHidePartition.No
      gEOIActions(EOIActionNumTypes.eEOIActionInstallWES7).ExtendedAction = False

    Catch ex As Exception
      ' The localized prefix is joined directly to ex.Message with no separator, and the original
      ' exception travels on as InnerException.
      Throw New ApplicationException(gLocalize.GetString("CanNotConfigureActions") & ex.Message, ex)
    End Try
  End Sub
  ''' <summary>
  ''' Configures all OS
  ''' </summary>
  Public Sub ConfigureAllOS()
    Try
      ' Resets every element to its default value before filling, so a slot not configured below
      ' does not keep values from an earlier call. The length argument covers the whole array.
      Array.Clear(gApplicationDefinedOSConfig, 0, gApplicationDefinedOSConfig.Count())

      ' i holds the current slot and is reassigned before each block. Every assignment of a block
      ' must stay between its own i line and the next one, or it lands in the wrong entry.
      Dim i As Integer = eEOIOSNumTypes.eEOIOSWinCE40
      ' Initialize runs first in every block and the field writes follow, so the values below
      ' override anything Initialize sets.
      gApplicationDefinedOSConfig(i).Initialize()
      'OS name
      gApplicationDefinedOSConfig(i).Name = "Microsoft Windows CE"
      'Bootsector configuration
      gApplicationDefinedOSConfig(i).BootsectorType = eoiBootSectorType.FromFile
      ' Both CE entries give the same sector file for FAT16 and FAT32 and no FAT32 extension
      ' sector. The XP Embedded and WES7 entries name a separate extension-sector file.
      gApplicationDefinedOSConfig(i).FixedBootSectorType = eEOIFileSystemTypes.eEOIFileSystemFAT16
      gApplicationDefinedOSConfig(i).BootsectorFileName.FAT16 = "WINCE50.SEC"
      gApplicationDefinedOSConfig(i).BootsectorFileName.FAT32 = "WINCE50.SEC"
      gApplicationDefinedOSConfig(i).BootsectorFileName.FAT32ExtSector = ""
      'OS files
      gApplicationDefinedOSConfig(i).nOSFiles = 4
      ' nOSFiles matches the number of slots filled: four here, indices 0 to 3. In every entry
      ' that has a bootloader, that bootloader file, here BLDR, is also listed among its OS files.
      gApplicationDefinedOSConfig(i).OSFiles(0) = "NK.BIN"
      gApplicationDefinedOSConfig(i).OSFiles(1) = "BLDR"
      gApplicationDefinedOSConfig(i).OSFiles(2) = "LOGOXRES.BMP"
      gApplicationDefinedOSConfig(i).OSFiles(3) = "LOGOQVGA.BMP"
      'Standard OS do not modify the following code
      gApplicationDefinedOSConfig(i).CompressionSupport = True
      ' Standard CE needs only one partition and no calculated first-partition size; compare the
      ' DALVIRO entry below.
      gApplicationDefinedOSConfig(i).MinPartitionCount = 1
      ' ShowWindowsCEConfigTab is True only for the two CE entries; every other entry sets it
      ' False.
      gApplicationDefinedOSConfig(i).ShowWindowsCEConfigTab = True
      gApplicationDefinedOSConfig(i).Bootloader.FAT16 = "BLDR"
      gApplicationDefinedOSConfig(i).Bootloader.FAT32 = "BLDR"
      gApplicationDefinedOSConfig(i).CalculateMinPart1Size = False
      ' HideSystemFiles is True only for the two CE entries.
      gApplicationDefinedOSConfig(i).HideSystemFiles = True
      gApplicationDefinedOSConfig(i).RemainingFreeSpaceOnDisk = 0
      ' UseLBA is False for the CE and XP Embedded entries and True for MS-DOS, EMPTY and WES7.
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
      ' This is the only entry with MinPartitionCount 2 and CalculateMinPart1Size True. Apart from
      ' Name, it matches the eEOIOSWinCE40 block field for field.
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
      ' From here on, Name is assigned after the file lists. Each line writes a separate field, so
      ' the order inside a block does not change the result.
      gApplicationDefinedOSConfig(i).Initialize()
      'Bootsector configuration
      gApplicationDefinedOSConfig(i).BootsectorType = eoiBootSectorType.FromFile
      gApplicationDefinedOSConfig(i).FixedBootSectorType = eEOIFileSystemTypes.eEOIFileSystemFAT16
      gApplicationDefinedOSConfig(i).BootsectorFileName.FAT16 = "XPEFAT16.SEC"
      gApplicationDefinedOSConfig(i).BootsectorFileName.FAT32 = "XPEFAT32.SEC"
      ' XP Embedded is the only entry with a distinct sector file for each of FAT16, FAT32 and the
      ' FAT32 extension sector.
      gApplicationDefinedOSConfig(i).BootsectorFileName.FAT32ExtSector = "XPEFAT32_EXT.SEC"
      'OS files
      gApplicationDefinedOSConfig(i).nOSFiles = 3
      gApplicationDefinedOSConfig(i).OSFiles(0) = "NTLDR"
      gApplicationDefinedOSConfig(i).OSFiles(1) = "NTDETECT.COM"
      gApplicationDefinedOSConfig(i).OSFiles(2) = "BOOT.INI"
      'Standard OS do not modify the following code
      gApplicationDefinedOSConfig(i).Name = "Microsoft Windows XP Embedded"
      ' CompressionSupport is True only for the two CE entries.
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
      ' MS-DOS is the only entry whose FixedBootSectorType is FAT32; all others use FAT16.
      gApplicationDefinedOSConfig(i).FixedBootSectorType = eEOIFileSystemTypes.eEOIFileSystemFAT32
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
      ' This is the only entry naming a master-boot-record file; the rest leave
      ' MasterBootRecordFileName empty.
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
      ' Only FAT32 has sector files here. The FAT16 name is blank, unlike the XP Embedded entry,
      ' which supplies both.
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
      ' Unlike ConfigureAllActions, the inner message is not appended to the text, so callers must
      ' read InnerException for the cause.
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
      ' CommonDialogOpen is the same dialog used by ButtonSelectSTARTDATPath_Click, so each
      ' property this handler relies on is set again here. InitialDirectory is not set, so it
      ' keeps the value the START.DAT handler last gave it.
      With CommonDialogOpen
        .RestoreDirectory = True
        .AutoUpgradeEnabled = True
        .CheckFileExists = True
        .CheckPathExists = True
        .DefaultExt = "zip"
        ' A dialog filter needs the form description|pattern; the localized text supplies the
        ' description half.
        .Filter = gLocalize.GetString("ZIPFilter") & "|*.zip"
        .Title = gLocalize.GetString("SelectBIOSZip")
        ' Cancelling or closing leaves TextBoxBIOSFiles unchanged. Passing Me makes the form the
        ' dialog's owner.
        If .ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then
          Exit Sub
        End If
        ' Only the path is stored. The archive is not opened here, so a damaged zip is not noticed
        ' at this point.
        TextBoxBIOSFiles.Text = .FileName
      End With
    Catch ex As Exception
      ' Failures show as a critical message box and are not rethrown, so the click ends after the
      ' message.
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
        ' Browsing starts from whatever text TextBoxStartDatPath currently holds.
        .InitialDirectory = TextBoxStartDatPath.Text
        .Title = gLocalize.GetString("SelectSTARTDAT")
        .Filter = "START.DAT (*.dat)|*.dat"
        ' ShowDialog is called without an owner here, unlike the BIOS handler. Cancelling keeps
        ' the existing path.
        If .ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
          Exit Sub
        End If
        TextBoxStartDatPath.Text = .FileName
      End With
    Catch ex As Exception
      ' Errors here use the Information style rather than Critical as in the BIOS handler, and are
      ' likewise not rethrown.
      MsgBox(ex.Message, MsgBoxStyle.Information, gLocalize.GetString("AppName"))
    End Try
  End Sub
#End Region

End Class
