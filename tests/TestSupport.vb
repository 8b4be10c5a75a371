Imports System.ComponentModel
Imports System.Reflection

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
