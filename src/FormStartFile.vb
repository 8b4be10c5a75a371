' Copies one file out of a volume in a disk image to a local working folder and starts it. For the
' edit methods it waits for the started process to exit and copies the file back when its last
' write time changed. Callers set DiskNum, VolumeNum, SelectedDirectory, WorkingFolder, FileName
' and StartMethod before showing the form. Shown starts a BackgroundWorker that does all
' disk-image and process work. Cancel sets a shared flag and asks the worker to stop, and
' RunWorkerCompleted closes the image and the form with the result the worker left.
Imports System.Diagnostics
Imports System.ComponentModel
Imports System.IO
Imports Microsoft.Win32
Imports System.Text
Imports Microsoft.VisualBasic.FileIO


Public Class FormStartFile
    Private mFileName As String
    Private mForceNotePad As Boolean
    Private mDiskNum As Integer
    Private mWorkingFolder As String
    Private mVolumeNum As Integer
    Private mSelectedDirectory As String
    ''' <summary>
    ''' Written by the Cancel button on the UI thread and polled by the wait loop in DoWork, so a
    ''' cancel takes effect while the started program is still running.
    ''' </summary>
    Private mCancel As Boolean
    Private mStartMethod As startMethods

    ''' <summary>
    ''' Open starts the file and returns without waiting. The other three wait for the process and
    ''' may write the file back: EditWithNotepad runs Notepad, Edit looks up an EDIT verb and
    ''' EditWithOpen looks up an OPEN verb.
    ''' </summary>
    Enum startMethods
        Open = 0
        Edit = 1
        EditWithNotepad = 2
        EditWithOpen = 3
    End Enum

    Public Property StartMethod() As startMethods
        Get
            Return mStartMethod
        End Get
        Set(value As startMethods)
            mStartMethod = value
        End Set
    End Property

    Public Property SelectedDirectory() As String
        Get
            Return mSelectedDirectory
        End Get
        Set(value As String)
            mSelectedDirectory = value
        End Set
    End Property

    Public Property VolumeNum() As Integer
        Get
            Return mVolumeNum
        End Get
        Set(value As Integer)
            mVolumeNum = value
        End Set
    End Property

    Public Property WorkingFolder() As String
        Get
            Return mWorkingFolder
        End Get
        Set(value As String)
            mWorkingFolder = value
        End Set
    End Property

    Public Property DiskNum() As Integer
        Get
            Return mDiskNum
        End Get
        Set(value As Integer)
            mDiskNum = value
        End Set
    End Property
    Public Property FileName() As String
        Get
            Return mFileName
        End Get
        Set(value As String)
            mFileName = value
        End Set
    End Property

#Region "FormStartFile_Load"
    Private Sub FormStartFile_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        mCancel = False
    End Sub
#End Region
    Private Sub FormStartFile_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Lets the form finish painting before the worker begins the disk-image work.
        My.Application.DoEvents()
        BackgroundWorkerStartFile.RunWorkerAsync()
    End Sub
    Private Sub ButtonCancel_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles ButtonCancel.Click
        ' Set before CancelAsync so the wait loop sees it on its next 100 ms poll even though it
        ' does not check the worker's own cancel request.
        mCancel = True
        DI_ProgressFunc(True)
        ButtonCancel.Enabled = False
        BackgroundWorkerStartFile.CancelAsync()
    End Sub


    Private Sub BackgroundWorkerStartFile_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerStartFile.DoWork
        Dim fileAttrib As FileAttributes
        Dim originalWriteTime As Date
        Dim helper = New ThreadHelper()
        Dim lngError As Integer
        Dim currentWriteTime As DateTime
        Dim prStartProcess As Process = Nothing
        Dim psiprocessStartInfo As ProcessStartInfo
        Dim strDestinationFile As String

        Try
            ' Closes any image still open and resets progress, so the open below starts from a
            ' known state.
            DI_CloseDiskImage()
            DI_ProgressFuncReset()
            If helper.ThreadHelperCheckForCancel(sender, e) Then
                Exit Sub
            End If
            ' Disk öffnen
            lngError = DI_OpenDiskImage(mDiskNum, True, True)
            ' A nonzero return is an error code; it is appended to the localized message.
            If lngError <> 0 Then
                helper.ThreadHelperThrowSaveException(sender, gLocalize.GetString("CanNotOpenDiskImage") & "Error:" & lngError)
            End If
            If helper.ThreadHelperCheckForCancel(sender, e) Then
                Exit Sub
            End If

            ' Plain concatenation, so WorkingFolder and SelectedDirectory must end with a
            ' separator: "C:\Temp\" plus "a.txt" gives "C:\Temp\a.txt".
            strDestinationFile = mWorkingFolder & FileName
            If File.Exists(strDestinationFile) Then
                ' Clears flags such as read-only left on an earlier copy before the copy from the
                ' volume overwrites it.
                File.SetAttributes(strDestinationFile, FileAttributes.Normal)
            End If
            lngError = DI_CopyFileFromVolume(mVolumeNum, strDestinationFile, mSelectedDirectory & FileName, True)
            If lngError <> 0 Then
                helper.ThreadHelperThrowSaveException(sender, gLocalize.GetString("CanNotWriteFile") & "Error:" & lngError)
            End If

            ' The attributes and UTC write time taken here are the baseline. The later comparison
            ' decides whether the file was edited, and the attributes are restored before the copy
            ' back. Normal lets the editor save over the file.
            If File.Exists(strDestinationFile) Then
                ' Atribute des File sichern
                fileAttrib = File.GetAttributes(strDestinationFile)
                ' Modifikationseit des Files sichern
                originalWriteTime = File.GetLastWriteTimeUtc(strDestinationFile)
                File.SetAttributes(strDestinationFile, FileAttributes.Normal)
            End If
            If helper.ThreadHelperCheckForCancel(sender, e) Then
                Exit Sub
            End If

            psiprocessStartInfo = New ProcessStartInfo()
            prStartProcess = New Process()
            ' Notepad für Textdateien benutzen
            If mStartMethod = startMethods.EditWithNotepad Then
                psiprocessStartInfo.FileName = "Notepad.exe"
                psiprocessStartInfo.Arguments = strDestinationFile
            Else
                ' The verb comes from the file's registered verbs, falling back to the search text
                ' when none matches.
                If mStartMethod = startMethods.Edit Then
                    psiprocessStartInfo.FileName = strDestinationFile
                    psiprocessStartInfo.Verb = SeachVerbProcessStartInfo(strDestinationFile, "EDIT")
                Else
                    If mStartMethod = startMethods.EditWithOpen Then
                        psiprocessStartInfo.FileName = strDestinationFile
                        psiprocessStartInfo.Verb = SeachVerbProcessStartInfo(strDestinationFile, "OPEN")
                    Else
                        ' Open uses the literal verb without a lookup.
                        psiprocessStartInfo.FileName = strDestinationFile
                        psiprocessStartInfo.Verb = "OPEN"
                    End If
                End If
            End If
            ' Mono on Linux looks xdg-open up for a document but does not start it, so the document
            ' is handed to xdg-open by name, as the desktop's file associations would take it.
            If psiprocessStartInfo.Verb <> "" AndAlso Environment.OSVersion.Platform = PlatformID.Unix Then
                ' Quoting keeps a path with spaces as one argument to xdg-open.
                psiprocessStartInfo.Arguments = """" & strDestinationFile & """"
                psiprocessStartInfo.FileName = "xdg-open"
            End If

            prStartProcess = Process.Start(psiprocessStartInfo)

            ' Event Verarbeitung wieder freigeben
            If helper.ThreadHelperCheckForCancel(sender, e) Then
                Exit Sub
            End If
            ' Open leaves e.Result unset, so nothing is copied back.
            If mStartMethod = startMethods.Open Then
                Exit Sub
            End If

            prStartProcess.WaitForInputIdle()
            ' Waiting, till Notepad is finished
            If helper.ThreadHelperCheckForCancel(sender, e) Then
                Exit Sub
            End If
            ' Polls in 100 ms steps so mCancel is checked between waits. The loop ends when the
            ' process exits or a cancel is requested.
            Do Until prStartProcess.WaitForExit(100) = True
                If mCancel = True Then
                    Exit Do
                End If
                ' Event verarbeitung einschalten, um die Abfrage auf Cancel zu starten
                Application.DoEvents()
            Loop

            ' Event Verarbeitung wieder freigeben
            If helper.ThreadHelperCheckForCancel(sender, e) Then
                Exit Sub
            End If
            ' Dateidatum abfragen
            currentWriteTime = File.GetLastWriteTimeUtc(strDestinationFile)
            ' Prüfen, ob Dateidatum gleich geblieben ist
            If currentWriteTime = originalWriteTime Then
                ' nein -> Zurück
                Exit Sub
            End If
            ' Reached only when the write time differs from the baseline. A cancel during the wait
            ' yields Cancel and skips the copy back, so the edited local copy stays off the
            ' volume.
            If mCancel Then
                e.Result = DialogResult.Cancel
                Exit Sub
            Else
                e.Result = DialogResult.OK
            End If
            '  Then temporäre Datei wieder auf Laufwerk kopieren
            If File.Exists(strDestinationFile) Then
                ' Restores the attributes read after the first copy so the volume gets them back,
                ' then resets the local copy to Normal so a later run can overwrite it.
                File.SetAttributes(strDestinationFile, fileAttrib)
                lngError = DI_CopyFileToVolume(mVolumeNum, strDestinationFile, mSelectedDirectory & FileName, True)
                File.SetAttributes(strDestinationFile, FileAttributes.Normal)

                If lngError <> 0 Then
                    helper.ThreadHelperThrowSaveException(sender, gLocalize.GetString("CanNotWriteFile") & "Error:" & lngError)
                End If
                ' Event Verarbeitung wieder freigeben
                If helper.ThreadHelperCheckForCancel(sender, e) Then
                    Exit Sub
                End If
            Else
                'Failed to start notepad
                MsgBox(gLocalize.GetString("CanNotFindOpenedFile"), MsgBoxStyle.Information, gLocalize.GetString("AppName"))
            End If
        Catch ex As Exception
            ' Exceptions end here as a message and are not rethrown, so RunWorkerCompleted still
            ' closes the image and the form; Cancel keeps the caller from taking a failure for an
            ' edit written back.
            e.Result = DialogResult.Cancel
            MsgBox(ex.Message, MsgBoxStyle.Critical, gLocalize.GetString("AppName"))
        Finally
            If prStartProcess IsNot Nothing Then prStartProcess.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Returns the registered verb for FileName matching SearchVerb. It tries a case-insensitive
    ''' exact match first, then the first verb containing SearchVerb, and finally returns SearchVerb
    ''' itself. Example: with verbs {"Print", "OpenNew"} and "OPEN", no exact match exists, so
    ''' "OpenNew" is returned. With no verbs at all, "OPEN" is returned.
    ''' </summary>
    Private Function SeachVerbProcessStartInfo(ByVal FileName As String, ByVal SearchVerb As String) As String
        ' Demonstrate the Verbs property.
        Dim startInfo As ProcessStartInfo
        Dim verb As String
        Dim strResult As String
        startInfo = New ProcessStartInfo(FileName)
        strResult = Nothing
        For Each verb In startInfo.Verbs
            If verb.ToUpper = SearchVerb.ToUpper Then
                strResult = verb
                Exit For
            End If
        Next
        ' In Visual Basic a string compared with Nothing is also equal when empty, so an empty
        ' verb counts as no match.
        If strResult = Nothing Then
            For Each verb In startInfo.Verbs
                If InStr(verb.ToUpper, SearchVerb.ToUpper, CompareMethod.Text) > 0 Then
                    strResult = verb
                    Exit For
                End If
            Next
        End If
        If strResult = Nothing Then
            SeachVerbProcessStartInfo = SearchVerb
        Else
            SeachVerbProcessStartInfo = strResult
        End If

    End Function

    ''' <summary>
    ''' Runs after DoWork ends in every case, including a cancel or a caught exception. An edit
    ''' that DoWork copies back to the volume closes the dialog with OK.
    ''' </summary>
    Private Sub BackgroundWorkerStartFile_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorkerStartFile.RunWorkerCompleted
        Try
            DI_CloseDiskImage()
            ' When the worker reports cancellation, DialogResult is left as it is. Otherwise the
            ' worker's result is used, with OK only after a successful write back.
            If Not e.Cancelled Then Me.DialogResult = e.Result

            Close()
        Catch ex As Exception
            ' The caption shows the name of the method that caught the exception.
            MsgBox(ex.Message, MsgBoxStyle.Critical, New StackTrace().GetFrame(0).GetMethod.Name)
        End Try
    End Sub

End Class
