' Stand-in for the maker's disk-image library (the DI_* functions of its Windows DLL), which is
' not to be had. It does the work on files: physical drive N (0 to 31) is the raw disk image
' $SELNEDOR_DRIVES/driveN.img, disk -1 the file named by DI_SetImageFilename. The MBR and the FAT
' volumes are read and written through DiscUtils (LTRData.DiscUtils.Fat). A saved image (.eo2) is
' this stand-in's own format: a header with the original disk size and geometry, then the raw
' disk bytes, stored or GZip-compressed (SharpZipLib).
Imports System.IO
Imports System.Threading
Imports DiscUtils
Imports DiscUtils.Fat
Imports DiscUtils.Partitions
Imports DiscUtils.Streams
Imports ICSharpCode.SharpZipLib.GZip

Public Module Brdiskimglib
    ' Results: 0 = success, else &H80080000 Or <Win32 error>.
    Private Const ERR_NOT_FOUND As Integer = &H80080002, ERR_PATH_NOT_FOUND As Integer = &H80080003
    Private Const ERR_ACCESS_DENIED As Integer = &H80080005, ERR_BAD_FORMAT As Integer = &H8008000B
    Private Const ERR_NO_MORE_FILES As Integer = &H80080012, ERR_NOT_READY As Integer = &H80080015
    Private Const ERR_GEN_FAILURE As Integer = &H8008001F, ERR_INVALID_PARAMETER As Integer = &H80080057
    Private Const ERR_DISK_FULL As Integer = &H80080070, ERR_ALREADY_EXISTS As Integer = &H800800B7
    Private Const ERR_CANCELLED As Integer = &H800804C7, ERR_UNRECOGNIZED_VOLUME As Integer = &H800803ED

    Private Const SECTOR As Integer = 512
    Private Const FAT32_SECTORS As Long = &H100000 ' FatFileSystem.FormatPartition makes FAT32 from 512 MiB on
    Private Const FAT12_SECTORS As Long = 8400 ' and refuses up to this size: the stand-in formats FAT12 there
    Private Const ENTRY_ATTRIBUTES As Integer = &H37 ' read-only, hidden, system, directory, archive
    Private Const FILE_ATTRIBUTES As Integer = &H27 ' the same without directory
    Private Const HEADER_SIZE As Integer = 32
    Private ReadOnly ImageMagic As Byte() = Text.Encoding.ASCII.GetBytes("SDEO2IMG")

    Private ReadOnly sync As New Object()
    ' Read and written without the lock (DI_ProgressFunc runs while another call holds it).
    Private progressPercent, cancelRequested As Integer
    ' Bytes (or steps) of the running long operation.
    Private progressDone, progressTotal As Long

    Private imageFileName As String = ""
    ' The one current disk.
    Private diskStream As Stream, diskTempFile As String, diskName As String
    Private diskNumber As Integer, diskLength As Long, diskGeometry As Geometry
    Private partitionTable As BiosPartitionTable
    Private ReadOnly volumes As New Dictionary(Of Integer, FatFileSystem)
    Private ReadOnly currentDirs As New Dictionary(Of Integer, String)
    Private ReadOnly listings As New Dictionary(Of Integer, Queue(Of KeyValuePair(Of String, Integer)))
    ' What the next DI_CreateDiskImage builds.
    Private ReadOnly presets As New Dictionary(Of Integer, PartitionPreset)
    Private ReadOnly loaderCode(3)() As Byte
    Private presetHeads, presetSectorsPerTrack As Integer

    Private Class PartitionPreset
        Public Size As Long, Mode As Integer, Name As String = "", Format As Boolean
    End Class

    Private Class ImageHeader
        Public Compressed As Boolean, Size As Long, Geometry As Geometry
    End Class

    Private Class DiFailure
        Inherits Exception
        Public ReadOnly Code As Integer
        Public Sub New(ByVal code As Integer)
            Me.Code = code
        End Sub
    End Class

    Public Function DI_Initialize() As Integer
        Return 0
    End Function
    Public Sub DI_Deinitialize()
        DI_CloseDiskImage()
    End Sub
    Public Sub DI_SetImageService(ByVal useService As Boolean)
        ' There is no service here: the stand-in always works on the files itself.
    End Sub
    Public Function DI_ProgressFunc(ByVal cancel As Boolean) As Integer
        If cancel Then Volatile.Write(cancelRequested, 1)
        Return Volatile.Read(progressPercent)
    End Function
    Public Sub DI_ProgressFuncReset()
        Volatile.Write(progressPercent, 0)
        Volatile.Write(cancelRequested, 0)
    End Sub
    Public Sub DI_SetImageFilename(ByVal fileName As String)
        SyncLock sync
            imageFileName = If(fileName, "")
        End SyncLock
    End Sub
    Public Function DI_OpenDiskImage(ByVal disk As Integer, ByVal exclusive As Boolean, ByVal flag3 As Boolean) As Integer
        SyncLock sync
            Try
                CloseDisk()
                OpenDisk(disk, exclusive)
                Return 0
            Catch ex As Exception
                CloseDisk()
                Return ErrorCode(ex)
            End Try
        End SyncLock
    End Function
    Public Function DI_CloseDiskImage() As Integer
        SyncLock sync
            Try
                CloseDisk()
                Return 0
            Catch ex As Exception
                Return ErrorCode(ex)
            End Try
        End SyncLock
    End Function
    Public Function DI_FlushDiskImage() As Integer
        SyncLock sync
            Try
                FlushDisk()
                Return 0
            Catch ex As Exception
                Return ErrorCode(ex)
            End Try
        End SyncLock
    End Function
    Public Sub DI_SetImageClean(ByVal clean As Boolean)
        ' No caller depends on an effect: images are always written byte for byte.
    End Sub
    Public Function DI_GetDiskInfo(ByVal disk As Integer, ByRef mediaType As Integer, ByRef logicalDrives As Integer,
                                   ByRef diskSize As Long, ByRef tracksPerCylinder As Integer, ByRef sectorsPerTrack As Integer,
                                   ByRef bytesPerSector As Integer, ByRef partitionCount As Integer) As Integer
        SyncLock sync
            If diskStream Is Nothing OrElse disk <> diskNumber Then Return ERR_NOT_READY
            mediaType = 11 ' removable media
            logicalDrives = 0 ' a file has no drive letter
            diskSize = diskLength
            tracksPerCylinder = diskGeometry.HeadsPerCylinder
            sectorsPerTrack = diskGeometry.SectorsPerTrack
            bytesPerSector = diskGeometry.BytesPerSector
            partitionCount = If(partitionTable Is Nothing, 0, partitionTable.Partitions.Count)
            Return 0
        End SyncLock
    End Function
    Public Function DI_GetDiskDeviceInfo(ByRef busType As Integer, ByRef deviceNumber As Integer, ByRef info As String) As Integer
        SyncLock sync
            info = ""
            If diskStream Is Nothing Then Return ERR_NOT_READY
            busType = 7 ' USB
            deviceNumber = diskNumber
            ' vendor, product, revision, serial
            info = "SelneDor" & vbLf & diskName & vbLf & "1.0" & vbLf & diskNumber & vbLf
            Return 0
        End SyncLock
    End Function
    Public Function DI_GetPartitionInfo(ByVal part As Integer, ByRef partitionType As Integer, ByRef partitionSize As Long, ByRef volumeSize As Long) As Integer
        SyncLock sync
            Try
                Dim info = Partition(part)
                partitionType = info.BiosType
                partitionSize = info.SectorCount * SECTOR
                volumeSize = 0
                Try
                    Dim fs = Volume(part)
                    volumeSize = fs.TotalSectors * fs.SectorSize
                Catch ex As Exception ' no FAT volume on this partition
                End Try
                Return 0
            Catch ex As Exception
                Return ErrorCode(ex)
            End Try
        End SyncLock
    End Function
    Public Function DI_GetVolumeInfo(ByVal vol As Integer, ByRef format As Integer, ByRef volumeName As String, ByRef dataSize As Long, ByRef freeSize As Long) As Integer
        SyncLock sync
            volumeName = ""
            Try
                Dim fs = Volume(vol)
                format = 1 ' FAT
                volumeName = If(fs.VolumeLabel, "").Trim()
                If volumeName = "NO NAME" Then volumeName = "" ' FAT's mark for "no label"
                dataSize = fs.TotalSectors * fs.SectorSize
                freeSize = fs.AvailableSpace
                Return 0
            Catch ex As Exception
                Return ErrorCode(ex)
            End Try
        End SyncLock
    End Function

    Public Sub DI_PresetPartitionSize(ByVal part As Integer, ByVal size As Long)
        SyncLock sync
            Preset(part).Size = size
        End SyncLock
    End Sub
    Public Sub DI_PresetVolumePartition(ByVal part As Integer, ByVal mode As Integer)
        SyncLock sync
            Preset(part).Mode = mode ' 0 CHS, 1 CHS hidden, 2 LBA, 3 LBA hidden
        End SyncLock
    End Sub
    Public Sub DI_PresetVolumeName(ByVal part As Integer, ByVal label As String)
        SyncLock sync
            Preset(part).Name = If(label, "")
        End SyncLock
    End Sub
    Public Sub DI_PresetVolumeFatConf(ByVal part As Integer, ByVal b1 As Boolean, ByVal b2 As Boolean, ByVal b3 As Boolean, ByVal i1 As Integer, ByVal i2 As Integer, ByVal i3 As Integer)
        SyncLock sync
            Preset(part).Format = True ' FAT type and cluster size by size
        End SyncLock
    End Sub
    Public Sub DI_PresetVolumeUndefinedConf(ByVal part As Integer)
        SyncLock sync
            Preset(part).Format = False
        End SyncLock
    End Sub
    Public Function DI_SetDiskGeometry(ByVal tracksPerCylinder As Integer, ByVal sectorsPerTrack As Integer, ByVal bytesPerSector As Integer) As Integer
        SyncLock sync
            presetHeads = tracksPerCylinder ' 0 = default; sectors are always 512 bytes
            presetSectorsPerTrack = sectorsPerTrack
            Return 0
        End SyncLock
    End Function
    ''' <summary>Keeps boot code for the next DI_CreateDiskImage(..., 256): kind 0 master boot record,
    ''' 1 FAT16 and 2 FAT32 volume boot sector, 3 the extra FAT32 boot sector.</summary>
    Public Function DI_AdjustLoaderCode(ByVal kind As Integer, ByVal bootFile As String, ByVal s3 As String, ByVal s4 As String) As Integer
        SyncLock sync
            Try
                If kind < 0 OrElse kind > 3 Then Return ERR_INVALID_PARAMETER
                Dim code = File.ReadAllBytes(HostPath(bootFile))
                If code.Length < If(kind = 0, 440, SECTOR) Then Return ERR_BAD_FORMAT
                loaderCode(kind) = code
                Return 0
            Catch ex As Exception
                Return ErrorCode(ex)
            End Try
        End SyncLock
    End Function
    Public Function DI_CreateDiskImage(ByVal disk As Integer, ByVal flag2 As Boolean, ByVal diskSize As Long, ByVal bootType As Integer) As Integer
        SyncLock sync
            Try
                CloseDisk()
                OpenDisk(disk, True)
                If Not diskStream.CanWrite Then Return ERR_ACCESS_DENIED
                WriteNewDisk(bootType = 256)
                CloseDisk()
                OpenDisk(disk, True) ' stays the current disk
                Volatile.Write(progressPercent, 100)
                Return 0
            Catch ex As Exception
                CloseDisk()
                Return ErrorCode(ex)
            Finally
                presets.Clear()
                Array.Clear(loaderCode, 0, loaderCode.Length)
            End Try
        End SyncLock
    End Function

    Public Function DI_SaveDiskImage(ByVal containerFile As String, ByVal compression As Integer, ByVal flag3 As Boolean) As Integer
        SyncLock sync
            Dim target = HostPath(containerFile), created = False
            Try
                If diskStream Is Nothing Then Return ERR_NOT_READY
                FlushDisk()
                Using output As New FileStream(target, FileMode.Create, FileAccess.Write)
                    created = True
                    Dim header As New BinaryWriter(output)
                    header.Write(ImageMagic)
                    header.Write(If(compression = 0, 0, 1))
                    header.Write(diskLength)
                    header.Write(diskGeometry.HeadsPerCylinder)
                    header.Write(diskGeometry.SectorsPerTrack)
                    header.Write(diskGeometry.BytesPerSector)
                    header.Flush()
                    StartProgress(diskLength)
                    diskStream.Position = 0
                    If compression = 0 Then
                        CopyBytes(diskStream, output, diskLength, False)
                    Else
                        ' 2 = fast, 3 = best, anything else the default level
                        Using packed As New GZipOutputStream(output) With {.IsStreamOwner = False}
                            packed.SetLevel(If(compression = 2, 1, If(compression = 3, 9, 6)))
                            CopyBytes(diskStream, packed, diskLength, False)
                        End Using
                    End If
                End Using
                Volatile.Write(progressPercent, 100)
                Return 0
            Catch ex As Exception
                If created Then File.Delete(target) ' no half-written image stays
                Return ErrorCode(ex)
            End Try
        End SyncLock
    End Function
    Public Function DI_RestoreDiskImage(ByVal disk As Integer, ByVal flag2 As Boolean, ByVal containerFile As String) As Integer
        SyncLock sync
            Try
                CloseDisk()
                Using input As New FileStream(HostPath(containerFile), FileMode.Open, FileAccess.Read, FileShare.Read)
                    Dim header = ReadHeader(input)
                    If header Is Nothing Then Return ERR_BAD_FORMAT
                    ' A drive keeps its length and must hold the image; the image file (-1) is
                    ' written anew, its zero runs left as holes.
                    Using output As New FileStream(DiskPath(disk), If(disk = -1, FileMode.Create, FileMode.Open), FileAccess.ReadWrite)
                        If disk <> -1 AndAlso header.Size > output.Length Then Return ERR_DISK_FULL
                        StartProgress(header.Size)
                        Using data As Stream = If(header.Compressed, New GZipInputStream(input), CType(input, Stream))
                            CopyBytes(data, output, header.Size, disk = -1)
                        End Using
                    End Using
                End Using
                Volatile.Write(progressPercent, 100)
                Return 0
            Catch ex As Exception
                Return ErrorCode(ex)
            End Try
        End SyncLock
    End Function

    Public Function DI_CopyFilesToDiskImage(ByVal spec As String, ByVal flag2 As Boolean, ByVal flag3 As Boolean) As Integer
        SyncLock sync
            Try
                ' spec = "vol:target/source|...": split at the first "/" after "vol:"; a target and
                ' source ending in "\*" copy the whole folder tree.
                Dim jobs As New List(Of Tuple(Of Integer, String, String)), total As Long = 0
                For Each entry In spec.Split("|"c)
                    Dim colon = entry.IndexOf(":"c), slash = entry.IndexOf("/"c, colon + 1)
                    If entry.Trim() = "" Then Continue For
                    If colon < 1 OrElse slash < 0 Then Return ERR_INVALID_PARAMETER
                    Dim vol = CInt(entry.Substring(0, colon))
                    Dim target = entry.Substring(colon + 1, slash - colon - 1), source = HostPath(entry.Substring(slash + 1))
                    If target.EndsWith("*") Then
                        Dim sourceDir = source.TrimEnd("*"c), targetDir = VolPath(vol, target.TrimEnd("*"c))
                        If targetDir <> "" AndAlso Not Volume(vol).DirectoryExists(targetDir) Then CreateDirectory(vol, targetDir)
                        For Each folder In Directory.GetDirectories(sourceDir, "*", SearchOption.AllDirectories)
                            Dim dir = JoinPath(targetDir, folder.Substring(sourceDir.Length))
                            If Not Volume(vol).DirectoryExists(dir) Then CreateDirectory(vol, dir)
                        Next
                        For Each hostFile In Directory.GetFiles(sourceDir, "*", SearchOption.AllDirectories)
                            jobs.Add(Tuple.Create(vol, hostFile, JoinPath(targetDir, hostFile.Substring(sourceDir.Length))))
                        Next
                    Else
                        jobs.Add(Tuple.Create(vol, source, VolPath(vol, target)))
                    End If
                Next
                For Each job In jobs
                    total += New FileInfo(job.Item2).Length
                Next
                StartProgress(total)
                For Each job In jobs
                    CopyToVolume(Volume(job.Item1), job.Item2, job.Item3)
                Next
                Volatile.Write(progressPercent, 100)
                Return 0
            Catch ex As Exception
                Return ErrorCode(ex)
            End Try
        End SyncLock
    End Function
    Public Function DI_SetCurrentVolumeDir(ByVal vol As Integer, ByVal dir As String) As Integer
        SyncLock sync
            Try
                Dim fs = Volume(vol), path = VolPath(vol, dir)
                If path <> "" AndAlso Not fs.DirectoryExists(path) Then Return ERR_PATH_NOT_FOUND
                currentDirs(vol) = path
                Return 0
            Catch ex As Exception
                Return ErrorCode(ex)
            End Try
        End SyncLock
    End Function
    ''' <summary>Next entry of the volume's current directory: mask 128 = all entries, else those
    ''' with one of the mask's attributes (FA_DIREC = folders). No ".", ".." or label entries.</summary>
    Public Function DI_FindNextVolumeDirEntry(ByVal vol As Integer, ByVal first As Boolean, ByVal mask As Integer, ByRef name As String, ByRef attributes As Integer) As Integer
        SyncLock sync
            name = ""
            Try
                Dim fs = Volume(vol)
                If first OrElse Not listings.ContainsKey(vol) Then
                    Dim listing As New Queue(Of KeyValuePair(Of String, Integer))
                    Dim dir = CurrentDir(vol)
                    For Each entry In fs.GetFileSystemEntries(dir)
                        Dim entryName = entry.Substring(entry.LastIndexOfAny({"\"c, "/"c}) + 1)
                        Dim entryAttributes = CInt(fs.GetAttributes(JoinPath(dir, entryName))) And ENTRY_ATTRIBUTES
                        If mask = 128 OrElse (entryAttributes And mask) <> 0 Then
                            listing.Enqueue(New KeyValuePair(Of String, Integer)(entryName, entryAttributes))
                        End If
                    Next
                    listings(vol) = listing
                End If
                If listings(vol).Count = 0 Then Return ERR_NO_MORE_FILES
                Dim nextEntry = listings(vol).Dequeue()
                name = nextEntry.Key
                attributes = nextEntry.Value
                Return 0
            Catch ex As Exception
                Return ErrorCode(ex)
            End Try
        End SyncLock
    End Function
    Public Function DI_GetVolumeDirEntryInfo(ByVal vol As Integer, ByVal name As String, ByRef attributes As Integer, ByRef size As Long,
                                             ByRef creationTime As Long, ByRef accessTime As Long, ByRef writeTime As Long) As Integer
        SyncLock sync
            Try
                Dim fs = Volume(vol), path = VolPath(vol, name)
                If Not fs.Exists(path) Then Return ERR_NOT_FOUND
                attributes = CInt(fs.GetAttributes(path)) And ENTRY_ATTRIBUTES
                size = If(fs.FileExists(path), fs.GetFileLength(path), 0)
                creationTime = FileTime(fs.GetCreationTime(path))
                accessTime = FileTime(fs.GetLastAccessTime(path))
                writeTime = FileTime(fs.GetLastWriteTime(path))
                Return 0
            Catch ex As Exception
                Return ErrorCode(ex)
            End Try
        End SyncLock
    End Function
    Public Function DI_CreateVolumeDir(ByVal vol As Integer, ByVal path As String) As Integer
        SyncLock sync
            Try
                Dim fs = Volume(vol), dir = VolPath(vol, path)
                If dir = "" OrElse fs.Exists(dir) Then Return ERR_ALREADY_EXISTS
                If ParentPath(dir) <> "" AndAlso Not fs.DirectoryExists(ParentPath(dir)) Then Return ERR_PATH_NOT_FOUND
                CreateDirectory(vol, dir)
                Return 0
            Catch ex As Exception
                Return ErrorCode(ex)
            End Try
        End SyncLock
    End Function
    ''' <summary>Deletes a folder with everything in it, read-only files included; never the root.</summary>
    Public Function DI_DeleteVolumeDir(ByVal vol As Integer, ByVal path As String) As Integer
        SyncLock sync
            Try
                If path Is Nothing OrElse path.Trim("\"c) = "" Then Return ERR_INVALID_PARAMETER
                Dim fs = Volume(vol), dir = VolPath(vol, path)
                If Not fs.DirectoryExists(dir) Then Return ERR_PATH_NOT_FOUND
                fs.DeleteDirectory(dir, True)
                Return 0
            Catch ex As Exception
                Return ErrorCode(ex)
            End Try
        End SyncLock
    End Function
    Public Function DI_DeleteVolumeFile(ByVal vol As Integer, ByVal path As String) As Integer
        SyncLock sync
            Try
                Dim fs = Volume(vol), file = VolPath(vol, path)
                If Not fs.FileExists(file) Then Return ERR_NOT_FOUND
                fs.DeleteFile(file)
                Return 0
            Catch ex As Exception
                Return ErrorCode(ex)
            End Try
        End SyncLock
    End Function
    ''' <summary>Copies a volume file to the host with its attributes and write time.</summary>
    Public Function DI_CopyFileFromVolume(ByVal vol As Integer, ByVal hostTarget As String, ByVal volumeSource As String, ByVal flag4 As Boolean) As Integer
        SyncLock sync
            Try
                Dim fs = Volume(vol), source = VolPath(vol, volumeSource), target = HostPath(hostTarget)
                If Not fs.FileExists(source) Then Return ERR_NOT_FOUND
                Dim output As FileStream
                Try
                    output = New FileStream(target, FileMode.Create, FileAccess.Write)
                Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException
                    Return ERR_ACCESS_DENIED
                End Try
                Try
                    Using output
                        Using input = fs.OpenFile(source, FileMode.Open, FileAccess.Read)
                            StartProgress(input.Length)
                            CopyBytes(input, output, input.Length, False)
                        End Using
                    End Using
                Catch
                    File.Delete(target) ' no half-written copy stays
                    Throw
                End Try
                File.SetLastWriteTime(target, fs.GetLastWriteTime(source))
                Dim fileAttributes = CInt(fs.GetAttributes(source)) And FILE_ATTRIBUTES
                File.SetAttributes(target, If(fileAttributes = 0, IO.FileAttributes.Normal, CType(fileAttributes, IO.FileAttributes)))
                Volatile.Write(progressPercent, 100)
                Return 0
            Catch ex As Exception
                Return ErrorCode(ex)
            End Try
        End SyncLock
    End Function
    ''' <summary>Copies a host file to the volume, over an existing (even read-only) file, with its
    ''' attributes and write time.</summary>
    Public Function DI_CopyFileToVolume(ByVal vol As Integer, ByVal hostSource As String, ByVal volumeTarget As String, ByVal flag4 As Boolean) As Integer
        SyncLock sync
            Try
                Dim fs = Volume(vol), source = HostPath(hostSource)
                StartProgress(New FileInfo(source).Length)
                CopyToVolume(fs, source, VolPath(vol, volumeTarget))
                Volatile.Write(progressPercent, 100)
                Return 0
            Catch ex As Exception
                Return ErrorCode(ex)
            End Try
        End SyncLock
    End Function

    ' ---- the open disk ----

    Private Sub OpenDisk(ByVal disk As Integer, ByVal writable As Boolean)
        Dim path = DiskPath(disk), header As ImageHeader
        Using probe As New FileStream(path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            header = ReadHeader(probe)
        End Using
        ' A saved image opens read-only, for information.
        writable = writable AndAlso header Is Nothing
        Dim data As New FileStream(path, FileMode.Open, If(writable, FileAccess.ReadWrite, FileAccess.Read), If(writable, FileShare.Read, FileShare.ReadWrite))
        diskStream = data
        diskNumber = disk
        diskName = IO.Path.GetFileName(path)
        diskLength = If(header Is Nothing, data.Length, header.Size)
        If header IsNot Nothing AndAlso header.Compressed Then
            ' unpacked into a temporary file that closing deletes
            diskTempFile = IO.Path.GetTempFileName()
            data.Position = HEADER_SIZE
            StartProgress(header.Size)
            Using packed As New GZipInputStream(data), unpacked As New FileStream(diskTempFile, FileMode.Create)
                CopyBytes(packed, unpacked, header.Size, True)
            End Using
            diskStream = New FileStream(diskTempFile, FileMode.Open, FileAccess.Read)
        ElseIf header IsNot Nothing Then
            diskStream = New SubStream(data, Ownership.Dispose, HEADER_SIZE, header.Size)
        End If
        If BiosPartitionTable.IsValid(diskStream) Then
            partitionTable = New BiosPartitionTable(diskStream, BiosPartitionTable.DetectGeometry(diskStream))
        End If
        If header IsNot Nothing Then
            diskGeometry = header.Geometry
        ElseIf partitionTable IsNot Nothing AndAlso partitionTable.Partitions.Count > 0 Then
            diskGeometry = partitionTable.DiskGeometry
        Else
            diskGeometry = Geometry.LbaAssistedBiosGeometry(diskLength, SECTOR)
        End If
    End Sub

    ''' <summary>Flushes and releases everything; the image file name, presets and progress stay.</summary>
    Private Sub CloseDisk()
        Try
            FlushDisk()
        Finally
            listings.Clear()
            currentDirs.Clear()
            partitionTable = Nothing
            If diskStream IsNot Nothing Then diskStream.Dispose()
            diskStream = Nothing
            If diskTempFile IsNot Nothing Then File.Delete(diskTempFile)
            diskTempFile = Nothing
        End Try
    End Sub

    ''' <summary>Writes the volumes out; they open again when next used.</summary>
    Private Sub FlushDisk()
        Try
            For Each fs In volumes.Values
                fs.Dispose()
            Next
        Finally
            volumes.Clear()
        End Try
        If diskStream IsNot Nothing Then diskStream.Flush()
    End Sub

    Private Function DiskPath(ByVal disk As Integer) As String
        If disk = -1 AndAlso imageFileName <> "" Then Return HostPath(imageFileName)
        Dim folder = Environment.GetEnvironmentVariable("SELNEDOR_DRIVES")
        If disk < 0 OrElse disk > 31 OrElse String.IsNullOrEmpty(folder) Then Throw New DiFailure(ERR_NOT_FOUND)
        Return Path.Combine(HostPath(folder), "drive" & disk & ".img")
    End Function

    Private Function ReadHeader(ByVal input As Stream) As ImageHeader
        Dim bytes(HEADER_SIZE - 1) As Byte
        If ReadFull(input, bytes, HEADER_SIZE) < HEADER_SIZE Then Return Nothing
        For i = 0 To ImageMagic.Length - 1
            If bytes(i) <> ImageMagic(i) Then Return Nothing
        Next
        Return New ImageHeader With {.Compressed = BitConverter.ToInt32(bytes, 8) <> 0, .Size = BitConverter.ToInt64(bytes, 12),
            .Geometry = New Geometry(CInt(BitConverter.ToInt64(bytes, 12) \ SECTOR \ (BitConverter.ToInt32(bytes, 20) * BitConverter.ToInt32(bytes, 24))),
                                     BitConverter.ToInt32(bytes, 20), BitConverter.ToInt32(bytes, 24), BitConverter.ToInt32(bytes, 28))}
    End Function

    Private Function Partition(ByVal index As Integer) As PartitionInfo
        If diskStream Is Nothing Then Throw New DiFailure(ERR_NOT_READY)
        If partitionTable Is Nothing OrElse index < 0 OrElse index >= partitionTable.Partitions.Count Then Throw New DiFailure(ERR_INVALID_PARAMETER)
        Return partitionTable.Partitions(index)
    End Function

    ''' <summary>The FAT volume on partition vol, whatever its type ID.</summary>
    Private Function Volume(ByVal vol As Integer) As FatFileSystem
        If Not volumes.ContainsKey(vol) Then
            Dim data = Partition(vol).Open()
            If Not FatFileSystem.Detect(data) Then
                data.Dispose()
                Throw New DiFailure(ERR_UNRECOGNIZED_VOLUME)
            End If
            volumes(vol) = New FatFileSystem(data, Ownership.Dispose)
        End If
        Return volumes(vol)
    End Function

    ' ---- creating a disk ----

    Private Function Preset(ByVal part As Integer) As PartitionPreset
        If Not presets.ContainsKey(part) Then presets(part) = New PartitionPreset()
        Return presets(part)
    End Function

    ''' <summary>MBR from the presets (DOS style: the first from track 1, each ending on a cylinder
    ''' boundary, the last clamped to the disk; with more than four, the fourth on is a logical drive
    ''' in one extended partition, each one track after its EBR), then the FAT volumes.</summary>
    Private Sub WriteNewDisk(ByVal useLoaderCode As Boolean)
        Dim total As Long = diskStream.Length \ SECTOR
        Dim heads = presetHeads, sectorsPerTrack = presetSectorsPerTrack
        If heads <= 0 OrElse sectorsPerTrack <= 0 Then
            Dim bios = Geometry.LbaAssistedBiosGeometry(diskStream.Length, SECTOR)
            heads = bios.HeadsPerCylinder
            sectorsPerTrack = bios.SectorsPerTrack
        End If
        Dim cylinder As Long = heads * sectorsPerTrack, usable As Long = (total \ cylinder) * cylinder
        Dim chs As New Geometry(CInt(total \ cylinder), heads, sectorsPerTrack, SECTOR)

        Dim count = 0, sum As Long = 0
        While presets.ContainsKey(count) AndAlso presets(count).Size > 0 ' size 0 ends the list
            sum += presets(count).Size
            count += 1
        End While
        If sum > diskStream.Length Then Throw New DiFailure(ERR_INVALID_PARAMETER)
        Dim first(count - 1), last(count - 1), ebr(count - 1) As Long, start As Long = sectorsPerTrack
        For i = 0 To count - 1
            If count > 4 AndAlso i >= 3 Then
                ebr(i) = start
                start += sectorsPerTrack
            End If
            first(i) = start
            last(i) = ((start + presets(i).Size \ SECTOR + cylinder - 1) \ cylinder) * cylinder - 1
            If i = count - 1 Then last(i) = Math.Min(last(i), usable - 1)
            If last(i) >= usable OrElse last(i) < start Then Throw New DiFailure(ERR_INVALID_PARAMETER)
            start = last(i) + 1
        Next

        Dim table = BiosPartitionTable.Initialize(diskStream, chs)
        For i = 0 To If(count > 4, 2, count - 1)
            table.CreatePrimaryBySector(first(i), last(i), PartitionType(last(i) - first(i) + 1, presets(i).Mode), i = 0)
        Next
        If count > 4 Then
            table.CreatePrimaryBySector(ebr(3), last(count - 1), CByte(If((presets(3).Mode And 2) <> 0, &HF, &H5)), False)
            For i = 3 To count - 1
                Dim record(SECTOR - 1) As Byte
                WriteEntry(record, 0, PartitionType(last(i) - first(i) + 1, presets(i).Mode), first(i), last(i), ebr(i), chs)
                If i < count - 1 Then WriteEntry(record, 1, &H5, ebr(i + 1), last(i + 1), ebr(3), chs)
                record(510) = &H55 : record(511) = &HAA
                diskStream.Position = ebr(i) * SECTOR
                diskStream.Write(record, 0, SECTOR)
            Next
        End If
        StartProgress(count)
        For i = 0 To count - 1
            CheckCancel()
            Dim sectors = last(i) - first(i) + 1
            Using data As New SubStream(diskStream, first(i) * SECTOR, sectors * SECTOR)
                If presets(i).Format Then
                    If sectors <= FAT12_SECTORS Then
                        FormatFat12(data, presets(i).Name, chs, first(i), sectors)
                    Else
                        FatFileSystem.FormatPartition(data, presets(i).Name, chs, CInt(first(i)), CInt(sectors), 0).Dispose()
                    End If
                    If useLoaderCode Then WriteVolumeBootCode(data, sectors >= FAT32_SECTORS)
                Else
                    data.Write(New Byte(SECTOR - 1) {}, 0, SECTOR) ' no volume: no old boot sector shows through
                End If
            End Using
            progressDone += 1
            Volatile.Write(progressPercent, CInt(progressDone * 100 \ progressTotal))
        Next
        If useLoaderCode AndAlso loaderCode(0) IsNot Nothing Then
            diskStream.Position = 0
            diskStream.Write(loaderCode(0), 0, 440) ' MBR code; signature and table stay
        End If
        diskStream.Flush()
    End Sub

    ''' <summary>MBR type ID by FAT type (as FormatPartition chooses it by size) and mode.</summary>
    Private Function PartitionType(ByVal sectors As Long, ByVal mode As Integer) As Byte
        Dim hidden = (mode And 1) <> 0, lba = (mode And 2) <> 0
        If sectors >= FAT32_SECTORS Then Return If(hidden, If(lba, &H1C, &H1B), If(lba, &HC, &HB))
        If sectors <= FAT12_SECTORS Then Return If(hidden, &H11, &H1)
        If sectors < 65536 Then Return If(hidden, &H14, &H4)
        Return If(hidden, &H16, If(lba, &HE, &H6))
    End Function

    ''' <summary>Partition table entry slot of an MBR or EBR sector: LBA start relative to relativeTo,
    ''' CHS clamped to cylinder 1023 as DOS writes it beyond.</summary>
    Private Sub WriteEntry(ByVal record As Byte(), ByVal slot As Integer, ByVal type As Byte, ByVal firstSector As Long, ByVal lastSector As Long, ByVal relativeTo As Long, ByVal chs As Geometry)
        Dim offset = 446 + slot * 16
        record(offset + 4) = type
        For Each pair In {New Long() {firstSector, offset + 1}, New Long() {lastSector, offset + 5}}
            Dim address = chs.ToChsAddress(pair(0))
            If address.Cylinder > 1023 Then address = New ChsAddress(1023, chs.HeadsPerCylinder - 1, chs.SectorsPerTrack)
            record(CInt(pair(1))) = CByte(address.Head)
            record(CInt(pair(1)) + 1) = CByte(address.Sector Or ((address.Cylinder >> 2) And &HC0))
            record(CInt(pair(1)) + 2) = CByte(address.Cylinder And &HFF)
        Next
        Array.Copy(BitConverter.GetBytes(CUInt(firstSector - relativeTo)), 0, record, offset + 8, 4)
        Array.Copy(BitConverter.GetBytes(CUInt(lastSector - firstSector + 1)), 0, record, offset + 12, 4)
    End Sub

    ''' <summary>A FAT12 volume: boot sector with BPB, two FATs and a root directory of 512 entries;
    ''' clusters of 1, 2 or 4 sectors keep it under 4085 clusters.</summary>
    Private Sub FormatFat12(ByVal data As Stream, ByVal label As String, ByVal chs As Geometry, ByVal hiddenSectors As Long, ByVal sectors As Long)
        Dim clusterSectors = 1
        While sectors \ clusterSectors >= 4085
            clusterSectors *= 2
        End While
        Dim fatSectors = ((sectors \ clusterSectors + 2) * 3 \ 2 + SECTOR - 1) \ SECTOR
        Dim area(CInt((1 + 2 * fatSectors + 32) * SECTOR) - 1) As Byte ' boot sector, FATs, root directory
        Dim put = Sub(offset As Integer, value As Long, count As Integer) Array.Copy(BitConverter.GetBytes(value), 0, area, offset, count)
        area(0) = &HEB : area(1) = &H3C : area(2) = &H90
        Text.Encoding.ASCII.GetBytes("MSDOS5.0").CopyTo(area, 3)
        put(11, SECTOR, 2) : area(13) = CByte(clusterSectors) : put(14, 1, 2) : area(16) = 2 : put(17, 512, 2) : put(19, sectors, 2)
        area(21) = &HF8 : put(22, fatSectors, 2) : put(24, chs.SectorsPerTrack, 2) : put(26, chs.HeadsPerCylinder, 2) : put(28, hiddenSectors, 4)
        area(36) = &H80 : area(38) = &H29 : put(39, DateTime.Now.Ticks, 4)
        Text.Encoding.ASCII.GetBytes(If(label = "", "NO NAME", label.ToUpperInvariant()).PadRight(11).Substring(0, 11)).CopyTo(area, 43)
        Text.Encoding.ASCII.GetBytes("FAT12   ").CopyTo(area, 54)
        area(510) = &H55 : area(511) = &HAA
        For Each fatStart In {1, 1 + fatSectors}
            area(fatStart * SECTOR) = &HF8 : area(fatStart * SECTOR + 1) = &HFF : area(fatStart * SECTOR + 2) = &HFF
        Next
        data.Position = 0
        data.Write(area, 0, area.Length)
    End Sub

    ''' <summary>Loaded boot code around the generated BPB: jump and OEM name (bytes 0-10) and the
    ''' code after the BPB; for FAT32 also the backup boot sector and the extra boot sector.</summary>
    Private Sub WriteVolumeBootCode(ByVal data As Stream, ByVal fat32 As Boolean)
        Dim code = loaderCode(If(fat32, 2, 1)), codeStart = If(fat32, 90, 62)
        If code IsNot Nothing Then
            Dim boot(SECTOR - 1) As Byte
            data.Position = 0
            ReadFull(data, boot, SECTOR)
            Array.Copy(code, 0, boot, 0, 11)
            Array.Copy(code, codeStart, boot, codeStart, 510 - codeStart)
            For Each sectorNumber In If(fat32, {0, 6}, {0})
                data.Position = sectorNumber * SECTOR
                data.Write(boot, 0, SECTOR)
            Next
        End If
        ' The extra sector goes where the FAT32 boot code reads it: sector 2 (NTLDR, IO.SYS) and
        ' 12 (BOOTMGR); both are free in the 32 reserved sectors.
        If fat32 AndAlso loaderCode(3) IsNot Nothing Then
            For Each sectorNumber In {2, 12}
                data.Position = sectorNumber * SECTOR
                data.Write(loaderCode(3), 0, SECTOR)
            Next
        End If
    End Sub

    ' ---- files and paths ----

    ''' <summary>"\A\B", "A\B" (relative to the current directory) or "\A\B\" to DiscUtils' "A\B".</summary>
    Private Function VolPath(ByVal vol As Integer, ByVal path As String) As String
        If path Is Nothing Then path = ""
        If Not path.StartsWith("\") Then path = CurrentDir(vol) & "\" & path
        Return String.Join("\", path.Split(New Char() {"\"c}, StringSplitOptions.RemoveEmptyEntries))
    End Function

    Private Function CurrentDir(ByVal vol As Integer) As String
        Return If(currentDirs.ContainsKey(vol), currentDirs(vol), "")
    End Function

    Private Function JoinPath(ByVal dir As String, ByVal name As String) As String
        name = name.Replace("/"c, "\"c).Trim("\"c)
        Return If(dir = "", name, dir & "\" & name)
    End Function

    Private Function ParentPath(ByVal path As String) As String
        Return If(path.Contains("\"), path.Substring(0, path.LastIndexOf("\"c)), "")
    End Function

    ''' <summary>Host paths are built with "\"; this host separates with "/".</summary>
    Private Function HostPath(ByVal path As String) As String
        Return If(IO.Path.DirectorySeparatorChar = "/"c, path.Replace("\"c, "/"c), path)
    End Function

    ''' <summary>DiscUtils writes only "." and ".." into a new folder's cluster and reads the old bytes
    ''' after them as entries: they are cleared and the volume opens anew when next used.</summary>
    Private Sub CreateDirectory(ByVal vol As Integer, ByVal dir As String)
        Dim fs = Volume(vol), clusterSize = CInt(fs.ClusterSize)
        Try
            fs.CreateDirectory(dir)
        Catch ex As Exception When fs.DirectoryExists(dir) ' the old bytes did not read as entries
        End Try
        Dim firstDataSector = fs.ReservedSectorCount + fs.FatCount * fs.FatSize + (fs.MaxRootDirectoryEntries * 32 + fs.SectorSize - 1) \ fs.SectorSize
        Dim offset = Partition(vol).FirstSector * SECTOR + (firstDataSector + (fs.GetFileId(dir) - 2) * fs.SectorsPerCluster) * fs.SectorSize + 64
        volumes.Remove(vol)
        fs.Dispose()
        diskStream.Position = offset
        diskStream.Write(New Byte(clusterSize - 65) {}, 0, clusterSize - 64)
    End Sub

    Private Sub CopyToVolume(ByVal fs As FatFileSystem, ByVal source As String, ByVal target As String)
        Dim info As New FileInfo(source), cluster = fs.ClusterSize
        If ParentPath(target) <> "" AndAlso Not fs.DirectoryExists(ParentPath(target)) Then Throw New DiFailure(ERR_PATH_NOT_FOUND)
        Dim present As Long = If(fs.FileExists(target), fs.GetFileLength(target), 0)
        If (info.Length + cluster - 1) \ cluster - (present + cluster - 1) \ cluster > fs.AvailableSpace \ cluster Then Throw New DiFailure(ERR_DISK_FULL)
        ' Deleted rather than truncated: DiscUtils' truncation leaves a cluster allocated.
        If fs.FileExists(target) Then fs.DeleteFile(target)
        Try
            Using input = info.OpenRead(), output = fs.OpenFile(target, FileMode.Create, FileAccess.ReadWrite)
                CopyBytes(input, output, info.Length, False)
            End Using
        Catch ex As Exception
            If fs.FileExists(target) Then fs.DeleteFile(target) ' no half-written file stays
            If TypeOf ex IsNot DiFailure AndAlso info.Length > fs.AvailableSpace Then Throw New DiFailure(ERR_DISK_FULL)
            Throw
        End Try
        fs.SetLastWriteTime(target, info.LastWriteTime)
        fs.SetAttributes(target, CType(CInt(info.Attributes) And FILE_ATTRIBUTES, IO.FileAttributes))
    End Sub

    ''' <summary>The FAT time as stored, read as UTC (the callers show it as UTC).</summary>
    Private Function FileTime(ByVal time As DateTime) As Long
        Try
            Return DateTime.SpecifyKind(time, DateTimeKind.Utc).ToFileTimeUtc()
        Catch ex As ArgumentOutOfRangeException
            Return 0
        End Try
    End Function

    ' ---- bytes, progress, errors ----

    ''' <summary>Copies length bytes, with progress and cancel; sparse leaves zero blocks as holes
    ''' in a new file.</summary>
    Private Sub CopyBytes(ByVal source As Stream, ByVal target As Stream, ByVal length As Long, ByVal sparse As Boolean)
        Dim buffer(1048575) As Byte, done As Long = 0
        While done < length
            CheckCancel()
            Dim count = ReadFull(source, buffer, CInt(Math.Min(buffer.Length, length - done)))
            If count = 0 Then Throw New EndOfStreamException()
            If sparse AndAlso IsZero(buffer, count) Then
                target.Seek(count, SeekOrigin.Current)
            Else
                target.Write(buffer, 0, count)
            End If
            done += count
            progressDone += count
            Volatile.Write(progressPercent, CInt(Math.Min(100, progressDone * 100 \ Math.Max(1, progressTotal))))
        End While
        If sparse Then target.SetLength(length)
    End Sub

    Private Function IsZero(ByVal buffer As Byte(), ByVal count As Integer) As Boolean
        For i = 0 To count - 1
            If buffer(i) <> 0 Then Return False
        Next
        Return True
    End Function

    Private Function ReadFull(ByVal source As Stream, ByVal buffer As Byte(), ByVal count As Integer) As Integer
        Dim done = 0
        While done < count
            Dim read = source.Read(buffer, done, count - done)
            If read = 0 Then Exit While
            done += read
        End While
        Return done
    End Function

    Private Sub StartProgress(ByVal total As Long)
        progressDone = 0
        progressTotal = total
        Volatile.Write(progressPercent, 0)
    End Sub

    Private Sub CheckCancel()
        If Volatile.Read(cancelRequested) <> 0 Then Throw New DiFailure(ERR_CANCELLED)
    End Sub

    Private Function ErrorCode(ByVal ex As Exception) As Integer
        If TypeOf ex Is DiFailure Then Return DirectCast(ex, DiFailure).Code
        If TypeOf ex Is FileNotFoundException Then Return ERR_NOT_FOUND
        If TypeOf ex Is DirectoryNotFoundException Then Return ERR_PATH_NOT_FOUND
        If TypeOf ex Is UnauthorizedAccessException Then Return ERR_ACCESS_DENIED
        Return ERR_GEN_FAILURE
    End Function
End Module
