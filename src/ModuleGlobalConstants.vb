Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Resources
Imports System.Windows.Forms

''' <summary>
''' Shared constants, global state and the structures that describe operating systems, drives,
''' partitions and volumes.
''' </summary>
Module ModuleGlobalConstants
#Region "GlobalConstants"
    ' Globale Konfigurations Definitionen. Bitte nur hier ändern!
    ' Konstante Definitionen

    ' Static strings
    Public Const SIZE_OF_IMAGEID As Long = 1024
    Public Const SIZE_OF_DEFAULTSTARTDAT As Long = 1024

    Public Const CONFIG_FILE_SETUP As String = "setup.config"
    Public Const CONFIG_FILE_CFCARDS As String = "cfcards.config"
    Public Const IMAGE_FILE_EXTENSION As String = "eo2"
    Public Const IMAGE_FILE_EXTENSION_OLD As String = "eoi"
    Public Const STARTDAT_FILE_EXTENSION As String = "dat"
    Public Const SETTINGSREG_FILE_EXTENSION As String = "reg"
    Public Const ZIP_FILE_EXTENSION As String = "zip"
    ''' <summary>
    ''' 512 * 1024 = 524288.
    ''' </summary>
    Public Const SMALLES_ALLOWED_PARTITION_SIZE As Integer = 512 * 1024 ' DO NOT change this value! PLK files can not be copied if a partition (the utility creates) is smaller.
    Public Const HELP_FILE_NAME As String = "CalneBex.chm"

    ''' <summary>
    ''' -1 marks that no drive is chosen and must not be used as an index.
    ''' </summary>
    Public Const NO_DRIVE_SELECTED As Short = -1
    Public Const MAXIMUM_PARTITIONS As Short = 10
    Public Const MAXIMUM_VOLUMES As Short = 10
    ''' <summary>
    ''' gDriveInformationTable has 256 entries, more than this limit.
    ''' </summary>
    Public Const MAXIMUM_SUPPORTED_PHYSICAL_DISKS As Short = 31
    Public Const TREE_VIEW_NODE_KEY As String = "DRIVE:"

    ' Languages
    Public Const DEFAULT_LANGUAGE_ID As String = LANGUAGE_ID_ENGLISH
    Public Const LANGUAGE_ID_ENGLISH As String = "en"
    Public Const LANGUAGE_ID_GERMAN As String = "de"

    ' Compactflash sizes
    ' Size in MB 2^2*1024
    Public Const COMPACTFLASH_SIZE_4GB_MB As Long = 4096 + 100
    ' Size in MB 2^3*1024
    Public Const COMPACTFLASH_SIZE_8GB_MB As Long = 8192
    ' Size in MB 2^4*1024
    Public Const COMPACTFLASH_SIZE_16GB_MB As Long = 16384 + 100
    ' Size in MB 2^5*1024
    Public Const COMPACTFLASH_SIZE_32GB_MB As Long = 32768 + 100

    ' Volume constants
    Public Const DEFAULT_VOLUME_NAME As String = "Volume"

    ' Disk Types
    Public Const DRIVE_UNKNOWN As Short = 0 ' The drive type cannot be determined.
    Public Const DRIVE_REMOVABLE As Short = 11 ' The disk can be removed from the drive.
    Public Const DRIVE_FIXED As Short = 12 ' The disk cannot be removed from the drive.

    ' Master Boot Record(MBR) Partition types
    Public Const PARTITION_ENTRY_UNUSED As Integer = &H0S ' System ID = 0x00 Entry unused
    ''' <summary>
    ''' The S suffix makes these Short literals, widened where the constant is declared Integer.
    ''' </summary>
    Public Const PARTITION_FAT_12 As Integer = &H1S ' System ID = 0x01 12-bit FAT
    Public Const PARTITION_FAT_16 As Integer = &H4S ' System ID = 0x04 16-bit FAT (Partition smaller than 32MB)
    Public Const PARTITION_FAT_16_HIDDEN_SMALLER32 As Short = &H14S ' System ID = 0x14 16-bit Fat (Partition smaller than 32MB)
    Public Const PARTITION_FAT_16_HIDDEN_BIGGER32 As Short = &H16S ' System ID = 0x16 16-bit Fat (Partition greater or equal than 32MB)
    Public Const PARTITION_EXTENDED As Integer = &H5S ' System ID = 0x05 extended DOS partition
    Public Const PARTITION_FAT32 As Integer = &HBS ' System ID = 0x0B FAT-32
    Public Const PARTITION_FAT_32_HIDDEN As Integer = &H1BS ' System ID = 0x1B Hiiden FAT-32
    Public Const PARTITION_FAT32_XINT13 As Integer = &HCS ' System ID = 0x0C FAT-32 using extended INT 13 interrupt support
    Public Const PARTITION_FAT_32_XINT13_HIDDEN As Integer = &H1CS ' System ID = 0x1C FAT-32 hidden using extended INT 13 interrupt support
    ''' <summary>
    ''' PARTITION_NTFS_HIDDEN and PARTITION_FAT_12_HIDDEN share 0x11, so a partition type code alone
    ''' cannot tell them apart.
    ''' </summary>
    Public Const PARTITION_NTFS_HIDDEN As Short = &H11S ' NTFS hidden
    Public Const PARTITION_NTFS As Short = &H7S ' 7
    Public Const PARTITION_FAT16_HUGE As Integer = &H6S ' System ID = 0x06 huge partition
    Public Const PARTITION_BR_ANYFAT As Integer = &H7EI ' 7E 'Any FAT Partition to install OS on'
    Public Const PARTITION_FAT16_WIN95_LBA As Integer = &HES ' System ID = 0x0E FAT-16 using LBA
    Public Const PARTITION_XPE_EWF As Integer = &H45 ' System ID = 0x45 VALUE 'PARTITION_0xEWF'
    Public Const PARTITION_FAT_12_HIDDEN As Integer = &H11S ' System ID = 0x11 12-bit Fat
    Public Const PARTITION_EXT2 As Integer = &H83S ' System ID = 0x83 Linux Partition
    Public Const PARTITION_LINUX_SWAP As Integer = &H82S ' System ID = 0x82 Linux Swap Partition

    ''' <summary>
    ''' Same values as the System.IO.FileAttributes flags, so they combine with Or, e.g.
    ''' FILE_ATTRIBUTE_READONLY Or FILE_ATTRIBUTE_HIDDEN = 3.
    ''' </summary>
    Public Const FILE_ATTRIBUTE_DIRECTORY As Integer = 16 ' Directory attributes
    Public Const FILE_ATTRIBUTE_NORMAL As Integer = 128 ' Normal attributes
    Public Const FILE_ATTRIBUTE_READONLY As Integer = 1 ' Read-Only attributes
    Public Const FILE_ATTRIBUTE_HIDDEN As Integer = 2 ' Hidden attributes
    Public Const FILE_ATTRIBUTE_SYSTEM As Integer = 4 ' System attributes
    Public Const FILE_ATTRIBUTE_ARCHIVE As Integer = 32

    ' Operating systems 
    Public Const MAXIMUM_SUPPORTED_OS As Long = 10
    Public Const OS_WINDOWS_CE41 As String = "Microsoft Windows CE 4.1"
    Public Const OS_WINDOWS_CE42 As String = "Microsoft Windows CE 4.2"
    Public Const OS_WINDOWS_STANDARDCE As String = "Microsoft Windows CE"
    Public Const OS_WINDOWS_BRCE As String = "B&R Windows CE 5.0/6.0"
    Public Const OS_WINDOWS_XPE As String = "Microsoft Windows XP Embedded"
    Public Const OS_WIN9598MSDOS As String = "MS-DOS"
    Public Const OS_EMPTY As String = "EMPTY"
    Public Const OS_WES7 As String = "Windows Embedded Standard 7"

    'Constants from Parameters
    Public gApplicationDefinedOSConfig(MAXIMUM_SUPPORTED_OS) As eoiOSConfig
    ''' <summary>
    ''' VB array bounds are upper limits: gApplicationDefinedOSConfig and gEOIActions hold
    ''' MAXIMUM_SUPPORTED_OS + 1 = 11 entries, gDriveInformationTable holds 256.
    ''' </summary>
    Public gEOIActions(MAXIMUM_SUPPORTED_OS) As eoiAction
    Public gDriveInformationTable(255) As DriveInformation
    Public gActualSelectedAction As String

    Public gUserDefinedOSConfig As UserDefinedOSConfig
    ''' <summary>
    ''' GetString returns Nothing for a missing key, and string concatenation treats Nothing as an
    ''' empty string.
    ''' </summary>
    Public gLocalize As New ResourceManager("SelneDor.WinFormStrings", GetType(FormMain).Assembly)
    ' Aktuell ausgewähler Laufwerks Nummer
    Public GlobalSelectedDriveNumber As Integer
    Public GlobalSelectedPartition As Integer

    ' Booleans
    Public bCancel As Boolean

    ' Compress.dll functions

#End Region
#Region "Constant-/Type Definitions"
    Public Enum eoiDiskGeometryAutodetectionMethod
        ''' <summary>
        ''' Unkown is 0, the value an unset field of this type holds.
        ''' </summary>
        Unkown
        Database
        Size
    End Enum
    Public Enum eoiBootSectorType
        FromFile
        Fixed
    End Enum
    Public Enum eEOIFileSystemTypes
        eEOIFileSystemFAT16
        eEOIFileSystemFAT32
    End Enum
    Public Enum eoiFatTableFormat
        Fat = 1
    End Enum
    ''' <summary>
    ''' Results of CopyOS2Image, as the install tests them.
    ''' </summary>
    Public Enum eoiReturnCode
        CanNotWriteToDiskImage = 5
        CanNotWriteToOSFolderOnLocalDevice = 6
        NotEnoughSpaceOnDiskImage = 7
    End Enum
    ''' <summary>
    ''' Indexes into gApplicationDefinedOSConfig, contiguous from 0.
    ''' </summary>
    Public Enum eEOIOSNumTypes
        eEOIOSWinCE40
        eEOIOSBRWinCE50
        eEOIOSWinXPE
        eEOIOSDOS
        eEOIOSEmpty
        eEOIOSWES7
    End Enum
    ''' <summary>
    ''' Indexes into gEOIActions, in the order the action list shows them.
    ''' </summary>
    Public Enum EOIActionNumTypes
        eEOIActionInstallBrWindowsCE
        eEOIActionInstallStandardWindowsCE
        eEOIActionInstallBrWindowsXPE
        eEOIActionInstallBrWindowsXPESecondaryPartition
        eEOIActionCreateBIOSUpdate
        eEOIActionCreateMSDOSStick
        eEOIActionFormatDevice
        eEOIActionCreateMSDOSCF
        eEOIActionCreateBIOSCF
        eEOIActionInstallWES7
    End Enum
    ''' <summary>
    ''' The setting ShowFixedDrives (default 3: fixed drives only on USB or PCMCIA).
    ''' </summary>
    Public Enum FixedDisks
        _Show = 1
        _NeverShow = 2
        _ShowIfUSBorPCMCIA = 3
    End Enum
    ' Festplatten/-Partitions Einstellungen für ein Betriebssystem in der Parameter Datei z.B. setup.config
    Public Structure eoiOSConfig
        ''' <summary>
        ''' OSFiles is Nothing until Initialize runs. Assigning the structure copies only the array
        ''' reference, so both copies share one OSFiles.
        ''' </summary>
        Dim Name As String                               ' Unique name of the OS
        Dim nOSFiles As Integer                          ' Anzahl Betriebssystem Files
        Dim OSFiles() As String                          ' Liste der Betriebssystem Files
        Dim CompressionSupport As Boolean                ' OSFile compression possible
        Dim MinPartitionCount As Integer                 ' Mimimum number of partitions to store this OS
        Dim ShowWindowsCEConfigTab As Boolean            ' Show WinCE Config Tab (Depending on a selected OS)
        Dim Bootloader As Bootloader_Struct
        Dim BootsectorType As eoiBootSectorType
        Dim BootsectorFileName As Bootsector_Struct
        Dim FixedBootSectorType As Integer
        Dim CalculateMinPart1Size As Boolean             ' Can the smallest possible partition size be computed?
        Dim HideSystemFiles As Boolean              ' Hide system files when extracting to a CF card
        Dim RemainingFreeSpaceOnDisk As Long             ' MB of remaining free disk space
        Dim MinSizeFirstPartition As Long                ' Minimum size of first partition in MB (could be computed internally)
        Dim UseLBA As Boolean                ' Compatibility mode. Is not implmented
        Dim MasterBootRecordFileName As String           ' File name of the master boot record
        Public Sub Initialize()
            ReDim OSFiles(10)
            OSFiles.Initialize()
        End Sub
    End Structure

    Structure Bootsector_Struct
        Dim FAT16 As String
        Dim FAT32 As String
        Dim FAT32ExtSector As String
    End Structure

    Structure Bootloader_Struct
        Dim FAT16 As String
        Dim FAT32 As String
    End Structure

    Structure CFConfig
        Dim strManufacturer As String
        Dim strName As String
        Dim strModellNumber As String
        Dim lngSizeMBytes As Integer
        Dim lngSectorsPerTrack As Integer
        Dim lngTracksPerCylinder As Integer
        Dim lngBytesPerSector As Integer
    End Structure

    Structure DiskGeometryValues_Struct
        Dim TracksPerCylinder As Integer
        Dim SectorsPerTracks As Integer
        Dim BytesPerSector As Integer

    End Structure

    Structure DiskGeometry_Struct
        Dim bManualGeometrie As Boolean
        Dim ReportedByWindows As DiskGeometryValues_Struct
        Dim ManuallySet As DiskGeometryValues_Struct
        Dim DetectedByEOI As DiskGeometryValues_Struct
    End Structure

    Structure DriveInformation
        ''' <summary>
        ''' Volumes and Partitions stay Nothing until Initialize runs; Clear walks both arrays, so
        ''' calling it first throws NullReferenceException.
        ''' </summary>
        Dim DiskGeometry As DiskGeometry_Struct
        Dim lngAutoDetectCFSize As Integer               ' Automatisch erkannte CF-Karten Größe von der Datenbank
        Dim bVolumeAccess As Boolean                     ' Laufwerksnummer für VDS (Windows Datenträger Schnitstelle)       
        Dim lngDriveNumber As Integer                    ' Laufwerksnummer
        Dim MediaType As Integer
        ' Return the amount of real existing logical drives 'or's the drives identifier flags
        Dim LogicalDrives As Integer
        Dim DiskSize As Long
        Dim PartitionCnt As Integer               '4
        Dim strBusType As String
        Dim strVendorID As String
        Dim strProductID As String
        Dim strProductRev As String
        Dim strSerialNumber As String             '13
        Dim Volumes() As VolumeInformation
        Dim Partitions() As PartitionInformation          '4
        Dim AutoDetectGeometryMethod As eoiDiskGeometryAutodetectionMethod  ' Methode mit welcher die Diskgeometrie bestimmt wurde
        Dim strDescription As String 'Description found in config file
        Public Sub Initialize()
            ' Clear must follow both ReDim calls.
            ReDim Partitions(MAXIMUM_PARTITIONS)
            Partitions.Initialize()
            ReDim Volumes(MAXIMUM_VOLUMES)
            Volumes.Initialize()
            Clear()
        End Sub
        ''' <summary>
        ''' Resets every field except DiskGeometry.ReportedByWindows, which keeps its values; the
        ''' arrays keep their length.
        ''' </summary>
        Public Sub Clear()
            With DiskGeometry
                .bManualGeometrie = False
                .ManuallySet.BytesPerSector = 0
                .ManuallySet.SectorsPerTracks = 0
                .ManuallySet.TracksPerCylinder = 0
                .DetectedByEOI.BytesPerSector = 0
                .DetectedByEOI.SectorsPerTracks = 0
                .DetectedByEOI.TracksPerCylinder = 0
            End With

            lngAutoDetectCFSize = 0
            bVolumeAccess = False
            lngDriveNumber = 0
            MediaType = 0
            LogicalDrives = 0
            DiskSize = 0
            PartitionCnt = 0
            strBusType = ""
            strVendorID = ""
            strProductID = ""
            strProductRev = ""
            strSerialNumber = ""
            AutoDetectGeometryMethod = eoiDiskGeometryAutodetectionMethod.Unkown
            strDescription = ""
            For intPartition As Integer = 0 To Partitions.Length - 1
                Partitions(intPartition).Clear()
            Next
            For intVolume As Integer = 0 To Volumes.Length - 1
                Volumes(intVolume).Clear()
            Next
        End Sub
    End Structure

    ' Änderbare OS Parameter (Kann nur vom Benutzer selber geändert werden)
    Structure UserDefinedOSConfig
        Dim ImageIDEnabled As Boolean
        Dim ImageIDText As String
        Dim OSDirectoryOrZIP As String   ' OS Directory or Zip application path
        Dim WinCE As WinCEOSConfig
        Dim BIOSUpdateFile As String
    End Structure

    Structure WinCEOSConfig
        Dim STARTDAT As WinCESpecific_STARTDAT
        Dim SETTINGSREG As WinCESpecific_SETTINGSREG
        Dim Compress As Boolean
    End Structure
    Structure WinCESpecific_MKEYCOD
        Dim Enabled As Boolean
        Dim FilePath As String
    End Structure
    Structure WinCESpecific_SETTINGSREG
        Dim Enabled As Boolean
        Dim FilePath As String
    End Structure
    Structure WinCESpecific_STARTDAT
        Dim Enabled As Boolean
        Dim Automatic As Boolean
        Dim UserDefined As Boolean
        Dim TOUCHCAL As Integer
        Dim AutoStartApplication As String
        Dim FilePath As String
    End Structure

    Public Enum eoiHidePartition
        Yes
        No
        DoesNotMatter
    End Enum

    Public Enum eoiForcedUsedDiskGeometry
        Windows
        EOI
    End Enum

    Public Structure eoiAction
        Dim Name As String
        Dim Description As String
        Dim OS As String                         ' OS
        Dim BIOSUpdateSupport As Boolean
        Dim ForceUsedGeometry As eoiForcedUsedDiskGeometry
        Dim ExtendedOSCopy As Boolean
        Dim InstallOS As Boolean
        Dim OSFilesDescription As String
        Dim MaxSizeOfDeviceMB As Long
        Dim HidePartitionOne As eoiHidePartition ' Indicates if partition 1 should be marked hidden in the MBR
        Dim ExtendedAction As Boolean
    End Structure

    Public Structure VolumeInformation
        Dim Format As Integer
        Dim VolumeName As String
        Dim DataSize As Long
        Dim FreeSize As Long
        Dim FormatVolume As Boolean
        Public Sub Clear()
            Format = 0
            VolumeName = ""
            DataSize = 0
            FreeSize = 0
            FormatVolume = False
        End Sub
    End Structure

    Public Structure PartitionInformation
        Dim PartitionType As Integer          ' Real Partition Type
        Dim PartitionSize As Long
        Dim VolumeSize As Long
        Dim ApplicationDataSourceFolder As String
        Dim ApplicationDataTargetFolder As String
        Dim CreateVolume As Boolean
        Dim Hidden As Boolean
        Public Sub Clear()
            PartitionType = PARTITION_ENTRY_UNUSED
            PartitionSize = 0
            VolumeSize = 0
            ApplicationDataSourceFolder = ""
            ApplicationDataTargetFolder = ""
            CreateVolume = False
            Hidden = False
        End Sub
    End Structure

#Region "BIOS Info"
    Structure BIOSInformation
        Dim lngMaxDiskSizeMByte As Integer
        Dim lngTracksPerCylinder As Integer
        Dim lngSectorsPerTrack As Integer
        Dim lngBytesPerSector As Integer
    End Structure
#End Region
#End Region

End Module
