' Stand-in for the maker's disk-image library (the DI_* functions of its Windows DLL), which is
' not to be had. Skeleton: every call answers with a failure code until the stand-in does the
' work on drive files.
Public Module Brdiskimglib
    Private Const DI_FAILED As Integer = 1

    Public Function DI_Initialize() As Integer
        Return 0
    End Function
    Public Sub DI_Deinitialize()
    End Sub
    Public Sub DI_SetImageService(ByVal useService As Boolean)
    End Sub
    Public Function DI_ProgressFunc(ByVal cancel As Boolean) As Integer
        Return 0
    End Function
    Public Sub DI_ProgressFuncReset()
    End Sub
    Public Sub DI_SetImageFilename(ByVal fileName As String)
    End Sub
    Public Function DI_OpenDiskImage(ByVal disk As Integer, ByVal exclusive As Boolean, ByVal flag3 As Boolean) As Integer
        Return DI_FAILED
    End Function
    Public Function DI_CloseDiskImage() As Integer
        Return 0
    End Function
    Public Function DI_FlushDiskImage() As Integer
        Return DI_FAILED
    End Function
    Public Sub DI_SetImageClean(ByVal clean As Boolean)
    End Sub
    Public Function DI_GetDiskInfo(ByVal disk As Integer, ByRef mediaType As Integer, ByRef logicalDrives As Integer,
                                   ByRef diskSize As Long, ByRef tracksPerCylinder As Integer, ByRef sectorsPerTrack As Integer,
                                   ByRef bytesPerSector As Integer, ByRef partitionCount As Integer) As Integer
        Return DI_FAILED
    End Function
    Public Function DI_GetDiskDeviceInfo(ByRef busType As Integer, ByRef deviceNumber As Integer, ByRef info As String) As Integer
        Return DI_FAILED
    End Function
    Public Function DI_GetPartitionInfo(ByVal part As Integer, ByRef partitionType As Integer, ByRef partitionSize As Long, ByRef volumeSize As Long) As Integer
        Return DI_FAILED
    End Function
    Public Function DI_GetVolumeInfo(ByVal vol As Integer, ByRef format As Integer, ByRef volumeName As String, ByRef dataSize As Long, ByRef freeSize As Long) As Integer
        volumeName = ""
        Return DI_FAILED
    End Function
    Public Sub DI_PresetPartitionSize(ByVal part As Integer, ByVal size As Long)
    End Sub
    Public Sub DI_PresetVolumePartition(ByVal part As Integer, ByVal mode As Integer)
    End Sub
    Public Sub DI_PresetVolumeName(ByVal part As Integer, ByVal label As String)
    End Sub
    Public Sub DI_PresetVolumeFatConf(ByVal part As Integer, ByVal b1 As Boolean, ByVal b2 As Boolean, ByVal b3 As Boolean, ByVal i1 As Integer, ByVal i2 As Integer, ByVal i3 As Integer)
    End Sub
    Public Sub DI_PresetVolumeUndefinedConf(ByVal part As Integer)
    End Sub
    Public Function DI_SetDiskGeometry(ByVal tracksPerCylinder As Integer, ByVal sectorsPerTrack As Integer, ByVal bytesPerSector As Integer) As Integer
        Return 0
    End Function
    Public Function DI_AdjustLoaderCode(ByVal kind As Integer, ByVal bootFile As String, ByVal s3 As String, ByVal s4 As String) As Integer
        Return DI_FAILED
    End Function
    Public Function DI_CreateDiskImage(ByVal disk As Integer, ByVal flag2 As Boolean, ByVal diskSize As Long, ByVal bootType As Integer) As Integer
        Return DI_FAILED
    End Function
    Public Function DI_SaveDiskImage(ByVal containerFile As String, ByVal compression As Integer, ByVal flag3 As Boolean) As Integer
        Return DI_FAILED
    End Function
    Public Function DI_RestoreDiskImage(ByVal disk As Integer, ByVal flag2 As Boolean, ByVal containerFile As String) As Integer
        Return DI_FAILED
    End Function
    Public Function DI_CopyFilesToDiskImage(ByVal spec As String, ByVal flag2 As Boolean, ByVal flag3 As Boolean) As Integer
        Return DI_FAILED
    End Function
    Public Function DI_SetCurrentVolumeDir(ByVal vol As Integer, ByVal dir As String) As Integer
        Return DI_FAILED
    End Function
    Public Function DI_FindNextVolumeDirEntry(ByVal vol As Integer, ByVal first As Boolean, ByVal mask As Integer, ByRef name As String, ByRef attributes As Integer) As Integer
        name = ""
        Return DI_FAILED
    End Function
    Public Function DI_GetVolumeDirEntryInfo(ByVal vol As Integer, ByVal name As String, ByRef attributes As Integer, ByRef size As Long,
                                             ByRef creationTime As Long, ByRef accessTime As Long, ByRef writeTime As Long) As Integer
        Return DI_FAILED
    End Function
    Public Function DI_CreateVolumeDir(ByVal vol As Integer, ByVal path As String) As Integer
        Return DI_FAILED
    End Function
    Public Function DI_DeleteVolumeDir(ByVal vol As Integer, ByVal path As String) As Integer
        Return DI_FAILED
    End Function
    Public Function DI_DeleteVolumeFile(ByVal vol As Integer, ByVal path As String) As Integer
        Return DI_FAILED
    End Function
    Public Function DI_CopyFileFromVolume(ByVal vol As Integer, ByVal hostTarget As String, ByVal volumeSource As String, ByVal flag4 As Boolean) As Integer
        Return DI_FAILED
    End Function
    Public Function DI_CopyFileToVolume(ByVal vol As Integer, ByVal hostSource As String, ByVal volumeTarget As String, ByVal flag4 As Boolean) As Integer
        Return DI_FAILED
    End Function
End Module
