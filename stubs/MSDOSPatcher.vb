' Plain stand-in for the maker's MS-DOS binary patcher (IO.SYS and COMMAND.COM). The patch itself
' is not to be had: each call opens the file for writing, as the patcher must, and changes no
' byte, so a file that cannot be written still raises the IOException the caller handles.
Imports System.IO

Public Class MSDOSPatcher
    Public Sub PatchIOSys(ByVal fileName As String)
        OpenForPatch(fileName)
    End Sub

    Public Sub PatchIOCommandCom(ByVal fileName As String)
        OpenForPatch(fileName)
    End Sub

    Private Sub OpenForPatch(ByVal fileName As String)
        Using patchStream As New FileStream(fileName, FileMode.Open, FileAccess.ReadWrite)
        End Using
    End Sub
End Class
