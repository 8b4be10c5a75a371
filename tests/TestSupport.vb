Imports System.ComponentModel
Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' A temporary drives folder that SELNEDOR_DRIVES names for one test, with drive files in it.
''' </summary>
Public Class TempDrives
    Implements IDisposable

    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "SelneDorTests-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly mPrevious As String = Environment.GetEnvironmentVariable("SELNEDOR_DRIVES")

    Public Sub New()
        Directory.CreateDirectory(Folder)
        Environment.SetEnvironmentVariable("SELNEDOR_DRIVES", Folder)
    End Sub

    ''' <summary>Creates the empty drive file of physical drive number.</summary>
    Public Function AddDrive(number As Integer, sizeBytes As Long) As String
        Dim fileName = Path.Combine(Folder, "drive" & number & ".img")
        Using drive As FileStream = File.Create(fileName)
            drive.SetLength(sizeBytes)
        End Using
        Return fileName
    End Function

    Public Function NewFolder(name As String) As String
        Dim folderName = Path.Combine(Folder, name)
        Directory.CreateDirectory(folderName)
        Return folderName
    End Function

    ''' <summary>
    ''' Partitions drive number with one FAT volume VOLUMEi per size in bytes, as the install's
    ''' presets do, and closes it.
    ''' </summary>
    Public Sub FormatDrive(number As Integer, ParamArray sizes() As Long)
        ' A progress dialog closed earlier leaves the cancel request of the library set.
        DI_ProgressFuncReset()
        For i = 0 To sizes.Length - 1
            DI_PresetPartitionSize(i, sizes(i))
            DI_PresetVolumePartition(i, 0)
            DI_PresetVolumeName(i, "VOLUME" & i)
            DI_PresetVolumeFatConf(i, True, False, False, 0, 0, 0)
        Next
        DI_PresetPartitionSize(sizes.Length, 0)
        DI_PresetVolumeName(sizes.Length, "END")
        DI_SetDiskGeometry(0, 0, 512)
        Assert.Equal(0, DI_CreateDiskImage(number, True, New FileInfo(Path.Combine(Folder, "drive" & number & ".img")).Length, 1))
        DI_CloseDiskImage()
    End Sub

    ''' <summary>Writes text into the file volumePath (absolute) of a volume of disk number.</summary>
    Public Sub WriteVolumeFile(number As Integer, volume As Integer, volumePath As String, text As String)
        Dim hostFile = Path.Combine(Folder, Guid.NewGuid().ToString("N"))
        File.WriteAllText(hostFile, text)
        Assert.Equal(0, DI_OpenDiskImage(number, True, True))
        Assert.Equal(0, DI_CopyFileToVolume(volume, hostFile, volumePath, True))
        DI_CloseDiskImage()
        File.Delete(hostFile)
    End Sub

    ''' <summary>The text of the file volumePath (absolute) of a volume of disk number.</summary>
    Public Function ReadVolumeFile(number As Integer, volume As Integer, volumePath As String) As String
        Dim hostFile = Path.Combine(Folder, Guid.NewGuid().ToString("N"))
        Assert.Equal(0, DI_OpenDiskImage(number, True, True))
        Assert.Equal(0, DI_CopyFileFromVolume(volume, hostFile, volumePath, True))
        DI_CloseDiskImage()
        File.SetAttributes(hostFile, FileAttributes.Normal)
        ReadVolumeFile = File.ReadAllText(hostFile)
        File.Delete(hostFile)
    End Function

    ''' <summary>The names in folder directory of a volume of disk number, sorted.</summary>
    Public Function ListVolume(number As Integer, volume As Integer, directory As String) As String()
        Dim names As New List(Of String), name As String = "", attributes As Integer
        Assert.Equal(0, DI_OpenDiskImage(number, True, True))
        Assert.Equal(0, DI_SetCurrentVolumeDir(volume, directory))
        Dim rc = DI_FindNextVolumeDirEntry(volume, True, 128, name, attributes)
        Do While rc = 0
            names.Add(name)
            rc = DI_FindNextVolumeDirEntry(volume, False, 128, name, attributes)
        Loop
        DI_CloseDiskImage()
        names.Sort(StringComparer.OrdinalIgnoreCase)
        Return names.ToArray()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        DI_CloseDiskImage()
        Environment.SetEnvironmentVariable("SELNEDOR_DRIVES", mPrevious)
        Directory.Delete(Folder, True)
    End Sub
End Class

''' <summary>
''' Runs the program's own routines as the main window joins them.
''' </summary>
Friend Module ProgramRunner
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public

    ''' <summary>Calls a private method of target by name.</summary>
    Public Function CallPrivate(target As Object, name As String, ParamArray args() As Object) As Object
        Try
            Return target.GetType().GetMethod(name, Flags).Invoke(target, args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    ''' <summary>The main window after its Load, as the program starts it.</summary>
    Public Function StartMainForm() As FormMain
        Dim form As New FormMain()
        CallPrivate(form, "frmMain_Load", form, EventArgs.Empty)
        Return form
    End Function

    ''' <summary>
    ''' Runs action on this thread, answering each message box that it shows with answer, and
    ''' returns the texts of those message boxes.
    ''' </summary>
    Public Function AnswerMessageBoxes(action As Action, Optional answer As DialogResult = DialogResult.OK) As List(Of String)
        Dim texts As New List(Of String)
        Using watch As New Timer With {.Interval = 50}
            AddHandler watch.Tick, Sub()
                                       For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().FullName = "System.Windows.Forms.MessageBox+MessageBoxForm").ToList()
                                           texts.Add(CStr(box.GetType().GetField("msgbox_text", Flags).GetValue(box)))
                                           box.DialogResult = answer
                                       Next
                                   End Sub
            watch.Start()
            action()
        End Using
        Return texts
    End Function

    ''' <summary>
    ''' Runs a worker's DoWork handler of target on this thread, then, when it succeeded, its
    ''' RunWorkerCompleted handler. A failure is thrown before RunWorkerCompleted, whose message
    ''' box would block the test.
    ''' </summary>
    Public Function RunWorker(target As Object, workerName As String, Optional argument As Object = Nothing) As DoWorkEventArgs
        Dim worker As New BackgroundWorker With {.WorkerReportsProgress = True, .WorkerSupportsCancellation = True}
        Dim work As New DoWorkEventArgs(argument)
        CallPrivate(target, workerName & "_DoWork", worker, work)
        CallPrivate(target, workerName & "_RunWorkerCompleted", worker, New RunWorkerCompletedEventArgs(work.Result, Nothing, work.Cancel))
        Return work
    End Function
End Module
