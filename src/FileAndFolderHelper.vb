'
' * MODULE:             FileAndFolderHelper
' *
' * DESCRIPTION:        Helper routines that simplify
' *                     manipulating files and folders
' 
Public Class FileAndFolderHelper

    ''' <summary>
    ''' Appending the separator makes paths with and without a trailing backslash give the same
    ''' result. "C:\Images\Win7" becomes "C:\Images\Win7\": the last separator is at 15 and the one
    ''' before at 10, so characters 11 to 14 give "Win7". A root "C:\" gives "C:".
    ''' </summary>
    Public Function FolderName(ByVal fullPath As String)
        'Return the folder name part of a fully qualified path
        fullPath = fullPath.Replace("/"c, "\"c)
        If Not fullPath.EndsWith("\") Then
            fullPath = fullPath & "\"
        End If
        Dim LastSeparator As Integer = InStrRev(fullPath, "\") - 1
        Dim PreviousSeparator As Integer = InStrRev(fullPath, "\", LastSeparator) + 1
        Return Mid(fullPath, PreviousSeparator, LastSeparator - PreviousSeparator + 1)
    End Function

    ''' <summary>
    ''' One trailing backslash is dropped first. "C:\Images\Win7\" gives "C:\Images", and
    ''' "C:\Images" gives "C:" without a backslash. A name with no separator, or with its only one
    ''' in first place, gives "\".
    ''' </summary>
    Public Function ParentFolder(ByVal folder As String)
        'Return the parent folder of the one supplied
        If folder.EndsWith("\") Then
            folder = Left(folder, Len(folder) - 1)
        End If
        Dim LastSeparator As Integer = InStrRev(folder, "\") - 1
        If LastSeparator <= 0 Then
            Return "\"
        Else
            Return Mid(folder, 1, LastSeparator)
        End If
    End Function

    ''' <summary>
    ''' Any failure, including a missing folder, yields 0, so callers cannot tell an empty folder
    ''' from one that could not be read.
    ''' </summary>
    Public Function SizeOfFolder(ByVal folder As String) As Int64
        'Return the directory size recursively
        Dim theFolder As IO.DirectoryInfo
        Dim subFolders As IO.DirectoryInfo()
        Dim theFile As IO.FileInfo
        Dim theFiles As IO.FileInfo()

        Try
            If Not IO.Directory.Exists(folder) Then
                Throw New ArgumentException
            End If
            theFolder = New IO.DirectoryInfo(folder)
            Dim theSize As Int64 = 0
            'compute the size of the top level files
            theFiles = theFolder.GetFiles
            For Each theFile In theFiles
                theSize += theFile.Length
            Next

            'compute the size of the subordinate files
            subFolders = theFolder.GetDirectories
            For Each aSubFolder As IO.DirectoryInfo In subFolders
                ' A subfolder that fails adds 0 and the rest of the total is still counted.
                theSize += SizeOfFolder(aSubFolder.FullName)
            Next

            Return theSize
        Catch ex As IO.FileNotFoundException
        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Errors are shown in a message box and not raised, so callers carry on after a failed delete.
    ''' With recursive False only an empty folder can be deleted.
    ''' </summary>
    Public Sub KillFolder(ByVal folderName As String, _
                          ByVal recursive As Boolean)
        Try
            Dim allFolders As New Collection
            allFolders.Clear()
            allFolders.Add(folderName, Nothing)
            If recursive Then
                CollectAllFolders(allFolders, folderName)
            End If

            'resetting attributes on files
            For Each subFolder In allFolders
                ResetFileAttributes(subFolder.ToString)
            Next
            ' Attributes are cleared first because Directory.Delete refuses read-only files.
            IO.Directory.Delete(folderName, recursive)
        Catch ex As Exception
            MsgBox(gLocalize.GetString("CanNotDeleteFolder"), MsgBoxStyle.Information, gLocalize.GetString("AppName"))
        End Try
    End Sub

    ''' <summary>
    ''' Setting Normal replaces every attribute, including read-only, hidden and system. Any failure
    ''' is rethrown as ApplicationException, which KillFolder reports as a failed delete.
    ''' </summary>
    Private Sub ResetFileAttributes(ByVal folderName As String)
        'This make sure that all files are suceptible to delete
        Try
            If Not IO.Directory.Exists(folderName) Then
                Throw New IO.DirectoryNotFoundException
            End If
            Dim theFolder As New IO.DirectoryInfo(folderName)
            Dim theFiles() As IO.FileInfo = theFolder.GetFiles("*.*", IO.SearchOption.AllDirectories)
            Dim FileAttributes As IO.FileAttributes

            For Each theFile In theFiles
                FileAttributes = IO.File.GetAttributes(theFile.FullName)
                If Not FileAttributes = IO.FileAttributes.Normal Then
                    IO.File.SetAttributes(theFile.FullName, IO.FileAttributes.Normal)
                End If
            Next
        Catch ex As Exception
            Throw New ApplicationException(gLocalize.GetString("CanNotSetFileAttributes"), ex)
        End Try


    End Sub
    ''' <summary>
    ''' Adds every folder nested below baseFolder, but not baseFolder itself.
    ''' </summary>
    Private Sub CollectAllFolders(ByRef allFolders As Collection, _
                                  ByVal baseFolder As String)
        Dim subFolders() As String

        'Add all the folders in this folder
        If Not baseFolder.EndsWith("\") Then
            baseFolder = baseFolder & "\"
        End If
        subFolders = IO.Directory.GetDirectories(baseFolder)
        For Each subFolder In subFolders
            allFolders.Add(subFolder)
        Next

        'Recurse nested folders:
        For Each subFolder In subFolders
            CollectAllFolders(allFolders, subFolder)
        Next
    End Sub

    ''' <summary>
    ''' A missing file is ignored; attributes are cleared first so read-only files can be deleted.
    ''' </summary>
    Public Sub KillFile(ByVal fileName As String)
        'Remove a single file from the file system
        If IO.File.Exists(fileName) Then
            IO.File.SetAttributes(fileName, IO.FileAttributes.Normal)
            IO.File.Delete(fileName)
        End If

    End Sub

    Public Function FolderIsEmpty(ByVal folderName As String) As Boolean
        'Return True iff the folder is devoid of files and subfolders
        Dim subFolders As String()
        Dim theFiles As String()

        If Not IO.Directory.Exists(folderName) Then
            Throw New IO.DirectoryNotFoundException
        End If
        subFolders = IO.Directory.GetDirectories(folderName)
        If subFolders.Count > 0 Then
            Return False
        End If
        theFiles = IO.Directory.GetFiles(folderName)
        If theFiles.Count > 0 Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Subfolders go through KillFolder, which reports failures by message and continues, while a
    ''' failing file delete is thrown to the caller.
    ''' </summary>
    Public Sub EmptyFolder(ByVal folderName As String)
        'Remove all files and subfolders from this folder, but not the 
        'folder itself

        If Not IO.Directory.Exists(folderName) Then
            Throw New IO.DirectoryNotFoundException
        End If
        Dim subFolders() As String = IO.Directory.GetDirectories(folderName)
        For Each aDirectory In subFolders
            KillFolder(aDirectory, True)
        Next
        Dim theFiles() As String = IO.Directory.GetFiles(folderName)
        For Each path In theFiles
            IO.File.SetAttributes(path, IO.FileAttributes.Normal)
            IO.File.Delete(path)
        Next
    End Sub

    ''' <summary>
    ''' Merges into targetFolder, which must already exist: same-named files and folders there are
    ''' replaced, file attributes are kept, and the source folder is removed at the end.
    ''' </summary>
    Public Sub MoveFolder(ByVal sourceFolder As String, ByVal targetFolder As String)
        ' Move everything from the source folder to the target folder.  
        ' This should include my subfolders; move them, too.

        'Get the array of: Files, and Folders, in Source-folder
        Dim sourceFiles As String() = IO.Directory.GetFiles(sourceFolder)
        Dim subFolders As String() = IO.Directory.GetDirectories(sourceFolder)
        ' if target folder doesn't have '\' then add it to the target string
        If Not targetFolder.EndsWith("\") Then  'target folder does not end with backslash '\'...add one
            targetFolder = targetFolder & "\"   '...Then append the backslash ONTO the targetfolder string
        End If
        Dim targetFileName As String
        For Each sourceFile As String In sourceFiles
            ' Attributes are saved before clearing so a read-only source can be moved, then
            ' restored on the moved file.
            Dim Attributes As System.IO.FileAttributes = System.IO.File.GetAttributes(sourceFile)
            IO.File.SetAttributes(sourceFile, IO.FileAttributes.Normal)
            'must map the targetfile name to the sourcefile name:
            targetFileName = targetFolder & IO.Path.GetFileName(sourceFile)
            If System.IO.File.Exists(targetFileName) Then
                'because File.Move will not overwrite an existing file, need to kill it first:
                KillFile(targetFileName)
            End If
            IO.File.Move(sourceFile, targetFileName)
            IO.File.SetAttributes(targetFileName, Attributes)
        Next

        Dim subFoldersMoveTo As String
        For Each subFolder As String In subFolders
            subFoldersMoveTo = targetFolder & IO.Path.GetFileName(subFolder)
            ' An existing folder of the same name is deleted whole, not merged. If KillFolder
            ' fails it only shows a message, and Directory.Move then throws because the target
            ' still exists.
            If System.IO.Directory.Exists(subFoldersMoveTo) Then
                'because Directory.Move will not overwrite an existing folder, need to kill it first:
                KillFolder(subFoldersMoveTo, True)
            End If
            IO.Directory.Move(subFolder, subFoldersMoveTo)
        Next
        ' Non-recursive delete: it throws if anything was left in the source.
        IO.Directory.Delete(sourceFolder)
    End Sub

End Class
