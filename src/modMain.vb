''' <summary>
''' Declares Kernel32 entry points, private to this module, for loading a library and resolving an
''' export by name, waiting on a handle, reading a thread's exit code, ending the calling thread,
''' sleeping and closing handles. LoadLibrary is bound to its ANSI entry point, so the library name
''' is passed as an ANSI string.
''' </summary>
Module modMain

#Region "Native Win32 API calls (Threading)"
    Private Declare Function LoadLibrary Lib "Kernel32" Alias "LoadLibraryA" (ByVal lpLibFileName As String) As Integer
    Private Declare Function GetProcAddress Lib "Kernel32" (ByVal hModule As Integer, ByVal lpProcName As String) As Integer
    Private Declare Function WaitForSingleObject Lib "Kernel32" (ByVal hHandle As Integer, ByVal dwMilliseconds As Integer) As Integer
    Private Declare Function FreeLibrary Lib "Kernel32" (ByVal hLibModule As Integer) As Integer
    Private Declare Sub ExitThread Lib "Kernel32" (ByVal dwExitCode As Integer)
    Private Declare Function GetExitCodeThread Lib "Kernel32" (ByVal hThread As Integer, ByRef lpExitCode As Integer) As Integer

    Private Declare Sub Sleep Lib "Kernel32" (ByVal dwMilliseconds As Integer)
    Private Declare Function CloseHandle Lib "Kernel32" (ByVal hObject As Integer) As Integer
#End Region

End Module
