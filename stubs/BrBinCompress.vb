' Stand-in for BrBinCompress.dll, the maker's Windows DLL that compresses an NK.BIN image; it is
' not to be had. This replacement really compresses the source file into the destination with
' SharpZipLib's GZip.
Imports System.IO
Imports ICSharpCode.SharpZipLib.GZip

Public Module BrBinCompress
    ''' <summary>
    ''' Compresses SourceFile into DestinationFile. Returns 0 on success, 1 on failure (and leaves no
    ''' DestinationFile).
    ''' </summary>
    Public Function CompressFile(ByVal SourceFile As String, ByVal DestinationFile As String) As Integer
        Try
            Using source As FileStream = File.OpenRead(SourceFile), destination As FileStream = File.Create(DestinationFile)
                GZip.Compress(source, destination, False)
            End Using
            Return 0
        Catch ex As Exception
            If File.Exists(DestinationFile) Then File.Delete(DestinationFile) ' no destination on failure
            Return 1
        End Try
    End Function
End Module
